' Edits the SCANNER section of the application's ini settings through a dialog. On load it fills
' the choice lists from the mapper's string forms, then reads the saved values into the controls.
' Choosing a model changes which groups and serial controls are shown or editable, and may reset
' serial values to fixed defaults. OK checks the mark threshold for document models, then SaveCFG
' writes the controls back to the ini and reloads several MainModule.Settings fields from it. The
' _isChgPath flag is set by the form type list and tells SaveCFG whether to copy the chosen form
' file into the OMR folder.
Imports System.IO


Public Class ScannerConfigForm
    ''' <summary>
    ''' Turns scanner enum values into the display strings used both as list items and as the values
    ''' stored in the ini, so saved text can match a list entry when read back.
    ''' </summary>
    Private _Scanner As New ScannerConfigMapper
    ''' <summary>
    ''' True only when the form type selection differs from the FormFilename currently saved in the
    ''' ini; SaveCFG uses it to decide whether to copy the matching .frm file.
    ''' </summary>
    Private _isChgPath As Boolean
    Private Sub frmScannerCFG_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The lists are filled before GetCFG, so the saved texts assigned there can select
        ' existing entries; LoadCBLists may also clear the saved Model before it is read.
        LoadCBLists()
        GetCFG()
        MainModule.LogMessage("Scanner Cfg Opened: with Mode:" & MainModule.Settings.ScannerModel & " Port " + PortComboBox.Text)
        ' GetCFG assigns the form type text, which can raise the form type handler; the flag is
        ' cleared afterwards so only a later selection by the user can make SaveCFG copy a form
        ' file.
        _isChgPath = False

        ' With no model there is no document mode, so the path and threshold group stays hidden,
        ' and OK skips the threshold check.
        If ModelComboBox.Text = "" Then : Me.DataSourceGroup.Visible = False : End If
    End Sub

    Private Sub frmScannerCFG_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The model and port texts are still read from the controls for the log after the mapper
        ' is released.
        _Scanner = Nothing
        MainModule.LogMessage("Scanner Cfg Closed: with Model:" & ModelComboBox.Text & " Port " + PortComboBox.Text)
        MyBase.Dispose()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        ' The range check applies only while the document data source group is shown. Val reads
        ' the leading number, so "abc" gives 0 and is rejected, "50abc" gives 50 and is accepted,
        ' and "100.5" is rejected because it is above 100.
        If Me.DataSourceGroup.Visible = True Then
            If Val(MarkThresholdTextBox.Text.Trim) < 1 Or Val(MarkThresholdTextBox.Text.Trim) > 100 Then
                MainModule.LogMessage("Mark Threshold only limit to 1 to 100! Please change it again.")
                MessageBox.Show("Mark Threshold only limit to 1 to 100! Please change it again.")
            Else
                SaveCFG()
                Me.Close()
            End If
        Else
            SaveCFG()
            Me.Close()
        End If
    End Sub
    Private Sub btnCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        MainModule.LogMessage("Cancelled")
        Me.Close()
    End Sub

    Private Sub cboMODEL_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModelComboBox.SelectedIndexChanged
        ' Every group starts out visible and the data source group starts hidden; the branches
        ' below then hide or show groups for the chosen model.
        Me.CommunicationsGroup.Visible = True
        Me.LightSourceGroup.Visible = True
        Me.ReadLevelGroup.Visible = True
        Me.DataSourceGroup.Visible = False
        Me.TransportPrinterCheckBox.Visible = True
        With Me.TransportPrinterCheckBox
            ' For iNSIGHT 20 the port is fixed to TWAIN and locked, and the serial fields are
            ' reset to defaults and disabled.
            If ModelComboBox.Text.Trim = "iNSIGHT 20" Then
                .Enabled = False
                .Checked = False
                Me.PortComboBox.Text = "TWAIN"
                Me.PortComboBox.Enabled = False
                Me.SetDefaultButton.Visible = False
                SetDefault()
                ComboFalse()
            ElseIf ModelComboBox.Text.Trim = "iNSIGHT_4/OPSCAN4_4U" Or ModelComboBox.Text.Trim = "EZData" Then
                SetDefault()
                ComboTrue()

                If ModelComboBox.Text.Trim = "iNSIGHT_4/OPSCAN4_4U" Then
                    Me.SetDefaultButton.Visible = True
                    .Enabled = True
                    .Checked = True
                Else
                    Me.SetDefaultButton.Visible = False
                    .Enabled = False
                    .Checked = False
                End If
            ElseIf ModelComboBox.Text.Trim = "Document - Import" Or ModelComboBox.Text.Trim = "Document - Scan" Then

                Me.TransportPrinterCheckBox.Visible = False
                Me.CommunicationsGroup.Visible = False
                Me.LightSourceGroup.Visible = False
                Me.ReadLevelGroup.Visible = False
                Me.DataSourceGroup.Visible = True

                If ModelComboBox.Text.Trim = "Document - Import" Then
                    Me.BatchFilePathTextBox.Text = MainModule.ReadIni("SCANNER", "BatchPath").ToString
                Else
                    Me.BatchFilePathTextBox.Text = MainModule.ReadIni("SCANNER", "ScanBatchPath").ToString
                End If
            Else
                ' For any other model the port stays selectable, but the other serial fields are
                ' reset and locked. ComboFalse leaves the port enabled state alone.
                Me.DataSourceGroup.Visible = False
                Me.PortComboBox.Enabled = True
                .Enabled = True
                .Checked = True
                Me.SetDefaultButton.Visible = False
                SetDefault()
                ComboFalse()
            End If
        End With
    End Sub

    Private Sub btnSetDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetDefaultButton.Click
        SetDefault()
    End Sub

    ''' <summary>
    ''' Resets the serial fields to fixed values. The mark threshold is not a fixed value here; it
    ''' is reloaded from the saved MarkReaderThreshold entry.
    ''' </summary>
    Private Sub SetDefault()
        Me.ParityComboBox.Text = "ODD"
        Me.BaudRateComboBox.Text = "38400"
        Me.DataBitsComboBox.Text = "7"
        Me.StopBitsComboBox.Text = "2"
        Me.TimeoutTextBox.Text = "10"
        Me.MarkThresholdTextBox.Text = MainModule.ReadIni("SCANNER", "MarkReaderThreshold").ToString
        Me.DpiComboBox.Text = "200"
    End Sub

    ''' <summary>
    ''' Unlike ComboFalse, this also enables the port list, so callers that lock the serial fields
    ''' must set the port enabled state themselves.
    ''' </summary>
    Private Sub ComboTrue()
        Me.PortComboBox.Enabled = True
        Me.ParityComboBox.Enabled = True
        Me.BaudRateComboBox.Enabled = True
        Me.DataBitsComboBox.Enabled = True
        Me.StopBitsComboBox.Enabled = True
        Me.TimeoutTextBox.Enabled = True
    End Sub

    Private Sub ComboFalse()
        Me.ParityComboBox.Enabled = False
        Me.BaudRateComboBox.Enabled = False
        Me.DataBitsComboBox.Enabled = False
        Me.StopBitsComboBox.Enabled = False
        Me.TimeoutTextBox.Enabled = False
    End Sub

    ''' <summary>
    ''' Toggling reloads the threshold and margin from the saved primary or non-primary keys, so
    ''' unsaved edits to the two lists are replaced. SaveCFG writes only the pair that matches the
    ''' final checkbox state.
    ''' </summary>
    Private Sub chkUSEPRIMARY_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UsePrimaryCheckBox.CheckedChanged
        If Me.UsePrimaryCheckBox.Checked Then
            Me.ThresholdComboBox.Text = MainModule.ReadIni("SCANNER", "PRIMarkThreshold")
            Me.DiscriminationComboBox.Text = MainModule.ReadIni("SCANNER", "PRIDiscriminationMargin")
        Else
            Me.ThresholdComboBox.Text = MainModule.ReadIni("SCANNER", "NONPRIMarkThreshold")
            Me.DiscriminationComboBox.Text = MainModule.ReadIni("SCANNER", "NONPRIDiscriminationMargin")
        End If

    End Sub

    ''' <summary>
    ''' Fills each list from the mapper so the item texts match the strings kept in the ini. This
    ''' runs once per load, and most lists are cleared first.
    ''' </summary>
    Private Sub LoadCBLists()
        With Me.ModelComboBox.Items
            .Clear()
            .Add(_Scanner.ModelAsString(ScanToolsPlusLink.L_SCANNERMODEL_ENUM.L_SM_ISIS))
            .Add(_Scanner.ModelAsString(ScanToolsPlusLink.L_SCANNERMODEL_ENUM.L_SM_EZDATA))
            .Add(_Scanner.ModelAsString(ScanToolsPlusLink.L_SCANNERMODEL_ENUM.L_SM_TWAIN))
            .Add(_Scanner.ModelAsString(ScanToolsPlusLink.L_SCANNERMODEL_ENUM.L_SM_ISIS4))
            .Add(_Scanner.ModelAsString(ScanToolsPlusLink.L_SCANNERMODEL_ENUM.L_SM_ISIS420))
            .Add(_Scanner.ModelAsString(ScanToolsPlusLink.L_SCANNERMODEL_ENUM.L_SM_ISIS600))
            .Add(_Scanner.ModelAsString(ScanToolsPlusLink.L_SCANNERMODEL_ENUM.L_SM_ISIS430))
            .Add(_Scanner.ModelAsString(ScanToolsPlusLink.L_SCANNERMODEL_ENUM.L_SM_ISIS610))
            .Add(_Scanner.ModelAsString(ScanToolsPlusLink.L_SCANNERMODEL_ENUM.L_SM_ISIS810))
            .Add(_Scanner.ModelAsString(ScanToolsPlusLink.L_SCANNERMODEL_ENUM.L_SM_ISIS820))
            .Add(_Scanner.ModelAsString(ScanToolsPlusLink.L_SCANNERMODEL_ENUM.L_SM_ISIS620))
            .Add(_Scanner.ModelAsString(ScanToolsPlusLink.L_SCANNERMODEL_ENUM.L_SM_ISIS630))
            .Add(_Scanner.ModelAsString(ScanToolsPlusLink.L_SCANNERMODEL_ENUM.L_SM_ISIS820_IR))

            ' The two extra form models are offered only for module codes "8" or "10" and only
            ' when the activation status reads "activated", ignoring case and surrounding spaces.
            If MainModule.Settings.ModuleCode.Trim = "8" Or MainModule.Settings.ModuleCode.Trim = "10" Then
                Dim clsMDS As New ActivationChecker
                Cursor.Current = Cursors.WaitCursor
                If clsMDS.getStatus.Trim.ToLower = "activated" Then
                    .Add(_Scanner.ModelAsString(ScanToolsPlusLink.L_SCANNERMODEL_ENUM.L_SM_DRESSER_FORM))
                    .Add(_Scanner.ModelAsString(ScanToolsPlusLink.L_SCANNERMODEL_ENUM.L_SM_DRESSER_DEAR_USER_FORM))
                    ' This runs before GetCFG, so the Model value read from the ini replaces this
                    ' default.
                    If Me.ModelComboBox.Text.Trim = "" Then : Me.ModelComboBox.Text = _Scanner.ModelAsString(ScanToolsPlusLink.L_SCANNERMODEL_ENUM.L_SM_DRESSER_FORM) : End If
                Else
                    ' When not activated, the saved model is blanked, so GetCFG reads an empty
                    ' model and Load hides the data source group.
                    MainModule.WriteIni("SCANNER", "Model", "")
                End If
                Cursor.Current = Cursors.Default
                clsMDS.Dispose()
            End If
        End With
        With Me.PortComboBox.Items
            .Clear()
            .Add(_Scanner.PortAsString(ScanToolsPlusLink.L_PORT_ENUM.L_PORT_AUX1))
            .Add(_Scanner.PortAsString(ScanToolsPlusLink.L_PORT_ENUM.L_PORT_AUX))
            .Add(_Scanner.PortAsString(ScanToolsPlusLink.L_PORT_ENUM.L_PORT_COM1))
            .Add(_Scanner.PortAsString(ScanToolsPlusLink.L_PORT_ENUM.L_PORT_COM2))
            .Add(_Scanner.PortAsString(ScanToolsPlusLink.L_PORT_ENUM.L_PORT_COM3))
            .Add(_Scanner.PortAsString(ScanToolsPlusLink.L_PORT_ENUM.L_PORT_COM4))
            .Add(_Scanner.PortAsString(ScanToolsPlusLink.L_PORT_ENUM.L_PORT_COM5))
            .Add(_Scanner.PortAsString(ScanToolsPlusLink.L_PORT_ENUM.L_PORT_COM6))
            .Add(_Scanner.PortAsString(ScanToolsPlusLink.L_PORT_ENUM.L_PORT_COM7))
            .Add(_Scanner.PortAsString(ScanToolsPlusLink.L_PORT_ENUM.L_PORT_COM8))
            .Add(_Scanner.PortAsString(ScanToolsPlusLink.L_PORT_ENUM.L_PORT_COM9))
            .Add(_Scanner.PortAsString(ScanToolsPlusLink.L_PORT_ENUM.L_PORT_COM10))
            .Add(_Scanner.PortAsString(ScanToolsPlusLink.L_PORT_ENUM.L_PORT_COM11))
            .Add(_Scanner.PortAsString(ScanToolsPlusLink.L_PORT_ENUM.L_PORT_UNDEFINED))
        End With
        With Me.BaudRateComboBox.Items
            .Clear()
            .Add(_Scanner.BaudRateAsString(ScanToolsPlusLink.L_BAUDRATE_ENUM.L_BAUDRATE_300))
            .Add(_Scanner.BaudRateAsString(ScanToolsPlusLink.L_BAUDRATE_ENUM.L_BAUDRATE_600))
            .Add(_Scanner.BaudRateAsString(ScanToolsPlusLink.L_BAUDRATE_ENUM.L_BAUDRATE_1200))
            .Add(_Scanner.BaudRateAsString(ScanToolsPlusLink.L_BAUDRATE_ENUM.L_BAUDRATE_2400))
            .Add(_Scanner.BaudRateAsString(ScanToolsPlusLink.L_BAUDRATE_ENUM.L_BAUDRATE_4800))
            .Add(_Scanner.BaudRateAsString(ScanToolsPlusLink.L_BAUDRATE_ENUM.L_BAUDRATE_9600))
            .Add(_Scanner.BaudRateAsString(ScanToolsPlusLink.L_BAUDRATE_ENUM.L_BAUDRATE_19200))
            .Add(_Scanner.BaudRateAsString(ScanToolsPlusLink.L_BAUDRATE_ENUM.L_BAUDRATE_38400))
        End With
        With Me.ParityComboBox.Items
            .Clear()
            .Add(_Scanner.ParityAsString(ScanToolsPlusLink.L_PARITY_ENUM.L_PARITY_ODD))
            .Add(_Scanner.ParityAsString(ScanToolsPlusLink.L_PARITY_ENUM.L_PARITY_EVEN))
            .Add(_Scanner.ParityAsString(ScanToolsPlusLink.L_PARITY_ENUM.L_PARITY_NONE))
        End With
        With Me.DataBitsComboBox.Items
            .Clear()
            .Add(_Scanner.DataBitsAsString(ScanToolsPlusLink.L_DATABITS_ENUM.L_DATABITS_7))
            .Add(_Scanner.DataBitsAsString(ScanToolsPlusLink.L_DATABITS_ENUM.L_DATABITS_8))
        End With
        With Me.StopBitsComboBox.Items
            .Clear()
            .Add(_Scanner.StopBitsAsString(ScanToolsPlusLink.L_STOPBITS_ENUM.L_STOPBITS_1))
            .Add(_Scanner.StopBitsAsString(ScanToolsPlusLink.L_STOPBITS_ENUM.L_STOPBITS_2))
        End With
        With Me.ThresholdComboBox.Items
            .Clear()
            .Add(_Scanner.MarkThresholdAsString(ScanToolsPlusLink.L_MARKTHRESH_ENUM.L_MT_1))
            .Add(_Scanner.MarkThresholdAsString(ScanToolsPlusLink.L_MARKTHRESH_ENUM.L_MT_2))
            .Add(_Scanner.MarkThresholdAsString(ScanToolsPlusLink.L_MARKTHRESH_ENUM.L_MT_3))
            .Add(_Scanner.MarkThresholdAsString(ScanToolsPlusLink.L_MARKTHRESH_ENUM.L_MT_4))
            .Add(_Scanner.MarkThresholdAsString(ScanToolsPlusLink.L_MARKTHRESH_ENUM.L_MT_5))
            .Add(_Scanner.MarkThresholdAsString(ScanToolsPlusLink.L_MARKTHRESH_ENUM.L_MT_6))
            .Add(_Scanner.MarkThresholdAsString(ScanToolsPlusLink.L_MARKTHRESH_ENUM.L_MT_7))
            .Add(_Scanner.MarkThresholdAsString(ScanToolsPlusLink.L_MARKTHRESH_ENUM.L_MT_8))
            .Add(_Scanner.MarkThresholdAsString(ScanToolsPlusLink.L_MARKTHRESH_ENUM.L_AUTO_IR_HIGH))
            .Add(_Scanner.MarkThresholdAsString(ScanToolsPlusLink.L_MARKTHRESH_ENUM.L_AUTO_IR_MEDIUM))
            .Add(_Scanner.MarkThresholdAsString(ScanToolsPlusLink.L_MARKTHRESH_ENUM.L_AUTO_IR_LOW))
            .Add(_Scanner.MarkThresholdAsString(ScanToolsPlusLink.L_MARKTHRESH_ENUM.L_AUTO_IR_OFF))
        End With
        With Me.DiscriminationComboBox.Items
            .Clear()
            .Add(_Scanner.DiscMarginAsString(ScanToolsPlusLink.L_DISCMARGIN_ENUM.L_DM_POINT5))
            .Add(_Scanner.DiscMarginAsString(ScanToolsPlusLink.L_DISCMARGIN_ENUM.L_DM_1))
            .Add(_Scanner.DiscMarginAsString(ScanToolsPlusLink.L_DISCMARGIN_ENUM.L_DM_1_POINT5))
            .Add(_Scanner.DiscMarginAsString(ScanToolsPlusLink.L_DISCMARGIN_ENUM.L_DM_2))
            .Add(_Scanner.DiscMarginAsString(ScanToolsPlusLink.L_DISCMARGIN_ENUM.L_DM_2_POINT5))
            .Add(_Scanner.DiscMarginAsString(ScanToolsPlusLink.L_DISCMARGIN_ENUM.L_DM_3))
            .Add(_Scanner.DiscMarginAsString(ScanToolsPlusLink.L_DISCMARGIN_ENUM.L_DM_3_POINT5))
            .Add(_Scanner.DiscMarginAsString(ScanToolsPlusLink.L_DISCMARGIN_ENUM.L_DM_4))
            .Add(_Scanner.DiscMarginAsString(ScanToolsPlusLink.L_DISCMARGIN_ENUM.L_DM_4_POINT5))
            .Add(_Scanner.DiscMarginAsString(ScanToolsPlusLink.L_DISCMARGIN_ENUM.L_DM_5))
            .Add(_Scanner.DiscMarginAsString(ScanToolsPlusLink.L_DISCMARGIN_ENUM.L_DM_5_POINT5))
            .Add(_Scanner.DiscMarginAsString(ScanToolsPlusLink.L_DISCMARGIN_ENUM.L_DM_6))
            .Add(_Scanner.DiscMarginAsString(ScanToolsPlusLink.L_DISCMARGIN_ENUM.L_DM_6_POINT5))
            .Add(_Scanner.DiscMarginAsString(ScanToolsPlusLink.L_DISCMARGIN_ENUM.L_LOW_IR_HIGH))
            .Add(_Scanner.DiscMarginAsString(ScanToolsPlusLink.L_DISCMARGIN_ENUM.L_LOW_IR_MEDIUM))
            .Add(_Scanner.DiscMarginAsString(ScanToolsPlusLink.L_DISCMARGIN_ENUM.L_LOW_IR_LOW))
            .Add(_Scanner.DiscMarginAsString(ScanToolsPlusLink.L_DISCMARGIN_ENUM.L_LOW_IR_OFF))
        End With

        ' GetCFG sets this box again afterwards, and uses "80" when the saved value is blank.
        Me.MarkThresholdTextBox.Text = MainModule.ReadIni("SCANNER", "MarkReaderThreshold")

        With Me.DpiComboBox.Items
            .Clear()
            .Add("75")
            .Add("100")
            .Add("150")
            .Add("200")
            .Add("300")
            .Add("600")
        End With

        ' Form types are the file names in MR\Form under the startup folder with ".frm" removed;
        ' for example "Survey.frm" becomes "Survey". The folder must exist, because GetFiles
        ' throws otherwise and nothing here catches the error. Replace removes every ".frm" in a
        ' name, not only the ending.
        If MainModule.Settings.ModuleCode.Trim = "8" Or MainModule.Settings.ModuleCode.Trim = "10" Then
            Dim ofi As FileInfo

            Dim files As String() = Nothing
            Dim i As Integer = 0

            files = System.IO.Directory.GetFiles(MainModule.EnsureTrailingSlash(Application.StartupPath) & "MR\Form\")

            While i < files.Length
                ofi = New FileInfo(files(i).ToString)
                Me.FormTypeComboBox.Items.Add(ofi.Name.Replace(".frm", ""))
                ofi = Nothing
                i += 1
            End While
        End If

    End Sub

    Private Sub GetCFG()
        ' Port is read before Model, and the serial fields are read after it. If setting the model
        ' raises the model handler, that handler can replace the port, but the serial values read
        ' afterwards override any defaults it applied.
        Me.PortComboBox.Text = MainModule.ReadIni("SCANNER", "Port")
        Me.ModelComboBox.Text = MainModule.ReadIni("SCANNER", "Model")
        Me.BaudRateComboBox.Text = MainModule.ReadIni("SCANNER", "Baudrate")
        Me.ParityComboBox.Text = MainModule.ReadIni("SCANNER", "Parity")
        Me.DataBitsComboBox.Text = MainModule.ReadIni("SCANNER", "Databits")
        Me.StopBitsComboBox.Text = MainModule.ReadIni("SCANNER", "Stopbits")
        Me.TimeoutTextBox.Text = MainModule.ReadIni("SCANNER", "Timeout")
        ' Val turns the stored text into a number; any non-zero value checks the box, and a blank
        ' value gives 0, which leaves it unchecked.
        Me.TransportPrinterCheckBox.Checked = Val(MainModule.ReadIni("SCANNER", "TransportPrinter"))
        Dim lightsrc As String = MainModule.ReadIni("SCANNER", "LightSource")
        ' "16" selects the pencil radio and "32" the ink radio. Any other value leaves both radios
        ' as they were.
        If (lightsrc = "16") Then
            Me.PencilReadRadio.Checked = True
        ElseIf (lightsrc = "32") Then
            Me.InkReadRadio.Checked = True
        End If
        ' Only the exact text "1" counts as primary; blank or any other value loads the
        ' non-primary threshold pair.
        If MainModule.ReadIni("SCANNER", "UsePrimaryInd") = "1" Then
            Me.UsePrimaryCheckBox.Checked = True
            Me.ThresholdComboBox.Text = MainModule.ReadIni("SCANNER", "PRIMarkThreshold")
            Me.DiscriminationComboBox.Text = MainModule.ReadIni("SCANNER", "PRIDiscriminationMargin")
        Else
            Me.UsePrimaryCheckBox.Checked = False
            Me.ThresholdComboBox.Text = MainModule.ReadIni("SCANNER", "NONPRIMarkThreshold")
            Me.DiscriminationComboBox.Text = MainModule.ReadIni("SCANNER", "NONPRIDiscriminationMargin")
        End If

        Me.ImportPathTextBox.Text = MainModule.ReadIni("SCANNER", "ImportPath")
        Me.OutputPathTextBox.Text = MainModule.ReadIni("SCANNER", "OutputPath")

        ' The batch path is loaded only for the two document models, each from its own key.
        If Me.ModelComboBox.Text.Trim = "Document - Import" Then
            Me.BatchFilePathTextBox.Text = MainModule.ReadIni("SCANNER", "BatchPath").ToString
        ElseIf Me.ModelComboBox.Text.Trim = "Document - Scan" Then
            Me.BatchFilePathTextBox.Text = MainModule.ReadIni("SCANNER", "ScanBatchPath").ToString
        End If

        Me.DeviceNoTextBox.Text = MainModule.ReadIni("SCANNER", "DeviceNumber")

        If MainModule.ReadIni("SCANNER", "MarkReaderThreshold").Trim = "" Then
            Me.MarkThresholdTextBox.Text = "80"
        Else
            Me.MarkThresholdTextBox.Text = MainModule.ReadIni("SCANNER", "MarkReaderThreshold")
        End If

        ' A blank DPI falls back to "200", the same value SetDefault uses.
        If MainModule.ReadIni("SCANNER", "DPI").Trim = "" Then
            Me.DpiComboBox.Text = "200"
        Else
            Me.DpiComboBox.Text = MainModule.ReadIni("SCANNER", "DPI")
        End If

        ' This assignment can raise the form type handler, which compares the text with the same
        ' ini value; Load then clears the flag.
        Me.FormTypeComboBox.Text = MainModule.ReadIni("SCANNER", "FormFilename")
    End Sub

    Private Sub SaveCFG()
        Dim i As Integer
        Dim CAnswer As Integer = 0

        With MainModule.Settings
            MainModule.WriteIni("SCANNER", "Model", Me.ModelComboBox.Text)
            MainModule.WriteIni("SCANNER", "Port", Me.PortComboBox.Text)
            MainModule.WriteIni("SCANNER", "Baudrate", Me.BaudRateComboBox.Text)
            ' Parity is stored in upper case whatever case the list text had.
            MainModule.WriteIni("SCANNER", "Parity", Me.ParityComboBox.Text.ToUpper)
            MainModule.WriteIni("SCANNER", "Databits", Me.DataBitsComboBox.Text)
            MainModule.WriteIni("SCANNER", "Stopbits", Me.StopBitsComboBox.Text)
            MainModule.WriteIni("SCANNER", "Timeout", Me.TimeoutTextBox.Text)
            ' The checkbox is stored as "1" or "0".
            If Me.TransportPrinterCheckBox.Checked Then : CAnswer = 1 : End If

            MainModule.WriteIni("SCANNER", "TransportPrinter", CStr(CAnswer))

            ' The pencil radio is stored as 16 and the ink radio as 32; if neither is checked, i
            ' keeps its initial 0 and "0" is written.
            If (Me.PencilReadRadio.Checked) Then
                i = "16"
            ElseIf (Me.InkReadRadio.Checked) Then
                i = "32"
            End If
            MainModule.WriteIni("SCANNER", "LightSource", i.ToString())

            If Me.UsePrimaryCheckBox.Checked Then
                MainModule.WriteIni("SCANNER", "UsePrimaryInd", "1")
                MainModule.WriteIni("SCANNER", "PRIMarkThreshold", Me.ThresholdComboBox.Text)
                MainModule.WriteIni("SCANNER", "PRIDiscriminationMargin", Me.DiscriminationComboBox.Text)
            Else
                MainModule.WriteIni("SCANNER", "UsePrimaryInd", "0")
                MainModule.WriteIni("SCANNER", "NONPRIMarkThreshold", Me.ThresholdComboBox.Text)
                MainModule.WriteIni("SCANNER", "NONPRIDiscriminationMargin", Me.DiscriminationComboBox.Text)
            End If

            ' Paths, threshold, DPI, form type, device number and the form file copy are saved
            ' only in document mode; the serial values above are written for every model.
            If Me.DataSourceGroup.Visible = True Then
                MainModule.WriteIni("SCANNER", "ImportPath", Me.ImportPathTextBox.Text.Trim)
                MainModule.WriteIni("SCANNER", "OutputPath", Me.OutputPathTextBox.Text.Trim)

                If Me.ModelComboBox.Text.Trim = "Document - Import" Then
                    MainModule.WriteIni("SCANNER", "BatchPath", Me.BatchFilePathTextBox.Text.Trim)
                ElseIf Me.ModelComboBox.Text.Trim = "Document - Scan" Then
                    MainModule.WriteIni("SCANNER", "ScanBatchPath", Me.BatchFilePathTextBox.Text.Trim)
                End If

                MainModule.WriteIni("SCANNER", "MarkReaderThreshold", Me.MarkThresholdTextBox.Text.Trim)
                MainModule.WriteIni("SCANNER", "DPI", Me.DpiComboBox.Text.Trim)
                MainModule.WriteIni("SCANNER", "FormFilename", Me.FormTypeComboBox.Text.Trim)
                ' The new scan file path keeps the folder of the saved path and replaces the file
                ' name with the form type. For example, "C:\Scan\old.scn" with form type "Survey"
                ' becomes "C:\Scan\Survey.scn". When the saved path is blank, it is left unchanged
                ' and a message is shown.
                Dim tmpPath As String = MainModule.ReadIni("SCANNER", "ScanFilePath").ToString.Trim

                If tmpPath.Trim <> "" Then
                    tmpPath = System.IO.Path.GetDirectoryName(tmpPath)
                    MainModule.WriteIni("SCANNER", "ScanFilePath", MainModule.EnsureTrailingSlash(tmpPath) & Me.FormTypeComboBox.Text.Trim & ".scn")
                Else
                    MessageBox.Show("Scan file path is blank. Please contact your vendor support.")
                End If

                ' The Settings fields are reloaded from the ini rather than from the controls, so
                ' they hold the trimmed stored values. ExPath and ScanExPath are not written here;
                ' they are only read back.
                MainModule.Settings.FormName = MainModule.ReadIni("SCANNER", "FormFilename").Trim
                MainModule.Settings.FormFilename = MainModule.ReadIni("SCANNER", "FormFilename").Trim
                MainModule.Settings.ScanFilePath = MainModule.ReadIni("SCANNER", "ScanFilePath").Trim
                MainModule.Settings.MarkReaderThreshold = MainModule.ReadIni("SCANNER", "MarkReaderThreshold").Trim
                MainModule.Settings.DPI = MainModule.ReadIni("SCANNER", "DPI").Trim
                MainModule.Settings.ExPath = MainModule.ReadIni("SCANNER", "ExPath").Trim
                MainModule.Settings.ScanExPath = MainModule.ReadIni("SCANNER", "ScanExPath").Trim

                ' The form file is copied from MR\Form under the startup folder into the OMR Form
                ' folder, overwriting any existing copy. The ini has already been written at this
                ' point, so a failed copy only shows a message and is logged.
                If Me._isChgPath = True Then
                    Try
                        System.IO.Directory.CreateDirectory(MainModule.OmrFolder & "\Form")
                        Dim fi As FileInfo = New FileInfo(MainModule.EnsureTrailingSlash(Application.StartupPath) & "MR\Form\" & MainModule.Settings.FormName & ".frm")

                        If fi.Exists Then
                            fi.CopyTo(MainModule.OmrFolder & "\Form\" & MainModule.Settings.FormName & ".frm", True)
                        Else
                            MessageBox.Show("Frm file is missing. Please contact your System Administrator.")
                            MainModule.WriteSupportLog("Scanner Config: Frm file is missing for copy to OMR directory.")
                            MainModule.LogMessage("Scanner Config: Frm file is missing for copy to OMR directory.")
                        End If
                        fi = Nothing
                    Catch ex As Exception
                        MessageBox.Show("Form type update error! However you can restart application to take effect. " & ex.Message)
                        MainModule.WriteSupportLog("Form type update error! " & ex.Message)
                        MainModule.LogMessage("Form type update error! ", ex, True)
                    End Try
                End If

                Try
                    ' The text file is written before the ini entry; if the file write throws,
                    ' DeviceNumber in the ini keeps its old value.
                    File.WriteAllText(MainModule.EnsureTrailingSlash(Application.StartupPath) & "MR\scannerno.txt", DeviceNoTextBox.Text.Trim)
                    MainModule.WriteIni("SCANNER", "DeviceNumber", DeviceNoTextBox.Text.Trim)
                Catch ex As Exception
                    MessageBox.Show("Scanner no. update error! " & ex.Message)
                    MainModule.LogMessage("Scanner no. update error! ", ex, True)
                End Try
            End If

        End With

    End Sub

    ''' <summary>
    ''' The comparison uses the FormFilename still saved in the ini, because SaveCFG has not yet
    ''' written the new choice. If the comparison throws, the error is ignored and the flag keeps
    ''' its previous value.
    ''' </summary>
    Private Sub cbxFormType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FormTypeComboBox.SelectedIndexChanged

        Try
            If Me.FormTypeComboBox.Text.Trim <> MainModule.ReadIni("SCANNER", "FormFilename").Trim Then
                Me._isChgPath = True
            Else
                Me._isChgPath = False
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScannerSettingGroup.Enter

    End Sub
End Class
