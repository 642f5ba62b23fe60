Option Strict Off
Option Explicit On
Public Class MergeClassesForm
    Inherits System.Windows.Forms.Form

    Private MasterSSID As String

    Private Sub frmMerge_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        '****************************************************************************************************************************
        '1)DESCRIPTION : LOADS CLASS_MERGE FORM
        '2)PARAMETER   : NONE
        '3)RETURN      : NONE
        '4)DATE        : 18 JULY 2012
        '****************************************************************************************************************************
        IsFirstRun = False
        Me.Text = Me.Text & ClassInfo.LevelCode & " ( " & ClassInfo.SubjectCode & " )"
        Me.InfoLabel.Text = "The following classes has the same answer key as (Year : " & ClassInfo.SubjectCode & " " & Settings.SchoolLevelPrefix & " " & ClassInfo.LevelCode & " Class " & ClassInfo.StdSuffix & ") " & ClassInfo.ClassSuffix
        MasterSSID = ""
        LoadClassList()
    End Sub

    Private Sub frmMerge_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The form disposes itself when closed, so each use needs a new instance.
        MyBase.Dispose()
    End Sub

    Private Sub btnSELECTALL_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SelectAllButton.Click
        '****************************************************************************************************************************
        '1)DESCRIPTION : SELECT ALL ITEMS FROM CLASS LIST
        '2)PARAMETER   : NONE
        '3)RETURN      : NONE
        '4)DATE        : 18 JULY 2012
        '****************************************************************************************************************************
        Call LogMessage("FM:btnSELECTALL~")
        Call SelectAll(True)
    End Sub

    Private Sub btnCLEAR_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ClearButton.Click
        '****************************************************************************************************************************
        '1)DESCRIPTION : CLEAR ALL ITEMS FROM CLASS LIST
        '2)PARAMETER   : NONE
        '3)RETURN      : NONE
        '4)DATE        : 18 JULY 2012
        '****************************************************************************************************************************
        Call LogMessage("FM:btnCLEAR~")
        Call SelectAll(False)
    End Sub

    Private Sub btnMERGE_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MergeButton.Click
        '****************************************************************************************************************************
        '1)DESCRIPTION : CREATE NEW CLASS BAND AND ASSIGNED THE SHEETS SELECTED
        '2)PARAMETER   : NONE
        '3)RETURN      : NONE
        '4)DATE        : 18 JULY 2012
        '****************************************************************************************************************************
        Call LogMessage("FM:btnMERGE~")
        Call MergeClasses()
    End Sub

    Private Sub btnCLOSE_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CloseButton.Click
        '****************************************************************************************************************************
        '1)DESCRIPTION : CLOSE FRMMERGE
        '2)PARAMETER   : NONE
        '3)RETURN      : NONE
        '4)DATE        : 18 JULY 2012
        '****************************************************************************************************************************
        Call LogMessage("FM:btnCLOSE~")
        Me.Close()
    End Sub

    Private Sub SelectAll(ByVal pSELECT As Boolean)
        '****************************************************************************************************************************
        '1)DESCRIPTION : SELECT/UNSELECT ITEMS FROM CLASS LIST
        '2)PARAMETER   : pSELECT (Boolean)
        '3)RETURN      : NONE
        '4)DATE        : 18 JULY 2012
        '****************************************************************************************************************************
        Dim llCOUNTER As Short
        With ClassList
            For llCOUNTER = 0 To .Items.Count - 1
                .SetItemChecked(llCOUNTER, pSELECT)
            Next
        End With
        Me.ClassNameBox.Focus()
    End Sub

    Friend Function LoadClassList() As Integer
        '****************************************************************************************************************************
        '1)DESCRIPTION : LOAD CLASSES THAT HAS SAME ANSWER KEY TO THE SELECTED CLASS
        '2)PARAMETER   : NONE
        '3)RETURN      : TOTAL NO OF CLASS BANDS LOADED
        '4)DATE        : 18 JULY 2012
        '****************************************************************************************************************************
        Dim lrsCLASSLIST As New ADODB.Recordset
        Dim llONLINESSID As Long

        If RunQuery(lrsCLASSLIST, "SELECT DISTINCT Yr,StudClass,Subject,Test FROM TSESSION WHERE Yr = " & ClassInfo.SubjectCode & " AND StudLevel = '" & SqlText(ClassInfo.LevelCode) & "' AND Subject = '" & SqlText(ClassInfo.KeyOne) & "' AND Test = '" & SqlText(ClassInfo.KeyTwo) & "' AND ClassType = 'C'") = True Then
            With lrsCLASSLIST
                Do While .EOF = False
                    llONLINESSID = ScanControl.GetSSID(.Fields("Subject").Value, .Fields("Test").Value, .Fields("StudClass").Value)
                    ' A class is listed only if it has scanned sheets and its answer key matches
                    ' the one loaded in Questions.
                    If ScanControl.ScanDataExist(llONLINESSID, ClassInfo.SubjectCode, ClassInfo.LevelCode, .Fields("StudClass").Value, "C") = True Then
                        If SameAnskey(llONLINESSID, .Fields("StudClass").Value) = True Then
                            ' Items are added already ticked. Their text is parsed back in
                            ' MergeClasses, so keep the "(prefix class) SSID-..." layout.
                            ClassList.Items.Add("(" & Settings.SchoolClassPrefix & " " & .Fields("StudClass").Value & ") " & Format(llONLINESSID, "000") & "-" & ScanControl.CodeName(1, CInt(.Fields("Subject").Value)) & "-" & ScanControl.CodeName(2, CInt(.Fields("Test").Value)), True)
                        End If
                    End If
                    .MoveNext()
                Loop
                .Close()
            End With
        End If
        Me.ClassNameBox.Focus()
        lrsCLASSLIST = Nothing
        ' The return is the number of listed classes. Zero means no class has both scan data and
        ' the same key.
        Return ClassList.Items.Count
    End Function

    Private Sub MergeClasses()
        '****************************************************************************************************************************
        '1)DESCRIPTION : COPY CLASSES RECORDS FROM CHECKED ITEMS TO ANSWERKEY, TSESSION AND SCANFORM
        '2)PARAMETER   : NONE
        '3)RETURN      : NONE
        '4)DATE        : 18 JULY 2012
        '****************************************************************************************************************************
        Dim lmCLASSBAND As String = ""
        Dim lmANSWERKEY As String = ""
        Dim lmNEWSSID As Long
        Dim lmCOUNTER As Short
        Dim llCOUNTER As Short

        ' The new SSID is one more than the highest virtual SSID for this year, so 7 gives 8 and
        ' no rows gives 1. Nothing reserves it until the TSESSION row, which is inserted last,
        ' after all SCANFORM and ANSWERKEY rows are written.
        lmNEWSSID = LastVirtualClassSSID() + 1

        ' Checks run in this order: a name is given, the name holds none of the listed characters,
        ' at least one class is ticked. Any failure writes nothing.
        If Me.ClassNameBox.Text.Trim <> "" Then
            If HasNoInvalidFileChars(Me.ClassNameBox.Text.Trim) = False Then
                MessageBox.Show("Special characters -<>?[]:|*""/\.'? for New Virtual Class Name is not allowed.")
                Call LogMessage("MB:- FM:MergeClasses: Special characters -<>?[]:|*""/\.'? for New Virtual Class Name is not allowed.")
                Exit Sub
            End If
            If ClassList.CheckedItems.Count > 0 Then
                'UPDATE ANSWERKEY TABLE
                For llCOUNTER = 0 To ClassList.Items.Count - 1
                    lmCLASSBAND = ""
                    lmANSWERKEY = ""
                    ' Any state other than Unchecked counts, so an indeterminate item is merged
                    ' too.
                    If ClassList.GetItemCheckState(llCOUNTER) <> CheckState.Unchecked Then
                        ' The class is read back from the item text built in LoadClassList.
                        ' Everything up to the first ")" is kept, then the "(" plus SchoolClassPrefix
                        ' prefix is removed, ignoring case. For "(X 4A) 012-..." this leaves
                        ' "4A)", and the next line drops the last character. Any change to the
                        ' item format must be matched here.
                        lmCLASSBAND = Replace(Microsoft.VisualBasic.Left(CStr(ClassList.Items.Item(llCOUNTER)), InStr(CStr(ClassList.Items.Item(llCOUNTER)), ")", CompareMethod.Text)), "(" & Settings.SchoolClassPrefix, "", 1, -1, 1).Trim
                        lmCLASSBAND = Microsoft.VisualBasic.Left(lmCLASSBAND, lmCLASSBAND.Length - 1)
                        ' The three characters after the first ")" are the source SSID that
                        ' LoadClassList wrote with Format "000", so Val turns "012" into 12. Only
                        ' that fixed width separates the SSID from the code names that follow it.
                        lmANSWERKEY = Microsoft.VisualBasic.Left(Mid(CStr(ClassList.Items.Item(llCOUNTER)), InStr(CStr(ClassList.Items.Item(llCOUNTER)), ")", CompareMethod.Text) + 1).Trim, 3) & vbCrLf
                        Call AppendRecords(lmNEWSSID, lmCLASSBAND, Val(lmANSWERKEY))
                    End If
                Next llCOUNTER

                'INSERT LISTED SCORING KEYS TO ANSWERKEY FILE
                For lmCOUNTER = 1 To Questions.Pages
                    ' The virtual key is written from the key loaded in Questions, one row per
                    ' question from 1 to TotQuestionNo. These rows have ClassType and StudLevel
                    ' 'V' and an empty StudClass. The source classes' ANSWERKEY rows are not
                    ' copied. DateScanned is written month first whatever the regional format, as
                    ' Jet reads a #date# literal.
                    MainDb.Execute("INSERT INTO ANSWERKEY (SECID,SECName,SSID,ClassType,Yr,StudLevel,StudClass,QuestionNo,Answer,CorrectScore,WrongScore,MultipleScore,BlankScore,DateScanned) VALUES ('" & SqlText(Questions.Keys(lmCOUNTER)) & "','" & SqlText(Questions.Notes(lmCOUNTER)) & "'," & lmNEWSSID & ",'V'," & ClassInfo.SubjectCode & ",'V',''," & CStr(Questions.Ids(lmCOUNTER)) & ",'" & SqlText(Questions.LabelList(lmCOUNTER)) & "'," & Questions.ScoreA(lmCOUNTER) & "," & Questions.ScoreB(lmCOUNTER) & "," & Questions.ScoreC(lmCOUNTER) & "," & Questions.ScoreD(lmCOUNTER) & ",#" & Now.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#)")
                Next lmCOUNTER

                Dim lmSECNO As String = ""
                Dim lmSECNAME As String = ""
                ' Section ID and name come from the "~"-separated result for the selected class.
                ' With no sections, both stay empty in TSESSION.
                If ScanControl.GetTotSection(Val(ClassInfo.SSID), Val(ClassInfo.SubjectCode), ClassInfo.LevelCode, ClassInfo.StdSuffix, Val(ClassInfo.KeyOne), Val(ClassInfo.KeyTwo), ClassInfo.ClassType) > 0 Then
                    Dim lsSECTION() As String = Split(ScanControl.GetSecNoAndName(Val(ClassInfo.SSID), Val(ClassInfo.SubjectCode), ClassInfo.LevelCode, ClassInfo.StdSuffix, Val(ClassInfo.KeyOne), Val(ClassInfo.KeyTwo), ClassInfo.ClassType), "~", -1, CompareMethod.Text)
                    lmSECNO = lsSECTION(0)
                    lmSECNAME = lsSECTION(1)
                End If

                'INSERT DETAILS TO TSESSION TABLE
                MainDb.Execute("INSERT INTO TSESSION(SECID,SECName,Yr,SSID,VirtualClassName,ClassType) VALUES ('" & SqlText(lmSECNO) & "','" & SqlText(lmSECNAME) & "'," & ClassInfo.SubjectCode & "," & lmNEWSSID & ",'" & Replace(Me.ClassNameBox.Text, "'", "''") & "','V')")

                MsgBox("MB:-FM:MergeClasses: Data Successfully Merged Into Virtual Class ( " & Format(lmNEWSSID, "000") & "-" & Me.ClassNameBox.Text & " )", MsgBoxStyle.Information)
                Call LogMessage("Data Successfully Merged Into Virtual Class ( " & Format(lmNEWSSID, "000") & "-" & Me.ClassNameBox.Text & " )")
                IsFirstRun = True
                Me.Close()
            Else
                MsgBox("No Class Selected !!!", MsgBoxStyle.Exclamation)
                Call LogMessage("MB:-FM:MergeClasses:  No Class Selected !!!")
            End If
        Else
            MsgBox("Virtual Class Name Not Specified !!!", MsgBoxStyle.Exclamation)
            Call LogMessage("MB:-FM:MergeClasses: Virtual Class Name Not Specified !!!")
        End If
        Me.ClassNameBox.Focus()
    End Sub

    Private Sub AppendRecords(ByVal pNEWSSID As Long, ByVal pCLASS As String, ByVal pSSID As Short)
        '****************************************************************************************************************************
        '1)DESCRIPTION : COPY SCANFORM RECORDS AND IMAGES OF A SELECTED CLASS TO THE VIRTUAL CLASS
        '2)PARAMETER   : pNEWSSID, pCLASS, pSSID
        '3)RETURN      : NONE
        '4)DATE        : 18 JULY 2012
        '****************************************************************************************************************************
        Dim lrsRECORDS As New ADODB.Recordset
        Dim pHEADER As String

        ' Copies keep their StudClass and record SubjectCode|LevelCode|class in RecSourceRef, so
        ' each sheet still shows which class it came from. StudLevel and ClassType become 'V'.
        pHEADER = ClassInfo.SubjectCode & "|" & ClassInfo.LevelCode & "|" & pCLASS
        ' Only 'C' rows of this class and source SSID are copied.
        If RunQuery(lrsRECORDS, "SELECT * FROM SCANFORM WHERE Yr = " & ClassInfo.SubjectCode & " AND StudLevel = '" & SqlText(ClassInfo.LevelCode) & "' AND StudClass = '" & SqlText(pCLASS) & "' AND SSID = " & pSSID & " AND ClassType = 'C'") Then
            With lrsRECORDS
                Do While .EOF = False
                    'COPY SCANNED IMAGE FROM CLASSES BEING MERGED TO VIRTUAL CLASS
                    Dim lmFORMPG1 As String = ""
                    Dim lmFORMPG2 As String = ""

                    If .Fields("FormPg1").Value <> "" Then
                        Settings.Ticks += 1
                        ScanControl.SaveSystemControlSetting()
                        ' Each copied page gets a new name made of the new SSID in three digits,
                        ' the next Ticks in ten digits, and the last two characters of the old
                        ' name. With SSID 8 and Ticks 123 it starts "0080000000123".
                        ' Incrementing Ticks for every page keeps the names distinct.
                        lmFORMPG1 = Format(pNEWSSID, "000") & Format(Settings.Ticks, "0000000000") & Microsoft.VisualBasic.Right(.Fields("FormPg1").Value, 2).Trim
                        ' The new name is written to SCANFORM even when the source image is
                        ' missing. The copy overwrites any file already at the new name.
                        If System.IO.File.Exists(Settings.ImageFolder & .Fields("FormPg1").Value & ".jpg") = True Then System.IO.File.Copy(Settings.ImageFolder & .Fields("FormPg1").Value & ".jpg", Settings.ImageFolder & lmFORMPG1 & ".jpg", True)
                    End If

                    If .Fields("FormPg2").Value <> "" Then
                        Settings.Ticks += 1
                        ScanControl.SaveSystemControlSetting()
                        lmFORMPG2 = Format(pNEWSSID, "000") & Format(Settings.Ticks, "0000000000") & Microsoft.VisualBasic.Right(.Fields("FormPg2").Value, 2).Trim
                        If System.IO.File.Exists(Settings.ImageFolder & .Fields("FormPg2").Value & ".jpg") = True Then System.IO.File.Copy(Settings.ImageFolder & .Fields("FormPg2").Value & ".jpg", Settings.ImageFolder & lmFORMPG2 & ".jpg", True)
                    End If

                    'COPY RECORDS FROM SCANFORM TO VIRTUAL CLASS BAND
                    ' DateScanned is written month first, as for the virtual answer key.
                    Call MainDb.Execute("INSERT INTO SCANFORM (Yr,StudLevel,StudClass,StudBand,SSID,StudentNo,StudentNoType,Responses,ClassType,FormPg1,FormPg2,FormNo,RecSourceRef,DateScanned) " & _
                                       "VALUES (" & .Fields("Yr").Value & ",'V','" & SqlText(.Fields("StudClass").Value) & "','" & SqlText(.Fields("StudBand").Value) & "'," & pNEWSSID & ",'" & SqlText(.Fields("StudentNo").Value) & "','" & SqlText(.Fields("StudentNoType").Value) & "','" & SqlText(.Fields("Responses").Value) & "','V','" & lmFORMPG1 & "','" & lmFORMPG2 & "'," & .Fields("FormNo").Value & ",'" & SqlText(pHEADER) & "',#" & Now.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#)")
                    .MoveNext()
                Loop
                .Close()
            End With
        End If
        lrsRECORDS = Nothing
    End Sub

    Private Function LastVirtualClassSSID() As Long
        '****************************************************************************************************************************
        '1)DESCRIPTION : GET THE LAST SSID OF THE EXISTING VIRTUAL CLASS BAND 
        '2)PARAMETER   : NONE
        '3)RETURN      : LAST SSID VALUE
        '4)DATE        : 18 JULY 2012
        '****************************************************************************************************************************
        Dim lrsSSID As New ADODB.Recordset
        Dim lmFTSQL As String
        Dim llSSID As Long

        llSSID = 0
        lmFTSQL = "SELECT MAX(SSID) FROM TSESSION WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = 'V'"
        Call RunQuery(lrsSSID, lmFTSQL)
        ' MAX over no rows returns a single null value, which is read here as zero.
        If IsDBNull(lrsSSID.Fields(0).Value) = False Then llSSID = lrsSSID.Fields(0).Value
        lrsSSID.Close()
        lrsSSID = Nothing
        Return llSSID
    End Function

    Private Function SameAnskey(ByVal pSSID As Long, ByVal pCLASS As String) As Boolean
        '****************************************************************************************************************************
        '1)DESCRIPTION : CHECK IF THE CLASS CAN BE MERGED TO VIRTUAL CLASS
        '2)PARAMETER   : pSSID, pCLASS
        '3)RETURN      : TRUE IF THE CLASS HAS THE SAME ANSWER KEY
        '4)DATE        : 18 JULY 2012
        '****************************************************************************************************************************
        Dim lrsCLASS As New ADODB.Recordset
        Dim lbSAMEKEY As Boolean
        lbSAMEKEY = True
        If RunQuery(lrsCLASS, "SELECT * FROM ANSWERKEY WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND StudLevel = '" & SqlText(ClassInfo.LevelCode) & "' AND StudClass = '" & SqlText(pCLASS) & "' AND SSID = " & pSSID & " AND ClassType = 'C'") Then
            With lrsCLASS
                Do While .EOF = False
                    ' Each stored row is matched against the loaded key by its QuestionNo. The
                    ' first difference in answer, section or any of the four scores rejects the
                    ' class. A null SECID or SECName is not compared.
                    If .Fields("Answer").Value <> Questions.LabelList(.Fields("QuestionNo").Value) Then
                        lbSAMEKEY = False
                        Exit Do
                    End If
                    If IsDBNull(.Fields("SECID").Value) = False Then
                        If .Fields("SECID").Value <> Questions.Keys(.Fields("QuestionNo").Value) Then
                            lbSAMEKEY = False
                            Exit Do
                        End If
                    End If
                    If IsDBNull(.Fields("SECName").Value) = False Then
                        If .Fields("SECName").Value <> Questions.Notes(.Fields("QuestionNo").Value) Then
                            lbSAMEKEY = False
                            Exit Do
                        End If
                    End If
                    If .Fields("CorrectScore").Value.ToString <> Questions.ScoreA(.Fields("QuestionNo").Value).ToString Then
                        lbSAMEKEY = False
                        Exit Do
                    End If
                    If .Fields("WrongScore").Value.ToString <> Questions.ScoreB(.Fields("QuestionNo").Value).ToString Then
                        lbSAMEKEY = False
                        Exit Do
                    End If
                    If .Fields("MultipleScore").Value.ToString <> Questions.ScoreC(.Fields("QuestionNo").Value).ToString Then
                        lbSAMEKEY = False
                        Exit Do
                    End If
                    If .Fields("BlankScore").Value.ToString <> Questions.ScoreD(.Fields("QuestionNo").Value).ToString Then
                        lbSAMEKEY = False
                        Exit Do
                    End If
                    .MoveNext()
                Loop

                ' The row check alone would pass a class whose key holds only some of the
                ' questions, so the row count must also equal Pages.
                If lbSAMEKEY = True Then
                    .Close()
                    lrsCLASS = New ADODB.Recordset
                    Call RunQuery(lrsCLASS, "SELECT COUNT(*) FROM ANSWERKEY WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND StudLevel = '" & SqlText(ClassInfo.LevelCode) & "' AND StudClass = '" & SqlText(pCLASS) & "' AND SSID = " & pSSID & " AND ClassType = 'C'")
                    If IsDBNull(lrsCLASS.Fields(0).Value) = False Then
                        If lrsCLASS.Fields(0).Value.ToString <> Questions.Pages.ToString Then
                            lbSAMEKEY = False
                        End If
                    End If
                End If
            End With
        Else
            ' A failed key query means the class is not offered for merging.
            lbSAMEKEY = False
        End If
        lrsCLASS.Close()
        lrsCLASS = Nothing
        Return lbSAMEKEY
    End Function

    Private Function SqlText(ByVal pVALUE As Object) As String
        ' Prefixing "" turns Nothing into an empty string. Doubling single quotes keeps the value
        ' inside its SQL string literal.
        Dim lsVALUE As String = "" & pVALUE
        Return lsVALUE.Replace("'", "''")
    End Function
End Class
