' Shows the scanned page images of the current record one page at a time. Each page is a key in
' MainModule.ClassInfo.ExtraKeys, resolved to a file in MainModule.Settings.ImageFolder. On load
' the form records its starting size, counts the pages into PgMax and shows page 1. The buttons
' then move the 1-based index sPgIdx within 1..PgMax, and every view change goes back through
' LoadFormPage. LoadFormPage handles all image loading, the Form ID text, the title timestamp and
' the enabling of the Actual and Full View buttons.
Imports System.IO

Public Class PageViewerForm

    ''' <summary>
    ''' Number of contiguous non-blank keys from the start, which is the upper limit for navigation;
    ''' it is 0 when the first key is blank.
    ''' </summary>
    Private PgMax As Int16
    ''' <summary>
    ''' Current page, 1-based, so page n reads ExtraKeys(n - 1).
    ''' </summary>
    Private sPgIdx As Int16 = 1
    ''' <summary>
    ''' Starting size captured at load, so the Actual button can restore it after the form has been
    ''' maximised.
    ''' </summary>
    Private OriginalWidth As Int32
    Private OriginalHeight As Int32

    Private Sub frmPageViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Page Viewer - S/No. : " & MainModule.ClassInfo.Year
        OriginalWidth = Me.Width
        OriginalHeight = Me.Height
        ' PgMax must be set before any Down or Bottom click, since both clamp to it.
        PgMax = GetMaxFormPage()
        LoadFormPage(sPgIdx)
    End Sub

    Private Sub frmPageViewer_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Keeps the width at 600 pixels or more; the height is not limited.
        If Me.Width < 600 Then Me.Width = 600
    End Sub

    Private Sub frmPageViewer_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub btnUP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpButton.Click
        sPgIdx -= 1
        If sPgIdx < 1 Then
            sPgIdx = 1
        End If
        ImageViewer.BackgroundImage = Nothing
        LoadFormPage(sPgIdx)
    End Sub

    Private Sub btnDOWN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DownButton.Click
        sPgIdx += 1
        ' When PgMax is 0 this clamp sets sPgIdx to 0, and LoadFormPage(0) then loads nothing
        ' because it requires Index > 0, so the viewer stays empty.
        If sPgIdx > PgMax Then
            sPgIdx = PgMax
        End If
        ImageViewer.BackgroundImage = Nothing
        LoadFormPage(sPgIdx)
    End Sub

    Private Sub btnTOP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TopButton.Click
        ImageViewer.BackgroundImage = Nothing
        LoadFormPage(1)
        sPgIdx = 1
    End Sub

    Private Sub btnBOTTOM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BottomButton.Click
        ImageViewer.BackgroundImage = Nothing
        LoadFormPage(PgMax)
        sPgIdx = PgMax
    End Sub

    Private Sub btnACTUAL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActualButton.Click
        Me.WindowState = FormWindowState.Normal
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Width = OriginalWidth
        Me.Height = OriginalHeight
        ' The viewer fills the form less fixed margins of 25 pixels of width and 95 of height;
        ' Full View uses the same margins.
        ImageViewer.Width = Me.Width - 25
        ImageViewer.Height = Me.Height - 95
        LoadFormPage(sPgIdx)
    End Sub

    Private Sub btnFULLVIEW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FullViewButton.Click
        Me.WindowState = FormWindowState.Maximized
        ' After maximising, Me.Width is the maximised width, so the Close button sits 30 pixels in
        ' from the right edge.
        CloseButton.Left = Me.Width - (CloseButton.Width + 30)
        ImageViewer.Width = Me.Width - 25
        ImageViewer.Height = Me.Height - 95
        LoadFormPage(sPgIdx)
    End Sub

    Private Sub btnCLOSE_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    Private Sub DisabledImageNavigator()
        TopButton.Enabled = False
        BottomButton.Enabled = False
    End Sub

    Private Sub LoadFormPage(ByVal Index As Integer)
        ImageViewer.Image = Nothing
        Dim ext As String = ""
        ' Only scanner models other than the two document modes get a default extension here; for
        ' those two it stays empty. Any non-blank key recomputes ext below, so this value mainly
        ' reaches the Catch messages.
        If MainModule.Settings.ScannerModel.Trim <> "Document - Scan" And MainModule.Settings.ScannerModel.Trim <> "Document - Import" Then
            If MainModule.Settings.DefaultImage.Trim = "" Then
                ext = ".jpg"
            Else
                ext = "." & MainModule.Settings.DefaultImage.Trim
            End If
        End If
        Try
            ' An index outside 1..ExtraKeys.Length, or a blank key, loads nothing and leaves the
            ' labels and buttons as they were.
            If Index > 0 And MainModule.ClassInfo.ExtraKeys.Length >= Index Then
                With MainModule.ClassInfo
                    ' An unset (Nothing) element throws here on ToString and ends in the Catch,
                    ' which reports it without a file name.
                    If .ExtraKeys(Index - 1).ToString.Trim <> "" Then
                        ' A dot after the first character means the key already carries its
                        ' extension. For example, "A123.png" gives ext "" and the file ImageFolder
                        ' & "A123.png", while "A123" with DefaultImage "tif" gives "A123.tif", or
                        ' "A123.jpg" when DefaultImage is blank. A leading dot (IndexOf 0) still
                        ' gets the default extension appended.
                        If .ExtraKeys(Index - 1).IndexOf(".") > 0 Then
                            ext = ""
                        Else
                            ext = If(MainModule.Settings.DefaultImage.Trim = "", ".jpg", "." & MainModule.Settings.DefaultImage.Trim)
                        End If

                        ' ImageFolder is joined by plain concatenation, so it must end with a path
                        ' separator.
                        If File.Exists(MainModule.Settings.ImageFolder & .ExtraKeys(Index - 1) & ext) = True Then
                            MessageLabel.Visible = False
                            ActualButton.Enabled = True
                            FullViewButton.Enabled = True

                            ' Form ID shows the key up to its first dot, so "A123.png" shows
                            ' "A123".
                            If .ExtraKeys(Index - 1).IndexOf(".") > 0 Then
                                FormIdTextBox.Text = .ExtraKeys(Index - 1).Substring(0, .ExtraKeys(Index - 1).IndexOf("."))
                            Else
                                FormIdTextBox.Text = .ExtraKeys(Index - 1)
                            End If
                            Dim imageStream As New FileStream(MainModule.Settings.ImageFolder & .ExtraKeys(Index - 1) & ext, FileMode.Open, FileAccess.Read)
                            If imageStream.Length > 0 Then
                                ' Copying into a new Bitmap frees the picture from the stream,
                                ' which Image.FromStream otherwise needs kept open; this lets the
                                ' stream be closed below while the image stays displayed.
                                ImageViewer.Image = New Bitmap(Image.FromStream(imageStream))
                                ImageViewer.MouseWheelDivisor = 300
                                Dim imageInfo As New System.IO.FileInfo(MainModule.Settings.ImageFolder & .ExtraKeys(Index - 1) & ext)
                                ' The title gains the file's last write time, day first.
                                Me.Text = "Page Viewer - S/No. : " & MainModule.ClassInfo.Year & "   ( Image Timestamp : " & Format(imageInfo.LastWriteTime, "dd/MM/yyyy HH:mm:ss") & " )"
                                imageInfo = Nothing
                            Else
                                ' A zero-length file leaves the viewer empty, but the Actual and
                                ' Full View buttons stay enabled from above.
                                MessageBox.Show("Image file corrupted with file size is zero.")
                                LogMessage("MB:-FPV:LoadFormPage:Image file corrupted with file size is zero.")
                            End If
                            imageStream.Close()
                            imageStream.Dispose()
                            imageStream = Nothing
                        Else
                            ' For a missing file the label names the key plus extension, and the
                            ' Actual and Full View buttons stay disabled until a page loads.
                            MessageLabel.Text = "Image File ( " & .ExtraKeys(Index - 1) & ext & " ) Not Found !!!"
                            MessageLabel.Visible = True
                            ActualButton.Enabled = False
                            FullViewButton.Enabled = False
                        End If
                    End If
                End With
            End If
        Catch ex As Exception
            WriteSupportLog("Load form image.." & ex.StackTrace.ToString)
            LogMessage("FPV:LoadFormPage:", ex, True)
            ' Separates an unset key, whose message leaves out the file name, from other failures,
            ' whose message includes the full path.
            If MainModule.ClassInfo.ExtraKeys(Index - 1) Is Nothing Then
                MessageBox.Show(Index.ToString & ".." & MainModule.Settings.ImageFolder & ".." & ex.Message)
                LogMessage(Index.ToString & ".." & MainModule.Settings.ImageFolder & ".." & ex.Message)
            Else
                MessageBox.Show(Index.ToString & ".." & MainModule.Settings.ImageFolder & MainModule.ClassInfo.ExtraKeys(Index - 1) & ext & ".." & ex.Message)
                LogMessage(Index.ToString & ".." & MainModule.Settings.ImageFolder & MainModule.ClassInfo.ExtraKeys(Index - 1) & ext & ".." & ex.Message)
            End If
        End Try
    End Sub

    Private Function GetMaxFormPage() As Int16
        Dim cnt As Int16 = 0
        ' Counts the pages: non-blank keys from element 0 (page 1) up to the first blank or unset one.
        ' An empty array gives 0.
        For i As Int16 = 0 To CShort(MainModule.ClassInfo.ExtraKeys.GetUpperBound(0))
            If Trim(MainModule.ClassInfo.ExtraKeys(i)) = "" Then Exit For
            cnt += 1
        Next
        ' Keys after the first blank are not counted, so Down and Bottom never reach them.
        Return cnt
    End Function
End Class
