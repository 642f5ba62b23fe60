' Translates scanner settings between the text stored in the ini file and the ScanToolsPlusLink
' enumerations, and uses those translations to set up a scanning session and configure the
' attached scanner. Every setting except light source has a FromString function that falls back to
' a fixed default on unrecognised text, and an AsString counterpart that writes the same labels
' back out. ScanInitialise and ScannerDiagnose both read the SCANNER ini section, overwrite
' hardware fields through SetHWConfig, call ConfigureScanner with the ini port, and leave the
' results in MainModule.ActiveScanner and MainModule.ScannerHardware. Scan then runs against
' MainModule.CurrentSession, so a session has to be populated before it is called.
Imports ScanToolsPlusLink

''' <summary>
''' Declares no fields; every member works only from its arguments, from ReadIni and from the shared
''' state held in MainModule.
''' </summary>
Public Class ScannerConfigMapper
    '**************************************************
    '*  FUNCTIONS
    '*      NoOfPorts       -       Determine How many Ports opened
    '*          PORT        -       From GetportwithScanner Function
    '*      BaudRateAsString    -   Enumeration to string
    '*          pBaud       -       Enumeration from GetScannerConfig
    '*      BaudRateFromString  -   String to eNumeration
    '*          pBaud       -       String from ini file
    '*      PortFromString  -       String to Enumeration
    '*          pPort       -       String from ini file
    '*      PortAsString    -       Enumeration to String
    '*          pPORT       -       Enumeration from GetportsWithScanners
    '*      ParityAsString      -   Enumeration to string
    '*          pParity     -   Enumeration from Getsubstrateconfig
    '*      ParityFromString    -   String to enumeration
    '*      StopBitsAsString    -   Enumeration to string
    '*      StopbitsFromString  -   String to Enumeration
    '*      DataBitsAsString    -   Enumeration to string
    '*      DatabitsFromString  -   String to Enumeration
    '*      DatFileOptionAsString   -   Enumeration to string
    '*      DatFileOptionFromString  -  String to enumeration
    '*      ModelAsString       -   Enumeration to string
    '*      ModelFromString     -   String to enumeration
    '*      MarkThresholdAsString   -   Enumeration to string
    '*      MarkThresholdFromString -   String to enumeration
    '*      LightSource         -   String to enumeration
    '*      DiscMarginAsString      -   Enumeration to string
    '*      DiscMarginFromstring    -   String to enumeration
    '*      SCANinitialise      -   Modules and variables needed for barcode polling
    '*      Scan                    Call scan Method of STP Link
    '**********************************************************************************


    Public Function NoOfPorts(ByVal Port As Long) As Long
        ' Counts how many of the thirteen single-bit port flags from &H1 to &H1000 are set,
        ' testing one bit per line. These are the same power-of-two values PortFromString returns.
        ' For example &H801 has COM1 (1) and USB (2048) set and returns 2, 0 returns 0, and any
        ' bit above &H1000 is ignored.
        NoOfPorts = 0
        If (Port And &H800) = &H800 Then NoOfPorts = NoOfPorts + 1

        If (Port And &H1000) = &H1000 Then NoOfPorts = NoOfPorts + 1

        If (Port And &H1) = &H1 Then NoOfPorts = NoOfPorts + 1

        If (Port And &H2) = &H2 Then NoOfPorts = NoOfPorts + 1

        If (Port And &H4) = &H4 Then NoOfPorts = NoOfPorts + 1

        If (Port And &H8) = &H8 Then NoOfPorts = NoOfPorts + 1

        If (Port And &H10) = &H10 Then NoOfPorts = NoOfPorts + 1

        If (Port And &H20) = &H20 Then NoOfPorts = NoOfPorts + 1

        If (Port And &H40) = &H40 Then NoOfPorts = NoOfPorts + 1

        If (Port And &H80) = &H80 Then NoOfPorts = NoOfPorts + 1

        If (Port And &H100) = &H100 Then NoOfPorts = NoOfPorts + 1

        If (Port And &H200) = &H200 Then NoOfPorts = NoOfPorts + 1

        If (Port And &H400) = &H400 Then NoOfPorts = NoOfPorts + 1


    End Function

    Public Function BaudRateAsString(ByVal pBaud As L_BAUDRATE_ENUM) As String
        ' The array is indexed directly by the enum value, so 0 gives "Current" and 4 gives
        ' "9600". A value outside 0 to 7 raises IndexOutOfRangeException. The labels are the cases
        ' BaudRateFromString accepts, so the two functions round-trip.
        Dim pBaudRate() As String = {"Current", "1200", "2400", "4800", "9600", "19200", "38400", "115200"}
        BaudRateAsString = pBaudRate(pBaud)
    End Function

    Public Function BaudRateFromString(ByVal pBaud As String) As L_BAUDRATE_ENUM
        ' Text that matches no case, including blank text, leaves 0, which is the same value
        ' "Current" maps to.
        BaudRateFromString = 0
        Select Case pBaud
            Case "1200"
                BaudRateFromString = 1
            Case "2400"
                BaudRateFromString = 2
            Case "4800"
                BaudRateFromString = 3
            Case "9600"
                BaudRateFromString = 4
            Case "19200"
                BaudRateFromString = 5
            Case "38400"
                BaudRateFromString = 6
            Case "115200"
                BaudRateFromString = 7
            Case "Current"
                BaudRateFromString = 0
        End Select

    End Function
    Public Function PortFromString(ByVal pPort As String) As L_PORT_ENUM

        ' Each port is one bit, so values can be combined into or tested against a mask as
        ' NoOfPorts does. An unknown name leaves 0, the value "Current" also maps to.
        PortFromString = 0
        Select Case pPort
            Case "COM1"
                PortFromString = 1
            Case "COM2"
                PortFromString = 2
            Case "COM3"
                PortFromString = 4
            Case "COM4"
                PortFromString = 8
            Case "COM5"
                PortFromString = 16
            Case "COM6"
                PortFromString = 32
            Case "COM7"
                PortFromString = 64
            Case "COM8"
                PortFromString = 128
            Case "COM9"
                PortFromString = 256
            Case "10/15/21"
                PortFromString = 512
            Case "5000i/OpScan iNSIGHT 70" 'For OpScan iNSIGHT and 5000i Scanners
                PortFromString = 1024
            Case "Current"
                PortFromString = 0
            Case "USB"
                PortFromString = 2048
            Case "TWAIN"
                PortFromString = 4096
        End Select

    End Function

    Public Function PortAsString(ByVal pPORT As L_PORT_ENUM) As String
        ' Only single-bit values and 0 have a label. A combined mask such as 3 (COM1 plus COM2),
        ' or any other unlisted value, returns "Error". Every label here is a name PortFromString
        ' accepts, so a port written back to the ini file reads in again unchanged.
        PortAsString = "Error"
        Select Case pPORT
            Case 1
                PortAsString = "COM1"
            Case 2

                PortAsString = "COM2"
            Case 4
                PortAsString = "COM3"
            Case 8
                PortAsString = "COM4"
            Case 16
                PortAsString = "COM5"
            Case 32
                PortAsString = "COM6"
            Case 64
                PortAsString = "COM7"
            Case 128
                PortAsString = "COM8"
            Case 256
                PortAsString = "COM9"
            Case 512
                PortAsString = "10/15/21"
            Case 2048
                PortAsString = "USB"
            Case 1024
                PortAsString = "5000i/OpScan iNSIGHT 70"
            Case 4096
                PortAsString = "TWAIN"
            Case 0
                PortAsString = "Current"
        End Select
    End Function

    Function ParityAsString(ByVal pParity As L_PARITY_ENUM) As String
        ' Subtracts 1 because ParityFromString produces 1 to 3: 1 gives "ODD", 2 "EVEN", 3 "NONE".
        ' Any value below 1 or above 3 falls outside the array and raises
        ' IndexOutOfRangeException.
        Dim pParityL() As String = {"ODD", "EVEN", "NONE"}
        ParityAsString = pParityL(pParity - 1)
    End Function
    Public Function ParityFromString(ByVal pPARITY As String) As L_PARITY_ENUM
        ParityFromString = 2    ' "EVEN"
        ' Any text other than the three labels keeps the default set above, so a blank or misspelt
        ' parity does not raise an error.
        Select Case pPARITY
            Case "NONE"
                ParityFromString = 3
            Case "EVEN"
                ParityFromString = 2
            Case "ODD"
                ParityFromString = 1
        End Select
    End Function

    Function StopBitsAsString(ByVal pStopBits As L_STOPBITS_ENUM) As String
        'One stop bit, two stop bits
        Dim pStopBit() As String = {"1", "2"}
        ' The index is the enum value minus 1, which assumes L_STOPBITS_1 and L_STOPBITS_2 are
        ' numbered 1 and 2. Those give "1" and "2"; other values raise IndexOutOfRangeException.
        StopBitsAsString = pStopBit(pStopBits - 1)
    End Function
    Public Function StopBitsFromString(ByVal pSTOPBITS As String) As L_STOPBITS_ENUM

        ' Only the exact text "2" selects two stop bits; anything else, blank included, gives one.
        ' IIf returns Object, which is converted back to the enum when it is assigned.
        StopBitsFromString = IIf(pSTOPBITS = "2", L_STOPBITS_ENUM.L_STOPBITS_2, L_STOPBITS_ENUM.L_STOPBITS_1)
    End Function
    Function DataBitsAsString(ByVal pDATABITS As L_DATABITS_ENUM) As String
        '7 data bits, 8 data bits
        Dim pDataBitsL() As String = {"7", "8"}
        ' Same minus-1 indexing as StopBitsAsString: 1 gives "7" and 2 gives "8", and any other
        ' value raises IndexOutOfRangeException.
        DataBitsAsString = pDataBitsL(pDATABITS - 1)
    End Function
    Public Function DataBitsFromString(ByVal pDataBits As String) As L_DATABITS_ENUM

        ' Only "8" selects eight data bits. Every other value, including "7" and blank text,
        ' yields seven.
        DataBitsFromString = IIf(pDataBits = "8", L_DATABITS_ENUM.L_DATABITS_8, L_DATABITS_ENUM.L_DATABITS_7)
    End Function

    Public Function DataFileOptionFromString(ByVal pDatFileOp As String) As L_DATA_FILE_OPTION_ENUM
        ' Unknown text defaults to append, so a mistyped option adds to the data file instead of
        ' replacing it.
        DataFileOptionFromString = L_DATA_FILE_OPTION_ENUM.L_DATA_APPEND
        Select Case pDatFileOp

            Case "REPLACE"
                DataFileOptionFromString = L_DATA_FILE_OPTION_ENUM.L_DATA_REPLACE
            Case "APPEND"
                DataFileOptionFromString = L_DATA_FILE_OPTION_ENUM.L_DATA_APPEND
            Case "REPLACE_ATSERNO"
                DataFileOptionFromString = L_DATA_FILE_OPTION_ENUM.L_DATA_REPLACE_ATSERNO
        End Select
    End Function
    Function DataFileOptionAsString(ByVal pDatFileOp As L_DATA_FILE_OPTION_ENUM) As String
        Dim pdatfilOp() As String = {"REPLACE", "REPLACE_ATSERNO", "APPEND"}
        ' Indexes by enum value minus 1 in the order REPLACE, REPLACE_ATSERNO, APPEND, so 3
        ' returns "APPEND". A round trip with DataFileOptionFromString holds only if the enum
        ' members carry those numbers. Values outside 1 to 3 raise IndexOutOfRangeException.
        DataFileOptionAsString = pdatfilOp(pDatFileOp - 1)
    End Function
    Function ModelAsString(ByVal pModel As L_SCANNERMODEL_ENUM) As String
        ' Each of the sixteen labels below is also a case in ModelFromString, so a model written
        ' out and read back keeps its value. An enum member with no case returns "Error". One
        ' model label is the same text PortAsString returns for port 1024.
        ModelAsString = "Error"
        Select Case pModel
            Case L_SCANNERMODEL_ENUM.L_SCANNER_model_IL20
                ModelAsString = "iNSIGHT 20"

            Case L_SCANNERMODEL_ENUM.L_SCANNER_MODEL_IL30
                ModelAsString = "iNSIGHT 30"

            Case L_SCANNERMODEL_ENUM.L_SCANNER_MODEL_IL2
                ModelAsString = "iNSIGHT 2"

            Case L_SCANNERMODEL_ENUM.L_SCANNER_MODEL_IL4
                ModelAsString = "iNSIGHT 4ES"

            Case L_SCANNERMODEL_ENUM.L_SCANNER_MODEL_OPSCAN2A
                ModelAsString = "OPSCAN2"

            Case L_SCANNERMODEL_ENUM.L_SCANNER_MODEL_OPSCAN3
                ModelAsString = "OPSCAN3"

            Case L_SCANNERMODEL_ENUM.L_SCANNER_MODEL_OPSCAN4
                ModelAsString = "iNSIGHT_4/OPSCAN4_4U"
            Case L_SCANNERMODEL_ENUM.L_SCANNER_MODEL_OPSCAN5
                ModelAsString = "OPSCAN5_6"

            Case L_SCANNERMODEL_ENUM.L_SCANNER_MODEL_OPSCAN7
                ModelAsString = "OPSCAN7_8"

            Case L_SCANNERMODEL_ENUM.L_SCANNER_MODEL_OPSCAN9010M
                ModelAsString = "OPSCAN9010M_9020M"

            Case L_SCANNERMODEL_ENUM.L_SCANNER_MODEL_OPSCAN10
                ModelAsString = "OPSCAN10"

            Case L_SCANNERMODEL_ENUM.L_SCANNER_MODEL_OPSCAN15_21
                ModelAsString = "OPSCAN15_21"

            Case L_SCANNERMODEL_ENUM.L_SCANNER_MODEL_5000i_IL70
                ModelAsString = "5000i/OpScan iNSIGHT 70"

            Case L_SCANNERMODEL_ENUM.L_SCANNER_MODEL_EZDATA
                ModelAsString = "EZData"
            Case L_SCANNERMODEL_ENUM.DOCIMP
                ModelAsString = "Document - Import"

            Case L_SCANNERMODEL_ENUM.DOCSCAN
                ModelAsString = "Document - Scan"
        End Select
    End Function
    Public Function ModelFromString(ByVal pModel As String) As L_SCANNERMODEL_ENUM

        ModelFromString = L_SCANNERMODEL_ENUM.L_SCANNER_MODEL_OPSCAN4    ' Default Model OPSCAN4
        ' Matching is on the full label, so ini text must match ModelAsString's output exactly;
        ' anything else keeps the default.
        Select Case pModel
            Case "OPSCAN2"
                ModelFromString = L_SCANNERMODEL_ENUM.L_SCANNER_MODEL_OPSCAN2A
            Case "OPSCAN3"
                ModelFromString = L_SCANNERMODEL_ENUM.L_SCANNER_MODEL_OPSCAN3
            Case "iNSIGHT_4/OPSCAN4_4U"
                ModelFromString = L_SCANNERMODEL_ENUM.L_SCANNER_MODEL_OPSCAN4
            Case "OPSCAN5_6"
                ModelFromString = L_SCANNERMODEL_ENUM.L_SCANNER_MODEL_OPSCAN5
            Case "OPSCAN7_8"
                ModelFromString = L_SCANNERMODEL_ENUM.L_SCANNER_MODEL_OPSCAN7
            Case "OPSCAN9010M_9020M"
                ModelFromString = L_SCANNERMODEL_ENUM.L_SCANNER_MODEL_OPSCAN9010M
            Case "OPSCAN10"
                ModelFromString = L_SCANNERMODEL_ENUM.L_SCANNER_MODEL_OPSCAN10
            Case "OPSCAN15_21"
                ModelFromString = L_SCANNERMODEL_ENUM.L_SCANNER_MODEL_OPSCAN15_21
            Case "5000i/OpScan iNSIGHT 70"
                ModelFromString = L_SCANNERMODEL_ENUM.L_SCANNER_MODEL_5000i_IL70
            Case "EZData"
                ModelFromString = L_SCANNERMODEL_ENUM.L_SCANNER_MODEL_EZDATA
            Case "iNSIGHT 2"
                ModelFromString = L_SCANNERMODEL_ENUM.L_SCANNER_MODEL_IL2
            Case "iNSIGHT 4ES"
                ModelFromString = L_SCANNERMODEL_ENUM.L_SCANNER_model_IL4
            Case "iNSIGHT 20"
                ModelFromString = L_SCANNERMODEL_ENUM.L_SCANNER_model_IL20
            Case "iNSIGHT 30"
                ModelFromString = L_SCANNERMODEL_ENUM.L_SCANNER_MODEL_IL30
            Case "Document - Import"
                ModelFromString = L_SCANNERMODEL_ENUM.DOCIMP
            Case "Document - Scan"
                ModelFromString = L_SCANNERMODEL_ENUM.DOCSCAN
        End Select
    End Function
    Function MarkThresholdAsString(ByVal pMarkTh As L_MARKTHRESH_ENUM) As String
        'Mark Threshold
        MarkThresholdAsString = "Error"
        ' The numeric thresholds 3 to 10 and the named levels become the plain labels
        ' MarkThresholdFromString reads back. Any other enum value returns "Error".
        Select Case pMarkTh
            Case L_MARKTHRESH_ENUM.L_MARKTHRESH_3
                MarkThresholdAsString = "3"
            Case L_MARKTHRESH_ENUM.L_MARKTHRESH_4
                MarkThresholdAsString = "4"
            Case L_MARKTHRESH_ENUM.L_MARKTHRESH_5
                MarkThresholdAsString = "5"
            Case L_MARKTHRESH_ENUM.L_MARKTHRESH_6
                MarkThresholdAsString = "6"
            Case L_MARKTHRESH_ENUM.L_MARKTHRESH_7
                MarkThresholdAsString = "7"
            Case L_MARKTHRESH_ENUM.L_MARKTHRESH_8
                MarkThresholdAsString = "8"
            Case L_MARKTHRESH_ENUM.L_MARKTHRESH_9
                MarkThresholdAsString = "9"
            Case L_MARKTHRESH_ENUM.L_MARKTHRESH_10
                MarkThresholdAsString = "10"
            Case L_MARKTHRESH_ENUM.L_MARKTHRESH_DARK
                MarkThresholdAsString = "DARK"
            Case L_MARKTHRESH_ENUM.L_MARKTHRESH_LIGHT
                MarkThresholdAsString = "LIGHT"
            Case L_MARKTHRESH_ENUM.L_MARKTHRESH_NORMAL
                MarkThresholdAsString = "NORMAL"
            Case L_MARKTHRESH_ENUM.L_MARKTHRESH_INAPP
                MarkThresholdAsString = "INAPP"
        End Select

    End Function
    Public Function MarkThresholdFromString(ByVal pMarkTh As String) As L_MARKTHRESH_ENUM
        ' Unrecognised text, including blank text, falls back to INAPP, the same member the
        ' "INAPP" label selects.
        MarkThresholdFromString = L_MARKTHRESH_ENUM.L_MARKTHRESH_INAPP
        Select Case pMarkTh

            Case "3"
                MarkThresholdFromString = L_MARKTHRESH_ENUM.L_MARKTHRESH_3
            Case "4"
                MarkThresholdFromString = L_MARKTHRESH_ENUM.L_MARKTHRESH_4
            Case "5"
                MarkThresholdFromString = L_MARKTHRESH_ENUM.L_MARKTHRESH_5
            Case "6"
                MarkThresholdFromString = L_MARKTHRESH_ENUM.L_MARKTHRESH_6
            Case "7"
                MarkThresholdFromString = L_MARKTHRESH_ENUM.L_MARKTHRESH_7
            Case "8"
                MarkThresholdFromString = L_MARKTHRESH_ENUM.L_MARKTHRESH_8
            Case "9"
                MarkThresholdFromString = L_MARKTHRESH_ENUM.L_MARKTHRESH_9
            Case "10"
                MarkThresholdFromString = L_MARKTHRESH_ENUM.L_MARKTHRESH_10
            Case "DARK"
                MarkThresholdFromString = L_MARKTHRESH_ENUM.L_MARKTHRESH_DARK
            Case "LIGHT"
                MarkThresholdFromString = L_MARKTHRESH_ENUM.L_MARKTHRESH_LIGHT
            Case "NORMAL"
                MarkThresholdFromString = L_MARKTHRESH_ENUM.L_MARKTHRESH_NORMAL
            Case "INAPP"
                MarkThresholdFromString = L_MARKTHRESH_ENUM.L_MARKTHRESH_INAPP
        End Select


    End Function
    Public Function LightSource(ByVal pLS As String) As L_LIGHT_SOURCE_ENUM

        ' Only "16" and "32" choose a different source; any other text, including blank text,
        ' keeps L_LIGHT_IR. This class has no AsString counterpart for light source.
        LightSource = L_LIGHT_SOURCE_ENUM.L_LIGHT_IR

        Select Case pLS
            Case "16"
                LightSource = L_LIGHT_SOURCE_ENUM.L_LIGHT_GREEN
            Case "32"
                LightSource = L_LIGHT_SOURCE_ENUM.L_LIGHT_RED
        End Select

    End Function

    Public Function DiscMarginFromString(ByVal pDiscMarg As String) As L_DISCMARGIN_ENUM
        ' Accepts 3 to 15 and the HIGH, LOW and MEDIUM levels. Other text falls back to INAPP,
        ' just as MarkThresholdFromString does for thresholds.
        DiscMarginFromString = L_DISCMARGIN_ENUM.L_DISCMARGIN_INAPP

        Select Case pDiscMarg
            Case "3"
                DiscMarginFromString = L_DISCMARGIN_ENUM.L_DISCMARGIN_3
            Case "4"
                DiscMarginFromString = L_DISCMARGIN_ENUM.L_DISCMARGIN_4
            Case "5"
                DiscMarginFromString = L_DISCMARGIN_ENUM.L_DISCMARGIN_5
            Case "6"
                DiscMarginFromString = L_DISCMARGIN_ENUM.L_DISCMARGIN_6
            Case "7"
                DiscMarginFromString = L_DISCMARGIN_ENUM.L_DISCMARGIN_7
            Case "8"
                DiscMarginFromString = L_DISCMARGIN_ENUM.L_DISCMARGIN_8
            Case "9"
                DiscMarginFromString = L_DISCMARGIN_ENUM.L_DISCMARGIN_9
            Case "10"
                DiscMarginFromString = L_DISCMARGIN_ENUM.L_DISCMARGIN_10
            Case "11"
                DiscMarginFromString = L_DISCMARGIN_ENUM.L_DISCMARGIN_11
            Case "12"
                DiscMarginFromString = L_DISCMARGIN_ENUM.L_DISCMARGIN_12
            Case "13"
                DiscMarginFromString = L_DISCMARGIN_ENUM.L_DISCMARGIN_13
            Case "14"
                DiscMarginFromString = L_DISCMARGIN_ENUM.L_DISCMARGIN_14
            Case "15"
                DiscMarginFromString = L_DISCMARGIN_ENUM.L_DISCMARGIN_15
            Case "HIGH"
                DiscMarginFromString = L_DISCMARGIN_ENUM.L_DISCMARGIN_HIGH
            Case "LOW"
                DiscMarginFromString = L_DISCMARGIN_ENUM.L_DISCMARGIN_LOW
            Case "MEDIUM"
                DiscMarginFromString = L_DISCMARGIN_ENUM.L_DISCMARGIN_MEDIUM
            Case "INAPP"
                DiscMarginFromString = L_DISCMARGIN_ENUM.L_DISCMARGIN_INAPP
        End Select
    End Function

    Function DiscMarginAsString(ByVal DiscMargin As L_DISCMARGIN_ENUM) As String
        ' Mirrors DiscMarginFromString: every label produced here is accepted there, and an enum
        ' member with no case returns "Error".
        DiscMarginAsString = "Error"
        Select Case DiscMargin
            Case L_DISCMARGIN_ENUM.L_DISCMARGIN_3
                DiscMarginAsString = "3"
            Case L_DISCMARGIN_ENUM.L_DISCMARGIN_4
                DiscMarginAsString = "4"
            Case L_DISCMARGIN_ENUM.L_DISCMARGIN_5
                DiscMarginAsString = "5"
            Case L_DISCMARGIN_ENUM.L_DISCMARGIN_6
                DiscMarginAsString = "6"
            Case L_DISCMARGIN_ENUM.L_DISCMARGIN_7
                DiscMarginAsString = "7"
            Case L_DISCMARGIN_ENUM.L_DISCMARGIN_8
                DiscMarginAsString = "8"
            Case L_DISCMARGIN_ENUM.L_DISCMARGIN_9
                DiscMarginAsString = "9"
            Case L_DISCMARGIN_ENUM.L_DISCMARGIN_10
                DiscMarginAsString = "10"
            Case L_DISCMARGIN_ENUM.L_DISCMARGIN_11
                DiscMarginAsString = "11"
            Case L_DISCMARGIN_ENUM.L_DISCMARGIN_12
                DiscMarginAsString = "12"
            Case L_DISCMARGIN_ENUM.L_DISCMARGIN_13
                DiscMarginAsString = "13"
            Case L_DISCMARGIN_ENUM.L_DISCMARGIN_14
                DiscMarginAsString = "14"
            Case L_DISCMARGIN_ENUM.L_DISCMARGIN_15
                DiscMarginAsString = "15"
            Case L_DISCMARGIN_ENUM.L_DISCMARGIN_HIGH
                DiscMarginAsString = "HIGH"
            Case L_DISCMARGIN_ENUM.L_DISCMARGIN_LOW
                DiscMarginAsString = "LOW"
            Case L_DISCMARGIN_ENUM.L_DISCMARGIN_MEDIUM
                DiscMarginAsString = "MEDIUM"
            Case L_DISCMARGIN_ENUM.L_DISCMARGIN_INAPP
                DiscMarginAsString = "INAPP"
        End Select
    End Function

    Sub ScanInitialise(ByVal pSCMgr As ScanToolsPlusLink.ScanningManager, ByVal pScanSession As ScanToolsPlusLink.SessionInfo)

        ' Fills the caller's session from Settings and the SCANNER ini section, then configures
        ' the manager's active scanner. The session is only written to; ScanInitialise does not
        ' pass it to the manager.
        With pScanSession
            ' A Z-prefixed .StxAppDef file under AppPath takes precedence. Otherwise the
            ' application is set from the numeric value of AppNumber, which Val turns into 0 when the
            ' text does not start with a number.
            If System.IO.File.Exists(MainModule.Settings.AppPath & "z" & MainModule.Settings.AppNumber & ".StxAppDef") Then
                .Application = "Z" & MainModule.Settings.AppNumber & ".StxAppDef"
            Else
                .Application = Val(MainModule.Settings.AppNumber)
            End If

            ' Only the literal "0" selects the NONPRI keys; any other value, blank included, uses
            ' the PRI keys. Threshold and margin always come from the same pair of keys.
            If ReadIni("SCANNER", "UsePrimaryInd").Trim = "0" Then
                .MarkThreshold = MarkThresholdFromString(ReadIni("SCANNER", "NONPRIMarkThreshold"))
                .DiscriminationMargin = DiscMarginFromString(ReadIni("SCANNER", "NONPRIDiscriminationMargin"))
            Else
                .MarkThreshold = MarkThresholdFromString(ReadIni("SCANNER", "PRIMarkThreshold"))
                .DiscriminationMargin = DiscMarginFromString(ReadIni("SCANNER", "PRIDiscriminationMargin"))
            End If

            ' Light source is set only here. ScannerDiagnose leaves it at whatever its new session
            ' starts with.
            .LightSource = LightSource(ReadIni("SCANNER", "LightSource"))

            ' The three directories come straight from Settings, while the scanning parameters
            ' above come from the ini file.
            .ApplicationDirectory = MainModule.Settings.AppPath
            .ProfileDirectory = MainModule.Settings.ProfilesPath
            .DataDirectory = MainModule.Settings.DataFilesPath
        End With


        'hardware config 
        MainModule.ActiveScanner = pSCMgr.ActiveScanner
        ' The scanner's current configuration is read first, so fields SetHWConfig does not set
        ' keep the scanner's own values. SetHWConfig then changes the ini-driven fields in place
        ' through its ByRef parameter.
        MainModule.ScannerHardware = MainModule.ActiveScanner.GetScannerConfig()

        SetHWConfig(MainModule.ScannerHardware)

        ' ConfigureScanner receives the ini port and the edited configuration, which is why
        ' SetHWConfig must run first. An unknown port name arrives as 0, the value "Current" maps
        ' to.
        pSCMgr.ConfigureScanner(PortFromString(ReadIni("SCANNER", "Port")), MainModule.ScannerHardware)

        ' ActiveScanner and its configuration are fetched again after ConfigureScanner, so
        ' MainModule holds what the scanner reports after the change rather than the values that
        ' were requested.
        MainModule.ActiveScanner = pSCMgr.ActiveScanner
        MainModule.ScannerHardware = MainModule.ActiveScanner.GetScannerConfig()

    End Sub
    Function Scan(ByVal pSCMgr As ScanToolsPlusLink.ScanningManager) As Long
        ' Returns 0 on success and 1 when the library call throws, after the error has been shown
        ' and logged. It uses MainModule.CurrentSession, so that session must be set up before the
        ' call; ScannerDiagnose creates one.
        Scan = 0
        WriteDebugLog("+ clsSTPLink83: Scan:~ ")
        Try
            pSCMgr.Scan(MainModule.CurrentSession, 0)
        Catch ex As Exception
            ' Inside a Catch block Visual Basic also fills the Err object from the exception, so
            ' Err.Description and Err.Number describe ex. The number is shown in hexadecimal.
            MessageBox.Show("Failure In clsSTPLink.Scan : " & Err.Description & " Error No " & Hex(Err.Number),
                                          "Form Scan", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            ' The failure is logged twice: once as a timestamped text line, and once with the
            ' exception object passed to LogMessage.
            LogMessage(Format(Now(), "dd_MM_yyyy hh:mm:ss") & "MB:-Failure In clsSTPLink.Scan : " & Err.Description & ".   Error No " & Hex(Err.Number))
            LogMessage("", ex, True)

            Scan = 1
        End Try
    End Function
    '*******************************************************************
    '*******************************************************************
    Sub ScannerDiagnose()
        ' Creates a manager that exists only for this call. It is licensed first and released with
        ' Quit once the diagnosis is over.
        Dim pSCMgr As ScanToolsPlusLink.ScanningManager = New ScanToolsPlusLink.ScanningManagerClass
        Dim pmess As StatusForm = New StatusForm
        Dim ERRDESC As String = ""

        pSCMgr.License = MainModule.Settings.ProductKey 'License string from UTILITY.ini file
        pmess.MessageLabel.Text = "Polling For Scanner, Please Wait ....."
        pmess.Show()
        Try
            ' Replaces MainModule.CurrentSession, which Scan later uses. Unlike ScanInitialise,
            ' the fallback application is the STPLink83 STPAppNum ini text, and light source and
            ' directories are not set.
            MainModule.CurrentSession = New ScanToolsPlusLink.SessionInfoClass

            With MainModule.CurrentSession
                If System.IO.File.Exists(MainModule.Settings.AppPath & "z" & MainModule.Settings.AppNumber & ".StxAppDef") Then
                    .Application = "Z" & MainModule.Settings.AppNumber & ".StxAppDef"
                Else
                    .Application = ReadIni("STPLink83", "STPAppNum")
                End If
                If ReadIni("SCANNER", "UsePrimaryInd").Trim = "0" Then
                    .MarkThreshold = MarkThresholdFromString(ReadIni("SCANNER", "NONPRIMarkThreshold"))
                    .DiscriminationMargin = DiscMarginFromString(ReadIni("SCANNER", "NONPRIDiscriminationMargin"))
                Else
                    .MarkThreshold = MarkThresholdFromString(ReadIni("SCANNER", "PRIMarkThreshold"))
                    .DiscriminationMargin = DiscMarginFromString(ReadIni("SCANNER", "PRIDiscriminationMargin"))
                End If
            End With

            ' Follows the same read, override and configure order as ScanInitialise, for the same
            ' reasons, but does not read the configuration again after ConfigureScanner.
            MainModule.ActiveScanner = pSCMgr.ActiveScanner
            MainModule.ScannerHardware = MainModule.ActiveScanner.GetScannerConfig()

            SetHWConfig(MainModule.ScannerHardware)

            pSCMgr.ConfigureScanner(PortFromString(ReadIni("SCANNER", "Port")), MainModule.ScannerHardware)

            Dim ConnectedPorts As Long = pSCMgr.GetPortsWithScanners(0)

            ' Runs a quick diagnosis and passes L_PORT_CURRENT, not the port named in the ini
            ' file.
            pSCMgr.Diagnose(L_DIAGMODE_ENUM.L_DIAGMODE_QUICK, L_PORT_ENUM.L_PORT_CURRENT)

        Catch ex As Exception
            ' Any exception in the block is logged with its details, and its description is kept
            ' in ERRDESC so the cleanup below still runs before the user sees the message.
            LogMessage("ScannerDiagnose: " & Err.Description, ex, True)
            ERRDESC = Err.Description
        End Try
        ' Cleanup runs whether or not the block failed. The status form is closed and the manager
        ' released before any error box appears, so the box is never shown over the polling
        ' message.
        pmess.Close()
        pmess = Nothing
        pSCMgr.Quit()
        pSCMgr = Nothing
        ' An empty ERRDESC means the block finished without an exception.
        If ERRDESC <> "" Then
            MessageBox.Show(ERRDESC, "Scanner Diagnose", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            LogMessage(ERRDESC)
        End If
    End Sub


    Public Sub SetHWConfig(ByRef pHWConfig As ScanToolsPlusLink.HardwareConfig)
        ' Copies the SCANNER ini values into the configuration passed ByRef, so the caller's own
        ' variable is what changes; both callers pass MainModule.ScannerHardware. Each converter
        ' falls back to its default on unknown text, so bad values here do not raise errors.
        With pHWConfig
            .Model = ModelFromString(ReadIni("SCANNER", "Model"))
            .BaudRate = BaudRateFromString(ReadIni("SCANNER", "Baudrate"))
            .Parity = ParityFromString(ReadIni("SCANNER", "Parity"))
            .DataBits = DataBitsFromString(ReadIni("SCANNER", "Databits"))
            .StopBits = StopBitsFromString(ReadIni("SCANNER", "Stopbits"))
            ' Val reads the leading number and gives 0 when the text does not start with one, so a
            ' non-numeric timeout becomes 0.
            .Timeout = Val(ReadIni("SCANNER", "Timeout"))
            ' The ini keys say whether a device is used, while the library fields say whether it
            ' is disabled, so the value is inverted. 0 becomes 1 (disabled) and any non-zero
            ' number becomes 0. For example Barcode=1 gives DisableBarcodeReader = 0, keeping the
            ' reader on; SelectStacker below works the same way.
            .DisableTransportPrinter = IIf(Val(ReadIni("SCANNER", "TransportPrinter")) = 0, 1, 0)
            ' WriteOperationLog is not inverted; its numeric value is passed straight through.
            .WriteOperationsLog = Val(ReadIni("SCANNER", "WriteOperationLog"))
            .DisableBarcodeReader = IIf(Val(ReadIni("SCANNER", "Barcode")) = 0, 1, 0)
            .DisableSelectStacker = IIf(Val(ReadIni("SCANNER", "SelectStacker")) = 0, 1, 0)

        End With
    End Sub
End Class
