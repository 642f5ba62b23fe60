' Prepares the scanning screen when the form loads. It enforces a minimum form size and picks grid
' font sizes from the configured retry count. It then lays out the grids, preview and bottom
' panels from the form size, clears the exam detail arrays, and creates the scanning manager with
' its product key. The student-number type, print and view options are set from class info and
' settings. All steps run inside one Try block, so an exception skips the remaining setup and is
' only logged, leaving the form partly configured.
Imports ScanToolsPlusLink

Imports DSLib8.DataServices
Imports DSLib8.DataControlActions
Imports System.Windows.Forms
Imports System.IO
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Drawing
Imports ADODB
Imports IxroRen.EnumLib

Imports System.Reflection
Imports System.Drawing.Drawing2D
Imports Microsoft.VisualBasic.Strings


Partial Public Class ScanForm8
    Inherits System.Windows.Forms.Form

    Friend WithEvents HeaderLabel As System.Windows.Forms.Label
    Friend WithEvents TimeLabel As System.Windows.Forms.Label
    Friend WithEvents CountLabel As System.Windows.Forms.Label
    Friend WithEvents DateLabel As System.Windows.Forms.Label
    Friend WithEvents OptionsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents AutoCheck As System.Windows.Forms.CheckBox
    Friend WithEvents ReviewCheck As System.Windows.Forms.CheckBox
    Friend WithEvents PrintCheck As System.Windows.Forms.CheckBox
    Friend WithEvents TypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents TypeLabel As System.Windows.Forms.Label
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents ScanButton As System.Windows.Forms.Button
    Friend WithEvents SkipLabel As System.Windows.Forms.Label
    Friend WithEvents NoteLabel As System.Windows.Forms.Label
    Friend WithEvents DetailPanel As System.Windows.Forms.Panel
    Friend WithEvents ListGrid As System.Windows.Forms.DataGridView
    Friend WithEvents SideGrid As System.Windows.Forms.DataGridView
    Friend WithEvents ViewScanButton As System.Windows.Forms.Button
    Friend WithEvents PreviewBox As ZPBlib.ZoomPictureBox
    Friend WithEvents PageTextBox As System.Windows.Forms.TextBox
    Friend WithEvents BypassButton As System.Windows.Forms.Button
    Friend WithEvents EditCheck As System.Windows.Forms.CheckBox
    Friend WithEvents NotesGroup As System.Windows.Forms.GroupBox
    Friend WithEvents DetailsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents HintLabel As System.Windows.Forms.Label
    Friend WithEvents ScanGrid As System.Windows.Forms.DataGridView
    Friend WithEvents FooterLabel As System.Windows.Forms.Label
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn

#Region "GlobalVars"

    ''' <summary>
    ''' Returns the Scanner field, which is Nothing until the Load handler assigns a new
    ''' ScanningManagerClass. Any use of this property before Load has run gets Nothing.
    ''' </summary>
    Private ReadOnly Property ScanManager As ScanningManager
        Get
            Return Scanner
        End Get
    End Property


    ''' <summary>
    ''' Declared WithEvents, so assigning an object here attaches any handlers with a Handles clause
    ''' on Session, and replacing it detaches them from the old object.
    ''' </summary>
    Private WithEvents Session As OmrProcessor

#End Region


#Region "FORM"


    ''' <summary>
    ''' Runs once on MyBase.Load, before the form is first shown. Layout depends on the order below:
    ''' heights first, then widths, then the panels placed from those sizes.
    ''' </summary>
    Private Sub frmSScanPro_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            questionCount = MainModule.Questions.Pages 'Tot Cols for joinCols ws file
            ' RetryCount is used later as a column index for the last fixed ScanGrid columns. For
            ' example, 40 pages gives 47, so columns 45 to 47 become read-only.
            RetryCount = questionCount + 7 'Last Fixed Columns for predefined columns from tst_scan view
            SideGrid.Rows.Clear()
            ListGrid.Rows.Clear()
            PreviewBox.Image = Nothing
            PageTextBox.Text = ""

            ' ErrorCount, read from Settings.Retries, selects the font tier below. It is not used
            ' as a retry counter in this handler.
            ErrorCount = MainModule.Settings.Retries

            ' These lines only enlarge the form, to at least 1450 by 665, and never shrink it.
            If Width <= 1450 Then Width = 1450
            If Height <= 665 Then Height = 665

            ' There are three tiers: 101 to 139 gives fontSize 7.25, 140 to 154 gives 6.5, and 155
            ' or more gives 5. For example, 150 falls in the middle tier. Below 101, fontSize
            ' keeps whatever value it already had.
            If ErrorCount >= 101 And ErrorCount < 140 Then
                fontSize = 7.25
                ViewScanButton.Font = New Font("Calibri", 9, FontStyle.Bold)
            ElseIf ErrorCount >= 140 And ErrorCount < 155 Then
                fontSize = 6.5
                BypassButton.Font = New Font("Sans Serif", 6.5, FontStyle.Bold)
                EditCheck.Font = New Font("Sans Serif", 7.5, FontStyle.Bold)
                ViewScanButton.Font = New Font("Calibri", 8, FontStyle.Bold)
            ElseIf ErrorCount >= 155 Then
                DateLabel.Font = New Font("Calibri", 7.5, FontStyle.Bold)
                TimeLabel.Font = New Font("Calibri", 7.5, FontStyle.Bold)
                TypeLabel.Font = New Font("Calibri", 8, FontStyle.Bold)

                OptionsGroup.Font = New Font("Calibri", 11, FontStyle.Bold)
                ReviewCheck.Font = New Font("Calibri", 9, FontStyle.Bold)
                AutoCheck.Font = New Font("Calibri", 9, FontStyle.Bold)
                SkipLabel.Font = New Font("Calibri", 7, FontStyle.Bold)


                FooterLabel.Font = New Font("Calibri", 8, FontStyle.Bold)
                ViewScanButton.Font = New Font("Calibri", 7, FontStyle.Bold)
                BypassButton.Font = New Font("Sans Serif", 6, FontStyle.Bold)


                fontSize = 5
            End If

            ' Both the grid and the preview take the form height minus 222, so a 665 high form
            ' gives 443.
            ScanGrid.Height = Me.Height - 190 - 32
            PreviewBox.Height = Me.Height - 190 - 32

            ' Because PreviewBox.Height was just set to Height minus 222, this works out to 222
            ' minus 95, which is 127, at any form height.
            Dim bottomHeight As Integer = Me.Height - PreviewBox.Height - 30 - 50 - 15

            ScanGrid.RightToLeft = RightToLeft.No
            ControlBox = True
            MaximizeBox = True
            OptionsGroup.Visible = False

            ' The grid gets two thirds of the width left of SideGrid. With a form width of 1450
            ' and a SideGrid width of 250, that is 1200 times 2/3, or 800. The result is rounded
            ' when assigned to the Integer width.
            ScanGrid.Width = (Me.Width - SideGrid.Width) / 3 * 2

            PreviewBox.Location = New Point((Me.Width - SideGrid.Width) / 3 * 2, PreviewBox.Location.Y)
            ' The preview starts where the grid ends and takes the rest of the width: 1450 minus
            ' 800 minus 250 gives 400.
            PreviewBox.Width = Me.Width - ScanGrid.Width - SideGrid.Width

            BypassButton.Location = New Point(ScanGrid.Width + SideGrid.Width + 10, BypassButton.Location.Y)
            EditCheck.Location = New Point(ScanGrid.Width + SideGrid.Width + 10, EditCheck.Location.Y)

            PageTextBox.Location = New Point((Me.Width - SideGrid.Width) / 3 * 2 + 10 + 75, PreviewBox.Height + 40)
            PageTextBox.Width = PreviewBox.Width
            PageTextBox.Height = bottomHeight

            ' The notes panel is anchored 560 pixels back from the right edge of the grids. With
            ' the example widths, 800 plus 250 plus 65 minus 560 gives 555.
            NotesGroup.Location = New Point(10 + ScanGrid.Width + SideGrid.Width + 75 - 10 - 560, PreviewBox.Height + 40)
            NotesGroup.Height = bottomHeight

            DetailsGroup.Location = New Point(10, PreviewBox.Height + 40)
            DetailsGroup.Height = bottomHeight

            ' DetailsGroup fills the space up to the notes panel, leaving a 20 pixel gap, but
            ' never drops below 340. With the example widths, 555 gives a width of 535.
            If NotesGroup.Location.X > 340 Then
                DetailsGroup.Width = NotesGroup.Location.X - 20
            Else
                DetailsGroup.Width = 340
            End If

            HintLabel.Height = DetailsGroup.Height + 10
            HintLabel.Width = DetailsGroup.Width - 25

            If CBool(MainModule.Settings.UseScanEdit) Then
                EditCheck.Visible = True
            Else
                EditCheck.Visible = False
            End If

            Width = SideGrid.Width + ScanGrid.Width + 30

            Dim studentType As String = ""

            ' ReDim without Preserve clears any earlier values. The upper bound MaxQuestionsPerForm gives
            ' MaxQuestionsPerForm + 1 slots, and Teachers gets 3.
            ReDim MainModule.ExamDetails.Subjects(MainModule.Settings.MaxQuestionsPerForm)
            ReDim MainModule.ExamDetails.Teachers(2)


            MainModule.IsFirstRun = False

            ' The manager must exist before the next line, because ScanManager just returns
            ' Scanner.
            Scanner = New ScanningManagerClass()
            ScanManager.License = MainModule.Settings.ProductKey

            StatusLabel.Text = MainModule.ClassInfo.ClassSuffix
            ' The suffix is split on "_". Its first piece is then split again on "-" and on
            ' spaces. For example, "A-B C_D" gives PageNames ("A-B C", "D"), PageMessages ("A", "B
            ' C") and PageCodes ("A-B", "C").
            PageNames = Split(StatusLabel.Text.Trim, "_", -1, CompareMethod.Text)
            PageMessages = Split(PageNames(0), "-", -1, CompareMethod.Text)
            PageCodes = Split(PageNames(0), " ", -1, CompareMethod.Text)

            ' With "-", the combo is disabled and ExamDetails.BatchText is not set here.
            If MainModule.ClassInfo.Batch = "-" Then
                TypeCombo.Enabled = False

            Else
                ' Index 0 is the default and is only changed below for a recognised type.
                TypeCombo.SelectedIndex = 0
                If MainModule.ClassInfo.Seq > 0 Then
                    ' Reads the student-number type from the first item of the main form list, at
                    ' the column that setColIdxOffSet returns. If that list has no items, Items(0)
                    ' throws and the rest of Load is skipped.
                    Dim idx_sn As Integer = MainModule.ScanControl.setColIdxOffSet(130) 'studno
                    studentType = My.Forms.MainForm.lvwMAIN.Items(0).SubItems(idx_sn).Text.Trim
                Else
                    studentType = MainModule.Settings.DefaultStudNoType
                End If

                If studentType = "R" Then
                    TypeCombo.SelectedIndex = 0
                ElseIf studentType = "I" Then
                    TypeCombo.SelectedIndex = 1
                ElseIf studentType = "N" Then
                    TypeCombo.SelectedIndex = 2
                End If
                MainModule.ExamDetails.BatchText = Strings.Left(TypeCombo.Text, 1)
            End If

            ' Printing is disabled by default. Only class type "V" changes this: an empty batch
            ' enables it, while a "-" batch keeps it disabled but checked.
            SkipLabel.ForeColor = Color.DarkGray
            PrintCheck.Enabled = False

            If MainModule.ClassInfo.ClassType = "V" Then
                If MainModule.ClassInfo.Batch = "" Then
                    SkipLabel.ForeColor = Color.DimGray
                    PrintCheck.Enabled = True
                ElseIf MainModule.ClassInfo.Batch = "-" Then
                    SkipLabel.ForeColor = Color.DarkGray
                    PrintCheck.Enabled = False
                    PrintCheck.Checked = True
                End If
            End If

            LoadLVHeader()
            LoadCBMap()

            ScanCount = 0

            ' The view button is shown and enabled only for the two document scanner models. Other
            ' models hide and disable it.
            If MainModule.Settings.ScannerModel.Trim = "Document - Scan" Or MainModule.Settings.ScannerModel.Trim = "Document - Import" Then
                ViewScanButton.Visible = True
                ViewScanButton.Enabled = True
                If MainModule.EnablePdf = "True" Then
                    ViewScanButton.Text = "View Scan"
                Else
                    ViewScanButton.Text = "View Scan"
                End If
            Else
                ViewScanButton.Visible = False
                ViewScanButton.Enabled = False
                ViewScanButton.Text = "View Scan"
            End If


            ReviewCheck.Checked = MainModule.Settings.AutoReview


            ' Columns 0, 2 and 3 and the three columns ending at RetryCount are locked. The grid
            ' must already have at least RetryCount plus 1 columns, or Columns() throws.
            ScanGrid.Columns(0).ReadOnly = True
            ScanGrid.Columns(2).ReadOnly = True
            ScanGrid.Columns(3).ReadOnly = True
            ScanGrid.Columns(RetryCount).ReadOnly = True
            ScanGrid.Columns(RetryCount - 1).ReadOnly = True
            ScanGrid.Columns(RetryCount - 2).ReadOnly = True

            ' Scanner models whose name starts with "PS" get a 4 second timeout, and every other
            ' model gets 5.
            If Mid(MainModule.Settings.ScannerModel, 1, 2) = "PS" Then
                TimeoutSeconds = 4
            Else
                TimeoutSeconds = 5
            End If

            ' IsLoaded is set only when the ini value is exactly "1". Any other value, including
            ' an empty one, clears it.
            If MainModule.ReadIni("SCANNER", "TransportPrinter") = "1" Then
                IsLoaded = True
            Else
                IsLoaded = False
            End If

            ' DoubleBuffered is a protected member of Control, so reflection is the only way to
            ' set it on an existing grid. It reduces flicker when many cells repaint.
            Dim doubleBufferedProp As System.Reflection.PropertyInfo = ScanGrid.GetType().GetProperty("DoubleBuffered", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            doubleBufferedProp.SetValue(ScanGrid, True, Nothing)
            ' Applies the fontSize chosen by the tier above as a monospaced font, so grid columns
            ' line up.
            ScanGrid.RowsDefaultCellStyle.Font = New Font("Courier New", fontSize)
            ScanGrid.Font = New Font("Courier New", fontSize)
            ScanGrid.DefaultCellStyle.Font = New Font("Courier New", fontSize)

            ' studentType stays empty here when the batch is "-", because the combo branch did not
            ' run.
            Call MainModule.LogMessage("Enh FS~:-" + MainModule.ClassInfo.ClassType + "_" + MainModule.ClassInfo.ClassCode + "_L" + MainModule.ClassInfo.LevelCode + "_" + MainModule.ClassInfo.ClassSuffix + "  studnoType> " & studentType)
        Catch ex As Exception
            ' Logs a fixed marker first, then the exception details. The form still opens after
            ' this.
            Call MainModule.LogMessage("-@- frmSScanPro: Load: ExERROR")
            Call MainModule.LogMessage("", ex, True)
        End Try

    End Sub

#End Region


End Class
