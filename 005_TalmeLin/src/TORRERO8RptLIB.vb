' Builds Excel reports for batches of scanned answer sheets and shows a summary of which ones were
' produced. The class is exposed to COM, and everything it needs comes from the public _udtPARAMS
' structure. Print opens an ADODB connection and walks the caller's grid. For each ticked row it
' dispatches to a report routine by the procedure name held in column 3. Each routine sets
' strGenerate to True only when it runs to its end without an exception, and Print reads that flag
' afterwards to write the per-report summary line. PrintANSKEYRpt fills an Excel template with one
' row per question, and GetClassName joins class codes for a session read from TSESSION.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports System.data.sqlclient
Imports System.IO
Imports System.Runtime.InteropServices


<ComClass(TORRERO8RptLIB.ClassId, TORRERO8RptLIB.InterfaceId, TORRERO8RptLIB.EventsId)> _
Partial Public Class TORRERO8RptLIB
    Implements IDisposable

    '#####################################################################################
    ' Class     : TORRERO8RptLIB
    ' Purpose   : This is the controlling class for the TORRERO8RptLIB Class Library Project
    '             whose function is to refresh the various database table for the entire
    '             batch of the scanned MCQ sheets. It will then compute the statistical
    '             results for the scanned sheets from such batch. The results of scanned
    '             sessions will also be trapped and saved.
    '
    ' Date      : 25 Oct 2010
    '#####################################################################################

    Public Const ClassId As String = "67f3e7d8-120d-42d8-82a0-89b28929f348"
    ''' <summary>
    ''' Together with ClassId, these fix the COM identities that the ComClass attribute registers;
    ''' changing any of them breaks COM clients bound to the old identifiers.
    ''' </summary>
    Public Const InterfaceId As String = "7f0c9500-2926-4e34-be31-994dde4775cc"
    Public Const EventsId As String = "65bc731a-4536-47fb-9a3a-5826b0c4dbbf"

    ''' <summary>
    ''' Print and the report routines read everything from this structure (grid, paths, session,
    ''' per-question arrays), and nothing in the class assigns it, so it has to be filled before
    ''' Print is called.
    ''' </summary>
    Public _udtPARAMS As UDT_PARAMETERS
    ''' <summary>
    ''' Created anew in each Print call just before dBConnect, then closed and set to Nothing once
    ''' all selected reports have run.
    ''' </summary>
    Private _adoCONN As ADODB.Connection
    Public _adoCONNP As ADODB.Connection = New ADODB.Connection

    ''' <summary>
    ''' Created at the start of each Print call and dropped to Nothing at its end, so report
    ''' routines only work while Print is running.
    ''' </summary>
    Private cEXCEL As clsExcel

    ''' <summary>
    ''' Backing fields for the Student* properties; each getter calls GetStudentDetails with its
    ''' three arguments and then returns its field, so the result depends on that call having set
    ''' the field.
    ''' </summary>
    Private ptyStudentNRIC As String
    Private ptyStudentRegNo As String
    Private ptyStudentIndexNo As String
    Private ptyStudentName As String

    ''' <summary>
    ''' Fixed column positions 0 to 6 come before ColStartResp, and the trailing fields start at
    ''' 127, so positions 7 to 126 lie between them.
    ''' </summary>
    Private Const ColStart As Short = 0
    Private Const ColClass As Short = 1
    Private Const ColBand As Short = 2
    Private Const ColStudNo As Short = 3
    Private Const ColFormNo As Short = 4
    Private Const ColScore As Short = 5
    Private Const ColSPercent As Short = 6
    Private Const ColStartResp As Short = 7
    Private Const FPage1 As Short = 127
    Private Const FPage2 As Short = 128
    Private Const DateScan As Short = 129
    Private Const KeyType As Short = 130
    Private Const RecNo As Short = 131
    Private Const RecSRC As Short = 132

    ''' <summary>
    ''' Print resets both flags before each report and reads them after it returns: False/False
    ''' gives an error line, True/False a success line, and any pair with strGenerateCancel True
    ''' adds no line.
    ''' </summary>
    Private strGenerate As Boolean
    Private strGenerateCancel As Boolean
    Private disposedValue As Boolean

    Private Property StudentNRIC(ByVal pStudID As String, ByVal pIDType As String, ByVal pClass As String) As String
        Get
            ' Every read runs the lookup again, so reading all four properties for one student
            ' runs GetStudentDetails four times.
            Call GetStudentDetails(pStudID, pIDType, pClass)
            StudentNRIC = ptyStudentNRIC
        End Get
        Set(ByVal value As String)
            ptyStudentNRIC = value
        End Set
    End Property

    Private Property StudentRegNo(ByVal pStudID As String, ByVal pIDType As String, ByVal pClass As String) As String
        Get
            Call GetStudentDetails(pStudID, pIDType, pClass)
            StudentRegNo = ptyStudentRegNo
        End Get
        Set(ByVal value As String)
            ptyStudentRegNo = value
        End Set
    End Property

    Private Property StudentIndexNo(ByVal pStudID As String, ByVal pIDType As String, ByVal pClass As String) As String
        Get
            Call GetStudentDetails(pStudID, pIDType, pClass)
            StudentIndexNo = ptyStudentIndexNo
        End Get
        Set(ByVal value As String)
            ptyStudentIndexNo = value
        End Set
    End Property

    Private Property StudentName(ByVal pStudID As String, ByVal pIDType As String, ByVal pClass As String) As String
        Get
            Call GetStudentDetails(pStudID, pIDType, pClass)
            StudentName = ptyStudentName
        End Get
        Set(ByVal value As String)
            ptyStudentName = value
        End Set
    End Property

    'this funciton is to populate the AQLog_FN and slog in modmain the log file name
    Public Sub AQLog_FN_assignvalue(ByVal strAQLFN As String, ByVal slogg As String)
        AQLog_FN = strAQLFN
        slog = slogg
    End Sub

    'this is to generate report which you select from the program.
    Public Sub Print()

        ' Holds the print preview choice for the current grid row and is passed to whichever
        ' report routine runs.
        Dim Bln As Boolean = False
        Dim strRptStatus As String = ""
        Dim sRptName As String = ""

        '#Region "version"
        Dim Ainfo = Reflection.Assembly.GetExecutingAssembly
        ' Reads the product attribute of this library so the message-box title and log can
        ' identify the executing build.
        Dim strProdcut() = Ainfo.GetCustomAttributes(GetType(System.Reflection.AssemblyProductAttribute), False)
        'aq logging for dll version and executing exe version

        If strProdcut.Length > 0 Then
            ' The title keeps the product text from its first "(" onward, so a product "Reports
            ' (Batch)" gives "DLL :(Batch)"; the product text is expected to contain a "(".
            msgtitle = "DLL :" & DirectCast(strProdcut(0), System.Reflection.AssemblyProductAttribute).Product.Substring(DirectCast(strProdcut(0), System.Reflection.AssemblyProductAttribute).Product.IndexOf("("))
        Else
            ' Without a product attribute, the host application's product name is used instead,
            ' cut the same way.
            msgtitle = "No match :" & Application.ProductName.Substring(Application.ProductName.IndexOf("("))
        End If
        '#End Region
        Try

            A_log("TORRERO8:D:" & " TORRERO8RptLIb: Print~" & "   " & msgtitle)


            'Initialise the classes and collections, connection
            cEXCEL = New clsExcel
            ' A fresh connection is made for each Print call, and dBConnect is invoked right after
            ' it is created.
            _adoCONN = New ADODB.Connection
            dBConnect()
            ' The three collections are replaced on every Print call, so nothing carries over from
            ' an earlier run.
            TempCSELECT = New Collection
            TempBSELECT = New Collection
            TempoSELECT = New Collection
            'to arrive the reportpath 
            INIfileName = _udtPARAMS.INIFileName

            'retreives the percentage of the screen 
            sp = _udtPARAMS.screenPercentage

            'loop thru the selected report from program and see which report should be check from the printpreview 
            Dim intRow As Integer
            ' Row 0 is visited too; it can dispatch a report like any other row, but it is left
            ' out of the summary further down.
            For intRow = 0 To _udtPARAMS.oGridView.Rows.Count - 1
                ' Column 0 is the selection checkbox; under Option Strict Off the cell value is
                ' compared with True by late binding.
                If _udtPARAMS.oGridView.Item(0, intRow).Value = True Then
                    'take the Report procName and assign to the udt-parameter variable.
                    _udtPARAMS.ReportProcName = _udtPARAMS.oGridView.Item(3, intRow).Value
                    PlusLog("+ TORRERO8:D:" & " " & _udtPARAMS.ReportProcName & "   generating")

                    'check the value of the checkbox, is it checked and assign True or False to Blnprintpreview
                    If _udtPARAMS.oGridView.Item(4, intRow).Value = True Then Bln = True Else Bln = False

                    'status report not generated yet because its false when starts
                    strGenerate = False
                    strGenerateCancel = False
                    ' Makes sure the Excel helper exists before each report routine runs.
                    If cEXCEL Is Nothing Then cEXCEL = New clsExcel
                    'shows whether the printpreview is checked or not
                    PlusLog("+ TORRERO8:D: " & " printpreview " & Bln)

                    'print the reports which is selected
                    Select Case _udtPARAMS.ReportProcName
                        Case "PrintANSKEYRpt" : PrintANSKEYRpt(Bln) : sRptName = "Answer Key Report"
                        Case "PrintStudList" : PrintStudList(Bln) : sRptName = "Student List Report"
                        Case "PrintScanDataReport" : PrintScanDataRpt(Bln) : sRptName = "Scan Data Report"
                        Case "PrintIndividualReport" : PrintIndividualReport(Bln) : sRptName = "Individual Report"
                        Case "PrintIndividualImgReport" : PrintIndividualImgReport(Bln) : sRptName = "Individual Report With Image"
                        Case "PrintIAReport" : PrintIAReport(Bln) : sRptName = "Item Analysis Report"
                        Case "PrintIAByLevelReport" : PrintIAByLevelReport(Bln) : sRptName = "Item Analyis By Level Report"
                        Case "PrintIAWPRpt" : PrintIAWPRpt(Bln) : sRptName = "Item Analysis Percentage Report"
                        Case "PrintClassReport" : PrintClassReport(Bln) : sRptName = "Class Report"
                        Case "PrintSecScoreRpt" : PrintSecScoreReport(Bln) : sRptName = "Section Score Report"
                        Case "PrintIADIDMReport" : PrintIADIDMReport(Bln) : sRptName = "Item Analysis With DMI Report"
                        Case "PrintClassByLevel" : PrintClassByLevel(Bln) : sRptName = "Class Report By Level"
                    End Select

                    ' Rows other than the first add a line to the summary. The first grid row is
                    ' the Select All row, which names no report.
                    If intRow <> 0 Then
                        If strGenerate = False And strGenerateCancel = False Then
                            strRptStatus = strRptStatus + sRptName + " Generated With Error." + vbCrLf
                        ElseIf strGenerate = True And strGenerateCancel = False Then
                            strRptStatus = strRptStatus + sRptName + " Generated Successfully." + vbCrLf
                        End If
                    End If
                End If
            Next

            '-------------------------------------------------
            '   Exit the whole process
            '-------------------------------------------------
            PlusLog("+TORRERO8:D:" & " Print:-M-M-")

            ' Reached only if no exception escapes the loop; otherwise the Catch logs it and
            ' cEXCEL and _adoCONN are left as they are.
            cEXCEL = Nothing
            _adoCONN.Close()
            _adoCONN = Nothing

            ' The box appears only when at least one row other than row 0 was ticked.
            If Not strRptStatus = "" Then
                A_log("TORRERO8:D:" & " TORRERO8RptLIb: Print: ReportStatus" & "   " & strRptStatus)
                MsgBox(strRptStatus, MsgBoxStyle.Information, msgtitle)
            End If
        Catch ex As Exception
            A_log("TORRERO8:D:" & " TORRERO8RptLIb: Print:Exerror ")
            A_log("", ex, True)
            Call Log("Function Print() Failed " & ex.Message)
        End Try
    End Sub

    'to print Answer key report
    Private Sub PrintANSKEYRpt(ByVal pRptPreview As Boolean)

        Dim aPrintStatus As frmStatus = Nothing
        Dim myPath As String
        Dim pSTRUDTARR As String = ""
        Dim sSubject As String = ""
        Dim sTest As String = ""

        ' AppPath is joined with the file name directly, so it must already end with a path
        ' separator.
        pSTRUDTARR = _udtPARAMS.AppPath + "RptANSKEY.xls"

        PlusLog("+TORRERO8:D:" & " " & "TORRERO8RptLIb: PrintANSKEYRpt:~")
        Try
            Dim intTotNumofSection As Integer
            With _udtPARAMS
                ' preparing the path for the report
                If .StudentClassType = "V" Or .StudentClassType = "S" Then
                    myPath = .ReportPath & "Answer Key" & " - " & .Year & "-" & .SessionName & cEXCEL.ExcelFileExt
                Else : myPath = .ReportPath & "Answer Key" & " - " & .Year & "-" & .StudentLevel & "-" & .StudentClass & "-" & Mid(.SessionName, 7).Trim & cEXCEL.ExcelFileExt
                End If
                'delete the file if exist
                If File.Exists(myPath) Then File.Delete(myPath)
            End With

            'displays the following message before generating the report, frmStatus is the msgbox
            aPrintStatus = New frmStatus
            ' A status form stays visible while the report is built, and its label is updated for
            ' each question.
            With aPrintStatus
                .lblPRGMSG.Text = "Generating Answer Key Report, Please Wait .... "
                .Show()
                .Refresh()
            End With

            'Start Excel and get Application object.
            oEXCEL = CreateObject("Excel.Application")
            'openworkbook
            cEXCEL.ExcelOpenWorkBook(pSTRUDTARR)

            intTotNumofSection = 0

            ' V classes use "-" for subject and test. The S branch and the other branch are the
            ' same: each keeps the trimmed text after the first "-", so "ENG - English" gives
            ' "English". With no "-", InStr returns 0 and Mid from position 1 keeps the whole
            ' string.
            If _udtPARAMS.StudentClassType = "V" Then
                sSubject = "-"
                sTest = "-"
            ElseIf _udtPARAMS.StudentClassType = "S" Then
                sSubject = Mid(_udtPARAMS.StudentSubject, InStr(_udtPARAMS.StudentSubject, "-", CompareMethod.Text) + 1).Trim()
                sTest = Mid(_udtPARAMS.StudentTest, InStr(_udtPARAMS.StudentTest, "-", CompareMethod.Text) + 1).Trim()
            Else
                sSubject = Mid(_udtPARAMS.StudentSubject, InStr(_udtPARAMS.StudentSubject, "-", CompareMethod.Text) + 1).Trim
                sTest = Mid(_udtPARAMS.StudentTest, InStr(_udtPARAMS.StudentTest, "-", CompareMethod.Text) + 1).Trim
            End If
            ' The section count decides the column layout below; Val turns a non-numeric year into
            ' 0.
            intTotNumofSection = GetTotSection(_udtPARAMS.SessionNo, Val(_udtPARAMS.Year), _udtPARAMS.StudentLevel, _udtPARAMS.StudentClass, CodeNumber(1, sSubject), CodeNumber(2, sTest), _udtPARAMS.StudentClassType)

            ' With no sections, column A gets width 0, which hides it, and columns B and C are
            ' widened instead.
            If intTotNumofSection = 0 Then
                cEXCEL.SetColumnWidth("A:A", 0)
                cEXCEL.SetColumnWidth("B:B", 13.4)
                cEXCEL.SetColumnWidth("C:C", 12.9)
            Else
                cEXCEL.SetColumnWidth("A:A", 8.4)
                cEXCEL.SetColumnWidth("B:B", 9.5)
                cEXCEL.SetColumnWidth("C:C", 9.4)
            End If

            ' V classes get only a left header. Other types get a left class header and a right
            ' header of subject and test, each cut after its first "-".
            If _udtPARAMS.StudentClassType = "V" Then
                'Header printing
                cEXCEL.InsertHeader(vbLf & vbLf & "Virtual Class : " & _udtPARAMS.Year & "-" & _udtPARAMS.SessionName, "Left")
            Else
                If _udtPARAMS.StudentClassType = "S" Then
                    cEXCEL.InsertHeader(vbLf & vbLf & "Enhanced Virtual Class : " & _udtPARAMS.Year & " - " & _udtPARAMS.SessionName & " (" & _udtPARAMS.SchoolLevelPrefix & " " & _udtPARAMS.StudentLevel & ")", "Left")
                Else
                    'Header printing
                    cEXCEL.InsertHeader(vbLf & vbLf & _udtPARAMS.SchoolLevelPrefix & " " & _udtPARAMS.StudentLevel & _
                                        "-" & _udtPARAMS.StudentClass & " (" & _udtPARAMS.Year & ")", _
                                        "Left")
                End If

                'Get Subject Code & Name
                cEXCEL.InsertHeader(vbLf & vbLf & Mid(_udtPARAMS.StudentSubject, InStr(_udtPARAMS.StudentSubject, "-", CompareMethod.Text) + 1).Trim() & "-" & Mid(_udtPARAMS.StudentTest, InStr(_udtPARAMS.StudentTest, "-", CompareMethod.Text) + 1).Trim(), "Right")
            End If

            ' One sheet row per question from 1 to MaxNoOfQns; the loop writes from row 3 down,
            ' and rows 1 and 2 are not written here.
            For z As Integer = 1 To _udtPARAMS.MaxNoOfQns
                aPrintStatus.lblPRGMSG.Text = "Generating Answer Key Report, Please Wait .... " & "Q" & z
                aPrintStatus.lblPRGMSG.Refresh()

                'paste the all the selected value into the excel sheet
                Dim pString As String = ""
                ' Fields are joined by tabs in the order section, question, answer, correct,
                ' wrong, multiple, blank; a question with a blank answer gets "-" in every field
                ' except its number.
                If _udtPARAMS.Answer(z).Trim <> "" Then
                    pString = _udtPARAMS.SectionNo(z) & vbTab & z & vbTab & _udtPARAMS.Answer(z) & vbTab & _udtPARAMS.Correct(z) & _
                              vbTab & _udtPARAMS.Wrong(z) & vbTab & _udtPARAMS.Multiple(z) & _
                              vbTab & _udtPARAMS.Blank(z)
                Else
                    pString = "-" & vbTab & z & vbTab & "-" & vbTab & "-" & vbTab & "-" & vbTab & "-" & vbTab & "-"
                End If
                ' Question z goes to row z + 2, so question 1 lands in A3 and question 40 in A42.
                cEXCEL.PasteCell("A" & z + 2, pString)
                'to align the printouts
                cEXCEL.SetCellAlignment("A" & z + 2 & ":" & "F" & z + 2, "C")
            Next

            'insert footer
            cEXCEL.InsertFooter("Maximum Scores : " & _udtPARAMS.MaxMarks, "Left")
            ' The footer timestamp records when the report was generated, not when the sheets were
            ' scanned.
            cEXCEL.InsertFooter("# " & Format(Now, "dd/MM/yyyy HH:mm:ss"), "Right")


            'This is to dismiss the excel.exe
            PlusLog("+ PrintAnskeyRpt: __1")

            ' A1 is selected before saving, then the workbook is saved to myPath and closed before
            ' Excel is told to quit.
            With oEXCEL
                .Range("A1").Select()

                cEXCEL.ExcelSaveWorkBook(myPath)
                cEXCEL.ExcelCloseWorkBook()
                .Quit()
            End With

            ' Releasing the COM reference after Quit lets the Excel process end instead of staying
            ' alive behind this library.
            Marshal.ReleaseComObject(oEXCEL)
            oEXCEL = Nothing
            aPrintStatus.Close()

            'For Report Preview
            If pRptPreview Then
                ' Preview opens the file that was just saved, after this routine's Excel instance
                ' has quit.
                cEXCEL.PreviewReport(myPath, "ANSKEY-Report")
            End If

            ' Set only after the save and cleanup succeed; on any exception the Catch runs and the
            ' flag stays False, so Print reports an error.
            strGenerate = True
            PlusLog("+TORRERO8:D:" & " " & "TORRERO8RptLIb: PrintANSKEYRpt:x")
        Catch ex As Exception
            '====================================================
            'Error Handling
            '====================================================
            A_log("TORRERO8:D:" & "  TORRERO8RptLIb: PrintANSKEYRpt:Exerror ", ex, True)
            ' Cleanup in the Catch closes the form and quits Excel only if they were created
            ' before the failure.
            If Not aPrintStatus Is Nothing Then aPrintStatus.Close()
            If Not oEXCEL Is Nothing Then QuitExcel()
            MsgBox("TORRERO8:D:" & "  TORRERO8RptLIb: PrintANSKEYRpt:Exerror " & ex.Message, MsgBoxStyle.Information, msgtitle)
        End Try
        aPrintStatus = Nothing
    End Sub


    'to get the classname
    Private Function GetClassName() As String
        Dim pClassCode As String = ""
        Dim pstudClName As String
        Dim nSQLClass As Recordset = New ADODB.Recordset
        PlusLog("+TORRERO8:D:" & " " & "TORRERO8RptLIb: GetClassName~")
        ' Year goes through Val, and StudLevel has its quotes doubled before being placed in the
        ' SQL. SessionNo is inserted as it stands, and ClassType is fixed to 'S'.
        Dim strQuery As String = "SELECT * FROM TSESSION WHERE Yr = " & Val(_udtPARAMS.Year) & _
                                        " AND ClassType = 'S' AND SSID = " & _udtPARAMS.SessionNo & _
                                        " AND StudLevel = '" & Replace(_udtPARAMS.StudentLevel, "'", "''") & "' "

        ' If the query fails, the loop is skipped and an empty string is returned.
        If dBRunSQLQuery(nSQLClass, strQuery) = True Then
            Do Until nSQLClass.EOF
                Dim pClassNo As Short
                ' Each matching row is checked for class columns C1 to C20. Every non-empty value
                ' adds characters 7 and 8, trimmed, so "LEVEL 3A" adds "3A". Values are joined
                ' with ", ", for example "3A, 3B", and codes from later rows are appended.
                For pClassNo = 1 To 20
                    pstudClName = ""
                    pstudClName = "C" & pClassNo
                    If Not nSQLClass.Fields(pstudClName).Value.ToString = "" Then
                        If pClassCode = "" Then
                            pClassCode = Mid(nSQLClass.Fields(pstudClName).Value, 7, 2).Trim
                        Else
                            pClassCode = pClassCode & ", " & Mid(nSQLClass.Fields(pstudClName).Value, 7, 2).Trim
                        End If
                    End If
                Next
                nSQLClass.MoveNext()
            Loop
        End If
        ' The recordset is closed only when open, which also covers a query that failed before
        ' anything was read.
        If nSQLClass.State <> ADODB.ObjectStateEnum.adStateClosed Then nSQLClass.Close()
        PlusLog("+TORRERO8:D:" & " " & "TORRERO8RptLIb: GetClassName:x")
        Return pClassCode
    End Function

End Class
