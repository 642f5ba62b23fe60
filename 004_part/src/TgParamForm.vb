''' <summary>
''' Lets the user view and change two parallel groups of settings, the plain ones and the _F2 ones,
''' plus the EnablePDF value. Each group has Num, Name, NRIC, SubClass, MainClass, a row index and a
''' level. Labels show the stored values and text boxes take new ones. loadData fills the labels and
''' empties the boxes. savechanges merges the boxes over the labels into My.Settings, rejects a
''' group whose identity fields repeat, restores from the labels on rejection, and otherwise saves.
''' The INI copy button fills the boxes from the TG and TG2 keys before the same save, and the
''' INI-save button raises isIniSave so that those keys are blanked afterwards.
''' </summary>
Public Class TgParamForm
    ''' <summary>
    ''' Set to True only while the INI-save button's savechanges call runs. savechanges reads it
    ''' after a successful save to choose the confirmation message and to decide whether to blank
    ''' the TG and TG2 INI keys. A rejected save exits before the flag is read, and the caller
    ''' resets it either way.
    ''' </summary>
    Private isIniSave As Boolean = False

    Public Property FirstValue As Object
    Public Property SecondValue As Object

    ''' <summary>
    ''' Runs loadData when the form opens, so the labels hold the stored settings before any save
    ''' reads them back as fallbacks.
    ''' </summary>
    Private Sub frmTgCVTParam_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        loadData()
    End Sub


    ''' <summary>
    ''' The labels become the snapshot of the current settings. savechanges uses them as the value
    ''' for an empty box, and Setback_Setting uses them as its restore source. The save and copy
    ''' buttons run this method again after saving, so the snapshot matches what was stored.
    ''' </summary>
    Private Sub loadData()
        NumLabel.Text = My.Settings.Num
        NameLabel.Text = My.Settings.Name
        NricLabel.Text = My.Settings.NRIC
        SubClassLabel.Text = My.Settings.Subclass


        MainClassLabel.Text = My.Settings.Mainclass
        RowIndexLabel.Text = My.Settings.Rowindex
        RowIndexTgNameLabel.Text = My.Settings.Level


        NumF2Label.Text = My.Settings.Num_F2
        NameF2Label.Text = My.Settings.Name_F2
        NricF2Label.Text = My.Settings.NRIC_F2
        SubClassF2Label.Text = My.Settings.Subclass_F2

        MainClassF2Label.Text = My.Settings.Mainclass_F2
        RowIndexF2Label.Text = My.Settings.Rowindex_F2
        RowIndexTgNameF2Label.Text = My.Settings.Level_F2
        PdfOptionLabel.Text = My.Settings.EnablePDF
        ' Emptying every box is what lets savechanges treat an untouched field as keep the stored
        ' value.
        NumTextBox.Text = ""
        NameTextBox.Text = ""
        NricTextBox.Text = ""
        MainClassTextBox.Text = ""
        SubClassTextBox.Text = ""
        MainClassTextBox.Text = ""
        RowIndexTextBox.Text = ""
        RowIndexTgNameTextBox.Text = ""

        NumF2TextBox.Text = ""
        NameF2TextBox.Text = ""
        NricF2TextBox.Text = ""
        SubClassF2TextBox.Text = ""
        MainClassF2TextBox.Text = ""
        RowIndexF2TextBox.Text = ""
        RowIndexTgNameF2TextBox.Text = ""
        PdfOptionTextBox.Text = ""
    End Sub
    ''' <summary>
    ''' Copies every label back into My.Settings, undoing the in-memory changes savechanges made
    ''' before its repeat checks failed. It does not call Save, so nothing is written to disk.
    ''' Without it, the rejected values would stay in My.Settings for the rest of the session while
    ''' the labels show the old ones.
    ''' </summary>
    Private Sub Setback_Setting()
        My.Settings.Num = NumLabel.Text
        My.Settings.Name = NameLabel.Text
        My.Settings.NRIC = NricLabel.Text
        My.Settings.Subclass = SubClassLabel.Text


        My.Settings.Mainclass = MainClassLabel.Text
        My.Settings.Rowindex = RowIndexLabel.Text
        My.Settings.Level = RowIndexTgNameLabel.Text

        My.Settings.Num_F2 = NumF2Label.Text
        My.Settings.Name_F2 = NameF2Label.Text
        My.Settings.NRIC_F2 = NricF2Label.Text
        My.Settings.Subclass_F2 = SubClassF2Label.Text

        My.Settings.Mainclass_F2 = MainClassF2Label.Text
        My.Settings.Rowindex_F2 = RowIndexF2Label.Text
        My.Settings.Level_F2 = RowIndexTgNameF2Label.Text
        My.Settings.EnablePDF = PdfOptionLabel.Text
    End Sub

    ''' <summary>
    ''' Saves and then reloads, so the labels pick up the newly stored values and the boxes are
    ''' emptied. After a rejected save, the reload also discards what was typed.
    ''' </summary>
    Private Sub btn_savechanges_Click(sender As Object, e As EventArgs) Handles SaveChangesButton.Click
        savechanges()
        loadData()
    End Sub
    ''' <summary>
    ''' Runs the same save with isIniSave raised, so that on success the TG and TG2 INI keys are
    ''' blanked. No loadData follows, so the labels keep showing the previous values and the boxes
    ''' keep their text.
    ''' </summary>
    Private Sub btn_SaveinINIFile_Click(sender As Object, e As EventArgs) Handles SaveInIniButton.Click
        isIniSave = True
        savechanges()
        isIniSave = False
    End Sub
    Private Sub txt_rowindexF2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles RowIndexF2TextBox.KeyPress
        ' Any key outside ASCII 48 to 57 ('0' to '9'), other than a control key such as Backspace,
        ' is replaced with Chr(0), so the text box does not insert it. This filters typed keys
        ' only, not text set in code.
        If Not (Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57) AndAlso Not Char.IsControl(e.KeyChar) Then
            e.KeyChar = Chr(0)
        End If
    End Sub
    ''' <summary>
    ''' Uses the same digit-only filter as the F2 row index box. It limits characters, not the
    ''' value, so 0 or 99 can still be typed; the 1 to 14 range is only checked when copying from
    ''' the INI file.
    ''' </summary>
    Private Sub txt_rowindex_KeyPress(sender As Object, e As KeyPressEventArgs) Handles RowIndexTextBox.KeyPress
        If Not (Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57) AndAlso Not Char.IsControl(e.KeyChar) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    ''' <summary>
    ''' Each setting takes the box text when it is non-empty, and otherwise the label text, which
    ''' holds the stored value. For example, an empty NumTextBox with NumLabel showing 3 keeps Num
    ''' at 3. The merged values are written into My.Settings before validation, so every rejection
    ''' path calls Setback_Setting before exiting, and only the Save at the end persists them.
    ''' </summary>
    Private Sub savechanges()
        My.Settings.Num = If(NumTextBox.Text = "", NumLabel.Text, NumTextBox.Text)
        My.Settings.Name = If(NameTextBox.Text = "", NameLabel.Text, NameTextBox.Text)
        My.Settings.NRIC = If(NricTextBox.Text = "", NricLabel.Text, NricTextBox.Text)
        My.Settings.Subclass = If(SubClassTextBox.Text = "", SubClassLabel.Text, SubClassTextBox.Text)

        My.Settings.Mainclass = If(MainClassTextBox.Text = "", MainClassLabel.Text, MainClassTextBox.Text)
        My.Settings.Rowindex = If(RowIndexTextBox.Text = "", RowIndexLabel.Text, RowIndexTextBox.Text)
        My.Settings.Level = If(RowIndexTgNameTextBox.Text = "", RowIndexTgNameLabel.Text, RowIndexTgNameTextBox.Text)

        My.Settings.Num_F2 = If(NumF2TextBox.Text = "", NumF2Label.Text, NumF2TextBox.Text)
        My.Settings.Name_F2 = If(NameF2TextBox.Text = "", NameF2Label.Text, NameF2TextBox.Text)
        My.Settings.NRIC_F2 = If(NricF2TextBox.Text = "", NricF2Label.Text, NricF2TextBox.Text)
        My.Settings.Subclass_F2 = If(SubClassF2TextBox.Text = "", SubClassF2Label.Text, SubClassF2TextBox.Text)

        My.Settings.Mainclass_F2 = If(MainClassF2TextBox.Text = "", MainClassF2Label.Text, MainClassF2TextBox.Text)
        My.Settings.Rowindex_F2 = If(RowIndexF2TextBox.Text = "", RowIndexF2Label.Text, RowIndexF2TextBox.Text)
        My.Settings.Level_F2 = If(RowIndexTgNameF2TextBox.Text = "", RowIndexTgNameF2Label.Text, RowIndexTgNameF2TextBox.Text)

        ' EnablePDF, Rowindex and Level in both groups go through the same fallback but take no
        ' part in the repeat checks below.
        My.Settings.EnablePDF = If(PdfOptionTextBox.Text = "", PdfOptionLabel.Text, PdfOptionTextBox.Text)


        ' Comparisons ignore case (third argument True), and Or evaluates every comparison. The
        ' group 1 checks run in the order Num, Name, NRIC, SubClass, MainClass, and the message
        ' names the first field found to match another. For example, with Num 1, Name Lee and
        ' SubClass LEE, the Num check passes and the Name check reports Lee. Two fields that are
        ' both empty also compare equal and block the save.
        If ((String.Compare(My.Settings.Num, My.Settings.Name, True) = 0) Or (String.Compare(My.Settings.Num, My.Settings.NRIC, True) = 0) Or (String.Compare(My.Settings.Num, My.Settings.Subclass, True) = 0) Or (String.Compare(My.Settings.Num, My.Settings.Mainclass, True) = 0)) Then
            Dim errmessage As String
            errmessage = "File Type 1: Reg.No/S.No. value--" & My.Settings.Num & " repeated.Unable to save "
            MsgBox(errmessage)
            LogMessage(errmessage)
            LogMessage("+ Num : " & My.Settings.Num & "  Name : " & My.Settings.Name & " NRIC: " & My.Settings.NRIC & "  MainClass: " & My.Settings.Mainclass & "  SubClass: " & My.Settings.Subclass & vbCrLf)
            Setback_Setting()
            Exit Sub
        End If
        If ((String.Compare(My.Settings.Name, My.Settings.Num, True) = 0) Or (String.Compare(My.Settings.Name, My.Settings.NRIC, True) = 0) Or (String.Compare(My.Settings.Name, My.Settings.Subclass, True) = 0) Or (String.Compare(My.Settings.Name, My.Settings.Mainclass, True) = 0)) Then
            Dim errmessage As String
            errmessage = "File Type 1: Name value--" & My.Settings.Name & " repeated. Unable to save"
            MsgBox(errmessage)
            LogMessage(errmessage)
            LogMessage("+ Num : " & My.Settings.Num & "  Name : " & My.Settings.Name & " NRIC: " & My.Settings.NRIC & "  MainClass: " & My.Settings.Mainclass & "  SubClass: " & My.Settings.Subclass & vbCrLf)
            Setback_Setting()
            Exit Sub
        End If
        If ((String.Compare(My.Settings.NRIC, My.Settings.Name, True) = 0) Or (String.Compare(My.Settings.NRIC, My.Settings.Num, True) = 0) Or (String.Compare(My.Settings.NRIC, My.Settings.Subclass, True) = 0) Or (String.Compare(My.Settings.NRIC, My.Settings.Mainclass, True) = 0)) Then
            Dim errmessage As String
            errmessage = "File Type 1: NRIC value--" & My.Settings.NRIC & " repeated. Unable to save"
            MsgBox(errmessage)
            LogMessage(errmessage)
            LogMessage("+ Num : " & My.Settings.Num & "  Name : " & My.Settings.Name & " NRIC: " & My.Settings.NRIC & "  MainClass: " & My.Settings.Mainclass & "  SubClass: " & My.Settings.Subclass & vbCrLf)
            Setback_Setting()
            Exit Sub
        End If
        If ((String.Compare(My.Settings.Subclass, My.Settings.Name, True) = 0) Or (String.Compare(My.Settings.Subclass, My.Settings.NRIC, True) = 0) Or (String.Compare(My.Settings.Subclass, My.Settings.Num, True) = 0) Or (String.Compare(My.Settings.Subclass, My.Settings.Mainclass, True) = 0)) Then
            Dim errmessage As String
            errmessage = "File Type 1: SubClass value--" & My.Settings.Subclass & " repeated. Unable to save"
            MsgBox(errmessage)
            LogMessage(errmessage)
            LogMessage("+ Num : " & My.Settings.Num & "  Name : " & My.Settings.Name & " NRIC: " & My.Settings.NRIC & "  MainClass: " & My.Settings.Mainclass & "  SubClass: " & My.Settings.Subclass & vbCrLf)
            Setback_Setting()
            Exit Sub
        End If
        If ((String.Compare(My.Settings.Mainclass, My.Settings.Name, True) = 0) Or (String.Compare(My.Settings.Mainclass, My.Settings.NRIC, True) = 0) Or (String.Compare(My.Settings.Mainclass, My.Settings.Subclass, True) = 0) Or (String.Compare(My.Settings.Mainclass, My.Settings.Num, True) = 0)) Then
            Dim errmessage As String
            errmessage = "File Type 1: MainClass value--" & My.Settings.Mainclass & " repeated. Unable to save"

            MsgBox(errmessage)
            LogMessage(errmessage)
            LogMessage("+ Num : " & My.Settings.Num & "  Name : " & My.Settings.Name & " NRIC: " & My.Settings.NRIC & "  MainClass: " & My.Settings.Mainclass & "  SubClass: " & My.Settings.Subclass & vbCrLf)
            Setback_Setting()
            Exit Sub
        End If
        ' Runs the same five checks, in the same order, for the _F2 group. They are reached only
        ' when group 1 passed, so at most one message appears per save.
        If ((String.Compare(My.Settings.Num_F2, My.Settings.Name_F2, True) = 0) Or (String.Compare(My.Settings.Num_F2, My.Settings.NRIC_F2, True) = 0) Or (String.Compare(My.Settings.Num_F2, My.Settings.Subclass_F2, True) = 0) Or (String.Compare(My.Settings.Num_F2, My.Settings.Mainclass_F2, True) = 0)) Then
            Dim errmessage As String
            errmessage = "File Type 2: Reg.No/S.No value--" & My.Settings.Num_F2 & " repeated. Unable to save"
            MsgBox(errmessage)
            LogMessage(errmessage)
            LogMessage("+ Num : " & My.Settings.Num_F2 & "  Name : " & My.Settings.Name_F2 & " NRIC: " & My.Settings.NRIC_F2 & "  MainClass: " & My.Settings.Mainclass_F2 & "  SubClass: " & My.Settings.Subclass_F2 & vbCrLf)
            Setback_Setting()
            Exit Sub
        End If
        If ((String.Compare(My.Settings.Name_F2, My.Settings.Num_F2, True) = 0) Or (String.Compare(My.Settings.Name_F2, My.Settings.NRIC_F2, True) = 0) Or (String.Compare(My.Settings.Name_F2, My.Settings.Subclass_F2, True) = 0) Or (String.Compare(My.Settings.Name_F2, My.Settings.Mainclass_F2, True) = 0)) Then
            Dim errmessage As String
            errmessage = "File Type 2: Name value--" & My.Settings.Name_F2 & " repeated. Unable to save"
            MsgBox(errmessage)
            LogMessage(errmessage)
            LogMessage("+ Num : " & My.Settings.Num_F2 & "  Name : " & My.Settings.Name_F2 & " NRIC: " & My.Settings.NRIC_F2 & "  MainClass: " & My.Settings.Mainclass_F2 & "  SubClass: " & My.Settings.Subclass_F2 & vbCrLf)
            Setback_Setting()
            Exit Sub
        End If
        If ((String.Compare(My.Settings.NRIC_F2, My.Settings.Name_F2, True) = 0) Or (String.Compare(My.Settings.NRIC_F2, My.Settings.Num_F2, True) = 0) Or (String.Compare(My.Settings.NRIC_F2, My.Settings.Subclass_F2, True) = 0) Or (String.Compare(My.Settings.NRIC_F2, My.Settings.Mainclass_F2, True) = 0)) Then
            Dim errmessage As String
            errmessage = "File Type 2: NRIC value--" & My.Settings.NRIC_F2 & " repeated. Unable to save"
            MsgBox(errmessage)
            LogMessage(errmessage)
            LogMessage("+ Num : " & My.Settings.Num_F2 & "  Name : " & My.Settings.Name_F2 & " NRIC: " & My.Settings.NRIC_F2 & "  MainClass: " & My.Settings.Mainclass_F2 & "  SubClass: " & My.Settings.Subclass_F2 & vbCrLf)
            Setback_Setting()
            Exit Sub
        End If
        If ((String.Compare(My.Settings.Subclass_F2, My.Settings.Name_F2, True) = 0) Or (String.Compare(My.Settings.Subclass_F2, My.Settings.NRIC_F2, True) = 0) Or (String.Compare(My.Settings.Subclass_F2, My.Settings.Num_F2, True) = 0) Or (String.Compare(My.Settings.Subclass_F2, My.Settings.Mainclass_F2, True) = 0)) Then
            Dim errmessage As String
            errmessage = "File Type2: SubClass value--" & My.Settings.Subclass_F2 & " repeated. Unable to save"
            MsgBox(errmessage)
            LogMessage(errmessage)
            LogMessage("+ Num : " & My.Settings.Num_F2 & "  Name : " & My.Settings.Name_F2 & " NRIC: " & My.Settings.NRIC_F2 & "  MainClass: " & My.Settings.Mainclass_F2 & "  SubClass: " & My.Settings.Subclass_F2 & vbCrLf)
            Setback_Setting()
            Exit Sub
        End If
        If ((String.Compare(My.Settings.Mainclass_F2, My.Settings.Name_F2, True) = 0) Or (String.Compare(My.Settings.Mainclass_F2, My.Settings.NRIC_F2, True) = 0) Or (String.Compare(My.Settings.Mainclass_F2, My.Settings.Subclass_F2, True) = 0) Or (String.Compare(My.Settings.Mainclass_F2, My.Settings.Num_F2, True) = 0)) Then
            Dim errmessage As String
            errmessage = "File Type 1: MainClass value--" & My.Settings.Mainclass_F2 & " repeated. Unable to save"

            MsgBox(errmessage)
            LogMessage(errmessage)
            LogMessage("+ Num : " & My.Settings.Num_F2 & "  Name : " & My.Settings.Name_F2 & " NRIC: " & My.Settings.NRIC_F2 & "  MainClass: " & My.Settings.Mainclass_F2 & "  SubClass: " & My.Settings.Subclass_F2 & vbCrLf)
            Setback_Setting()
            Exit Sub
        End If
        ' Reached only when all ten checks pass. It persists the merged values, including the row
        ' index, level and EnablePDF fields that were never checked.
        My.Settings.Save()

        If isIniSave = False Then MsgBox("Saved changes")
        ' On the INI-save path, the TG and TG2 keys in the MAIN section are overwritten with empty
        ' strings after the settings are saved. This write happens only when no check failed.
        If isIniSave = True Then
            MsgBox("This changes will reflected, When you import file.")
            WriteIni("MAIN", "TG", "")
            WriteIni("MAIN", "TG2", "")
            LogMessage("When you import file, this changes will reflected.")
        End If

    End Sub

    ''' <summary>
    ''' Reads the TG value for group 1 and the TG2 value for group 2, each a pipe-separated list,
    ''' and puts selected fields into the text boxes. It then runs the normal save, so the repeat
    ''' checks still apply. A value that is rejected leaves its group's boxes as they were, so their
    ''' current text or the label fallback is what gets saved for that group.
    ''' </summary>
    Private Sub btn_CopyfromINI_Click(sender As Object, e As EventArgs) Handles CopyFromIniButton.Click
        Dim validate As Boolean = False
        Dim _readstring As String = ReadIni("Main", "TG").Trim()
        ' The value is trimmed and split on the pipe character. Fewer than 12 fields rejects the
        ' whole value, and at least 12 keeps the GetValue(11) read below in range.
        If _readstring <> "" And (_readstring.Trim().Split("|").Count >= 12) Then
            Dim c As Integer = 0
            ' c takes the values 0, 2, 4, 6, 8 and 10 because it is incremented twice per pass, so
            ' only even fields are read and odd fields 1 to 9 are ignored. For
            ' 5|x|Bob|x|S1|x|A|x|B|x|3|7 this gives Num 5, Name Bob, NRIC S1, SubClass A,
            ' MainClass B and row index 3. Field 11, here 7, is read after the loop.
            While (c <= 10)
                Select Case c
                    Case 0
                        ' The If returns the field unchanged in both branches. An empty field
                        ' therefore empties the box, and savechanges then falls back to the stored
                        ' value.
                        NumTextBox.Text = If((_readstring.Trim.Split("|").GetValue(c).ToString()) = "", "", _readstring.Trim.Split("|").GetValue(c).ToString())
                    Case 2
                        NameTextBox.Text = If((_readstring.Trim.Split("|").GetValue(c).ToString()) = "", "", _readstring.Trim.Split("|").GetValue(c).ToString())
                    Case 4
                        NricTextBox.Text = If((_readstring.Trim.Split("|").GetValue(c).ToString()) = "", "", _readstring.Trim.Split("|").GetValue(c).ToString())
                    Case 6
                        SubClassTextBox.Text = If((_readstring.Trim.Split("|").GetValue(c).ToString()) = "", "", _readstring.Trim.Split("|").GetValue(c).ToString())
                    Case 8
                        MainClassTextBox.Text = If((_readstring.Trim.Split("|").GetValue(c).ToString()) = "", "", _readstring.Trim.Split("|").GetValue(c).ToString())
                    Case 10
                        ' Val takes the leading number of the field, so the row index is accepted
                        ' only when it is above 0 and below 15, that is 1 to 14. Text such as abc
                        ' gives 0 and fails. On failure the box is emptied, which makes
                        ' savechanges keep the stored row index while the other fields still go
                        ' through.
                        If Val(_readstring.Trim.Split("|").GetValue(10).trim()) > 0 And Val(_readstring.Trim.Split("|").GetValue(10).trim()) < 15 Then RowIndexTextBox.Text = _readstring.Trim.Split("|").GetValue(c).ToString() Else MsgBox("TG value in INI File Row index Invalid, this is not change") : LogMessage("TG value in INI File Row index Invalid, this is not change") : RowIndexTextBox.Text = ""
                    Case Else

                End Select
                c = c + 1
                c = c + 1
            End While
            ' Field 11 fills the level box under the same 1 to 14 rule and the same emptying
            ' fallback. validate is set even when a row index was rejected, since only the field
            ' count decides it.
            If Val(_readstring.Trim.Split("|").GetValue(11).trim()) > 0 And Val(_readstring.Trim.Split("|").GetValue(11).trim()) < 15 Then RowIndexTgNameTextBox.Text = _readstring.Trim.Split("|").GetValue(11).ToString() Else MsgBox("TG value in INI File Row index Invalid, this is not change") : LogMessage("TG value in INI File Row index Invalid, this is not change") : RowIndexTgNameTextBox.Text = ""
            validate = True
        Else
            MsgBox("Invalid TG value in INIFile")
        End If

        ' TG2 is handled the same way for the _F2 boxes. Its result does not depend on TG, so one
        ' invalid value does not stop the other from being used.
        _readstring = ReadIni("Main", "TG2").Trim()
        If _readstring <> "" And (_readstring.Trim().Split("|").Count >= 12) Then
            Dim c As Integer = 0
            While (c <= 10)
                Select Case c
                    Case 0
                        NumF2TextBox.Text = If((_readstring.Trim.Split("|").GetValue(c).ToString()) = "", "", _readstring.Trim.Split("|").GetValue(c).ToString())
                    Case 2
                        NameF2TextBox.Text = If((_readstring.Trim.Split("|").GetValue(c).ToString()) = "", "", _readstring.Trim.Split("|").GetValue(c).ToString())
                    Case 4
                        NricF2TextBox.Text = If((_readstring.Trim.Split("|").GetValue(c).ToString()) = "", "", _readstring.Trim.Split("|").GetValue(c).ToString())
                    Case 6
                        SubClassF2TextBox.Text = If((_readstring.Trim.Split("|").GetValue(c).ToString()) = "", "", _readstring.Trim.Split("|").GetValue(c).ToString())
                    Case 8
                        MainClassF2TextBox.Text = If((_readstring.Trim.Split("|").GetValue(c).ToString()) = "", "", _readstring.Trim.Split("|").GetValue(c).ToString())
                    Case 10
                        ' Unlike the TG branch, an accepted row index is trimmed before it is put
                        ' in the box.
                        If Val(_readstring.Trim.Split("|").GetValue(c).trim()) > 0 And Val(_readstring.Trim.Split("|").GetValue(c).trim()) < 15 Then RowIndexF2TextBox.Text = _readstring.Trim.Split("|").GetValue(c).ToString().Trim() Else MsgBox("TG2 value in INI File Row index Invalid, not change..") : LogMessage("TG2 value in INI File Row index Invalid, not change") : RowIndexF2TextBox.Text = ""
                    Case Else

                End Select
                c = c + 1
                c = c + 1
            End While
            If Val(_readstring.Trim.Split("|").GetValue(11).Trim()) > 0 And Val(_readstring.Trim.Split("|").GetValue(11).trim()) < 15 Then RowIndexTgNameF2TextBox.Text = _readstring.Trim.Split("|").GetValue(11).ToString() Else MsgBox("TG2 value in INI File Row index Invalid; not change") : LogMessage("TG2 value in INI File Row index Invalid; not change;") : RowIndexTgNameF2TextBox.Text = ""
            validate = True
        Else
            MsgBox("Invalid TG2 value in INIFile")
        End If
        ' The save runs only if at least one value was accepted, and since isIniSave is False it
        ' ends with the plain confirmation. The boxes filled from the INI still pass through the
        ' repeat checks, and loadData afterwards clears them whether the save succeeded or not.
        If validate Then
            savechanges()
            loadData()
        End If

    End Sub

    ''' <summary>
    ''' Applies the digit-only filter to the group 1 level box, matching the row index boxes.
    ''' </summary>
    Private Sub txt_Rowindex_TGName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles RowIndexTgNameTextBox.KeyPress
        If Not (Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57) AndAlso Not Char.IsControl(e.KeyChar) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    ''' <summary>
    ''' Applies the digit-only filter to the _F2 level box, so that all four numeric boxes reject
    ''' non-digit keys the same way.
    ''' </summary>
    Private Sub txt_Rowindex_TGName_F2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles RowIndexTgNameF2TextBox.KeyPress
        If Not (Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57) AndAlso Not Char.IsControl(e.KeyChar) Then
            e.KeyChar = Chr(0)
        End If
    End Sub
End Class
