' Shows a rejected-form message beside the scanned page images named in ExamDetails.Teachers, one
' page at a time. The page count is worked out once when the form is built; Shown then picks page
' 1 when pages exist and turns paging on. Next and Previous keep the page number between 1 and
' that count and hand it to ShowFormPage. ShowFormPage sizes the message box by scanner model,
' frees the old image and loads the new one from Settings.ImagePath.
Imports System.IO

Public Class ScanErrorForm
    Dim mvrgFormPAGENO As Short = 0
    ''' <summary>
    ''' Set when the form is built, before Shown runs, so ExamDetails must already be filled in by
    ''' then.
    ''' </summary>
    Dim mvrtMAXFORMPAGE As Short = GetMaxFormPage()
    Dim mvrgOriginalScrnHeight As Integer
    Dim mvrgOriginalScrnWidth As Integer

    Private Sub frmError_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Me.OkButton.Focus()
        Me.Refresh()
    End Sub

    Private Sub frmError_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' With no pages the page number stays 0, the label reads "Page 0 of 0" and ShowFormPage
        ' loads no image.
        If mvrtMAXFORMPAGE > 0 Then
            Me.mvrgFormPAGENO = 1
            Me.NextButton.Enabled = True
            Me.PreviousButton.Enabled = True
            Me.PageTextLabel.ForeColor = Color.Black
        Else
            Me.NextButton.Enabled = False
            Me.PreviousButton.Enabled = False
            Me.PageTextLabel.ForeColor = Color.Gray
        End If
        ShowFormPage(Me.mvrgFormPAGENO)
        InitPicViewerZoom()
    End Sub

    Private Sub frmError_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        Me.Close()
    End Sub

    Private Sub btnNEXT_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NextButton.Click
        ' Held at the last page: with 3 pages, Next on page 3 gives 4, which is set back to 3.
        mvrgFormPAGENO += 1
        If mvrgFormPAGENO > mvrtMAXFORMPAGE Then
            mvrgFormPAGENO = mvrtMAXFORMPAGE
        End If
        ShowFormPage(mvrgFormPAGENO)
    End Sub

    Private Sub btnPREVIOUS_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PreviousButton.Click
        ' Held at 1, so Previous on the first page shows that page again.
        mvrgFormPAGENO -= 1
        If mvrgFormPAGENO < 1 Then
            mvrgFormPAGENO = 1
        End If
        ShowFormPage(mvrgFormPAGENO)
    End Sub
    Private Sub ShowFormPage(pPAGENO As Short)
        Dim wrkEXT As String = ""
        Dim wrkFNAME As String
        Dim wrkJPGimage As FileStream
        ' The two Document models get no added extension; other models use DefaultImage, or ".jpg"
        ' when it is blank.
        If Settings.ScannerModel.Trim <> "Document - Scan" And Settings.ScannerModel.Trim <> "Document - Import" Then
            If Settings.DefaultImage.Trim = "" Then
                wrkEXT = ".jpg"
            Else
                wrkEXT = "." & Settings.DefaultImage.Trim
            End If
        End If

        With Me.MessageBox ' size the textbox 
            If Settings.ScannerModel = "iNSIGHT 20" Or Settings.ScannerModel = "iNSIGHT 4ES" Or Settings.ScannerModel.Trim = "Document - Import" Or Settings.ScannerModel.Trim = "Document - Scan" Then
                .Top = Me.PagePanel.Bottom + 2
                .Height = Me.Height - Me.PagePanel.Height - 45
            Else
                .Top = Me.PagePanel.Top
                .Height = Me.HeaderPanel.Bottom - 39
            End If
        End With

        ' The viewer is cleared before the old image is disposed, so it never shows a disposed
        ' image.
        Dim wrkOldImage As System.Drawing.Image = Me.ZoomViewer.Image
        Me.ZoomViewer.Image = Nothing
        If wrkOldImage IsNot Nothing Then
            wrkOldImage.Dispose()
        End If
        Me.PageTextLabel.Text = "Page " & CStr(pPAGENO) & " of " & CStr(mvrtMAXFORMPAGE)
        With ExamDetails
            Me.MessageBox.Text = .Subtitle & vbCrLf & vbCrLf & "*** Form Rejected ****"
            If mvrtMAXFORMPAGE > 0 Then ' We at least have one form Page
                ' A blank name leaves the message showing and the viewer empty.
                If .Teachers(pPAGENO).Trim = "" Then
                    Return
                End If
                ' A dot after the first character means the name has its own extension: "p1.tif"
                ' is used as it is, "p1" becomes "p1.jpg".
                If .Teachers(pPAGENO).IndexOf(".") > 0 Then
                    wrkEXT = ""
                End If
                wrkFNAME = Settings.ImagePath & .Teachers(pPAGENO) & wrkEXT
                If File.Exists(wrkFNAME) Then
                    wrkJPGimage = New FileStream(wrkFNAME, FileMode.Open, FileAccess.Read)
                    Try
                        Using wrkPageImage As System.Drawing.Image = System.Drawing.Image.FromStream(wrkJPGimage)
                            ' Copying into a new Bitmap lets the stream be closed; an image made
                            ' by FromStream needs its stream open for as long as the image lives.
                            Me.ZoomViewer.Image = New System.Drawing.Bitmap(wrkPageImage)
                        End Using
                    Finally
                        wrkJPGimage.Close()
                    End Try
                End If
            End If
        End With
    End Sub

    Private Function GetMaxFormPage() As Short
        ' Counting starts at index 1 and stops at the first blank name, so {_, "a", "b", "", "c"}
        ' gives 2.
        Dim wrkLOOPMAX As Short = ExamDetails.Teachers.GetUpperBound(0)
        Dim Ii As Short
        GetMaxFormPage = 0
        For Ii = 1 To wrkLOOPMAX
            If ExamDetails.Teachers(Ii).Trim = "" Then
                Exit For
            End If

            GetMaxFormPage += 1
        Next
    End Function

    Private Sub InitPicViewerZoom()
        Me.mvrgOriginalScrnHeight = Me.Height
        Me.mvrgOriginalScrnWidth = Me.Width
    End Sub
End Class
