' Builds a student list Excel report from a template, with one row per entry of
' _udtPARAMS.colSTUDINFO, adds a header and footer, saves it under a name built from the class
' settings and can open a preview. PrintStudList controls the whole run through the shared oEXCEL
' application and the cEXCEL helper: create Excel, open the template, set column widths, write the
' header, paste the rows and footers, then save, close, quit and release. The blnExcelOpen flag
' tracks whether Excel still needs shutting down if an error interrupts that sequence, and the
' status form shows progress while the rows are written.
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient

Imports Microsoft.Office.Interop
Imports TalmeLin.modMain
Imports TalmeLin.clsReportData


Partial Public Class TORRERO8RptLIB
    Implements IDisposable


#Region "FIELDS"


#End Region

#Region "METHODS"

    'Orginal:  PrintStudentMark
    Private Sub PrintStudList(ByVal pRptPreview As Boolean)
        PlusLog("+TORRERO8:D:  TORRERO8RptLIb: Printstudlist~ " & _udtPARAMS.StudentLevel) '-m

        Dim frmST As frmStatus
        Dim strRepFilePath As String
        Dim strStuData() As String
        Dim strRowData As String
        Dim strTemplate As String
        Dim blnExcelOpen As Boolean = False

        '-m Add Template file path here '-a----------new code------------

        'The printstudmarklist does not differentiate between PP report and SR report.
        'We have TWO different report for STUDENTLIST for PP class
        'This part come from printitemanalysis with some modification
        If Right(_udtPARAMS.StudentLevel, 3).Trim = "_TG" Then
            ' Levels whose last three characters are "_TG" get their own template. For example,
            ' level "P5_TG" loads RptSTUDLIST_TG.xls, and "P5" loads RptSTUDLIST.xls.
            strTemplate = _udtPARAMS.AppPath & "RptSTUDLIST_TG.xls"
        Else
            strTemplate = _udtPARAMS.AppPath & "RptSTUDLIST.xls"
        End If

        '-a----------end of new code----------------

        'Check if array is empty
        If _udtPARAMS.colSTUDINFO.GetUpperBound(0) = 0 Then
            ' An upper bound of 0 means only slot 0 exists, and the row loop starts at 1, so there
            ' are no students to print. A StudentNoType of "-" marks a virtual class, which gets
            ' its own message.
            If (_udtPARAMS.StudentNoType = "-") Then
                'IF IT IS THE VC CLASS, I JUST PRINT AN EXPORT OF VIRTUAL TEACHING CLASS
                MsgBox("Virtual Class : " & _udtPARAMS.Year & "-" & _udtPARAMS.SessionName & _
                       vbNewLine & vbNewLine & "Student List Report Not Supported For This Virtual Class !!!", _
                       MsgBoxStyle.Information, msgtitle)
                'Log File
                A_log("MB:-WRL:D:-- Virtual Class : " & _udtPARAMS.Year & "-" & _udtPARAMS.SessionName & "Student List Report Not Supported For This Virtual Class !!!")
            Else
                MsgBox("Student List Not Imported !!!", MsgBoxStyle.Information, msgtitle)
                'Log File
                A_log("MB:- WRL:D:--  Student List Not Imported !!!")
            End If
        Else
            Try
                'Generate EXCEL No.
                With _udtPARAMS

                    ' V and S classes are named by year and session only. Other classes also add
                    ' level, class and the session name from its seventh character. For example,
                    ' "ABCDEF Mid" gives "Mid". Any existing file of that name is deleted first,
                    ' so the save writes a new file.
                    If (.StudentClassType = "V") Or (.StudentClassType = "S") Then
                        '-M Report file name for PT
                        strRepFilePath = .ReportPath & "Student List - " & .Year & "-" & .SessionName & cEXCEL.ExcelFileExt

                    Else

                        '-M Report file name for PP
                        strRepFilePath = .ReportPath & "Student List - " & .Year & "-" & .StudentLevel & "-" & .StudentClass & "-" & Mid(.SessionName, 7).Trim & cEXCEL.ExcelFileExt


                    End If

                    'Delete Report temp file
                    If System.IO.File.Exists(strRepFilePath) = True Then System.IO.File.Delete(strRepFilePath)

                End With

                ' Refresh repaints the form immediately, because the row loop runs without
                ' returning control to the message loop.
                frmST = New frmStatus
                With frmST
                    .lblPRGMSG.Text = "Generating Student List, Please Wait .... "
                    .Show()
                    .Refresh()
                End With


                'Excel DOC START 
                oEXCEL = CreateObject("Excel.Application") '-m
                ' Set as soon as Excel exists, so the Catch block knows it must close the workbook
                ' and quit.
                blnExcelOpen = True
                cEXCEL.ExcelOpenWorkBook(strTemplate)

                ' S classes show column A at width 6.7. Every other class hides column A by giving
                ' it width 0.
                If _udtPARAMS.StudentClassType = "S" Then

                    'Excel DOC START 
                    cEXCEL.SetColumnWidth("A:A", 6.7)
                    cEXCEL.SetColumnWidth("B:B", 34.4)
                    cEXCEL.SetColumnWidth("C:C", 13.5)
                    cEXCEL.SetColumnWidth("D:D", 17.3)
                    cEXCEL.SetColumnWidth("E:E", 11)


                Else

                    'Excel DOC START 
                    cEXCEL.SetColumnWidth("A:A", 0)
                    cEXCEL.SetColumnWidth("B:B", 34.6)
                    cEXCEL.SetColumnWidth("C:C", 16.6)
                    cEXCEL.SetColumnWidth("D:D", 17.3)
                    cEXCEL.SetColumnWidth("E:E", 15.7)

                End If


                'ADD HEADER TO REPORT
                If _udtPARAMS.StudentClassType = "V" Then


                    cEXCEL.InsertHeader(vbLf & vbLf & "Virtual Class : " & _udtPARAMS.Year & "-" & _udtPARAMS.SessionName, "Left")

                ElseIf _udtPARAMS.StudentClassType = "S" Then


                    cEXCEL.InsertHeader(vbLf & vbLf & "Enhanced Virtual Class : " & _udtPARAMS.Year & "-" & _udtPARAMS.SessionName, "Left")

                Else

                    cEXCEL.InsertHeader(vbLf & vbLf & _udtPARAMS.SchoolLevelPrefix & " " & _udtPARAMS.StudentLevel & "-" & _udtPARAMS.StudentClass & " (" & _udtPARAMS.Year & ")", "Left")
                    ' Keeps the text after the first hyphen of the subject and test. For example,
                    ' "01-Maths" gives "Maths". With no hyphen, InStr returns 0 and Mid starts at
                    ' 1, so the whole string is used.
                    cEXCEL.InsertHeader(vbLf & vbLf & Mid(_udtPARAMS.StudentSubject, InStr(_udtPARAMS.StudentSubject, "-", CompareMethod.Text) + 1).Trim & "-" & Mid(_udtPARAMS.StudentTest, InStr(_udtPARAMS.StudentTest, "-", CompareMethod.Text) + 1).Trim, "Right")

                End If

                With _udtPARAMS
                    ' Entry intCtr is written to row intCtr+1, so entry 1 lands in row 2 and row 1
                    ' stays for the template's headings.
                    For intCtr As Integer = 1 To UBound(.colSTUDINFO)

                        ' Each entry needs at least six pipe-separated fields (indices 0 to 5).
                        ' Fewer fields throw when indexed, and the Catch block reports the error.
                        strStuData = Split(.colSTUDINFO(intCtr), "|", , CompareMethod.Text)

                        frmST.lblPRGMSG.Text = "Generating Student List, Please Wait .... " & strStuData(0)
                        frmST.Refresh()
                        strRowData = ""

                        ' Fields are written tab-separated in the order 4, 3, 1, 0, 2, 5, so the
                        ' column order differs from the stored order.
                        strRowData = strStuData(4) & vbTab & strStuData(3) & vbTab _
                         & strStuData(1) & vbTab & strStuData(0) & vbTab & strStuData(2) & vbTab & strStuData(5)

                        PlusLog("A" & CStr(intCtr + 1) & strRowData & vbNewLine & "############   4:  " & strStuData(4) & _
                                "   3:  " & strStuData(3) & "   1:  " & strStuData(1) & _
                                "  0:  " & strStuData(0) & "  2:  " & strStuData(2) & "  5:  " & strStuData(5) & vbNewLine) '-m

                        cEXCEL.PasteCell("A" & CStr(intCtr + 1), strRowData)

                    Next

                End With

                ' The footer count is UBound of the list, which equals the number of student rows
                ' because slot 0 is never printed.
                PlusLog("TORRERO8:D: TORRERO8RptLIb: PrintStudentList: _1")
                ' 20130711 Add Number of students
                cEXCEL.InsertFooter("Number of Student (s) : " & UBound(_udtPARAMS.colSTUDINFO, 1), "Left")
                cEXCEL.InsertFooter("# " & Format(Now, "dd/MM/yyyy HH:mm:ss"), "Right")


                With oEXCEL
                    ' Selecting A1 before saving makes the saved workbook open with A1 active.
                    .Range("A1").Select() '-m-

                    cEXCEL.ExcelSaveWorkBook(strRepFilePath)   'use the new given file name (and path)'-m
                    cEXCEL.ExcelCloseWorkBook()

                    .Quit()  'shut down the application but it is still in memory '-m
                End With

                ' Releasing the COM reference after Quit lets Excel leave memory. Clearing the
                ' flag stops the Catch block from shutting down a second time.
                System.Runtime.InteropServices.Marshal.ReleaseComObject(oEXCEL)
                blnExcelOpen = False
                frmST.Close()

                ' The preview opens the saved file, after this code has released its Excel
                ' instance.
                If pRptPreview Then cEXCEL.PreviewReport(strRepFilePath, "STUDENT-LIST") '-m

                ' Only reached when every step above succeeded.
                strGenerate = True
                PlusLog("+TORRERO8:D: TORRERO8RptLIb: PrintStudList:x")

            Catch ex As Exception
                A_log("TORRERO8:D: TORRERO8RptLIb:  PrintStudList:EXerror: ", ex, True)
                MsgBox("TORRERO8:D: TORRERO8RptLIb:  PrintStudList:EXerror: " & ex.Message, MsgBoxStyle.Information, msgtitle)

                ' With DisplayAlerts off, closing does not prompt about unsaved changes. Errors
                ' from the close are swallowed so that QuitExcel still runs.
                If blnExcelOpen Then
                    Try
                        oEXCEL.DisplayAlerts = False
                        cEXCEL.ExcelCloseWorkBook()
                    Catch
                    End Try
                    QuitExcel()
                    blnExcelOpen = False
                End If
                ' frmST is still Nothing if the failure happened before the status form was
                ' created.
                If frmST IsNot Nothing AndAlso Not frmST.IsDisposed Then frmST.Close()

            End Try

            frmST = Nothing

        End If

    End Sub

#End Region

End Class
