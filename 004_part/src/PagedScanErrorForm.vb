''' <summary>
''' Shows a paged error dialog: a text box with the form number and subtitle from ExamDetails, over
''' a panel whose background is a JPEG named by the current ExamDetails.Teachers entry. The page
''' count is fixed once, when the form is built, as the run of non-blank entries from index 1. Shown
''' opens page 1 when any exist, and Next and Previous move the page index within its range and
''' redraw it.
''' </summary>
Public Class PagedScanErrorForm
    Dim nFormPageNo As Short = 0
    ''' <summary>
    ''' This initializer runs when the form is constructed, so ExamDetails must already be filled by
    ''' then; later changes to Teachers do not alter the count.
    ''' </summary>
    Dim nMaxFormPage As Short = GetMaxFormPage()

    Private Sub frmError_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        OkButton.Focus()
        Me.Refresh()
    End Sub

    Private Sub frmError_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' With no pages the index stays 0, and ShowFormPage only sets the text.
        If (nMaxFormPage > 0) Then nFormPageNo = 1

        ShowFormPage(nFormPageNo)
    End Sub

    Private Sub frmError_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        Me.Close()
    End Sub

    Private Sub btnNEXT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        nFormPageNo += 1
        ' Clamps at the last page; when there are no pages this gives 0, which ShowFormPage never
        ' uses as an index.
        If nFormPageNo > nMaxFormPage Then nFormPageNo = nMaxFormPage

        ShowFormPage(nFormPageNo)
    End Sub

    Private Sub btnPREVIOUS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviousButton.Click
        nFormPageNo -= 1
        If nFormPageNo < 1 Then nFormPageNo = 1

        ShowFormPage(nFormPageNo)
    End Sub

    Private Sub ShowFormPage(ByVal pPageNo As Short)
        MessageBox.Top = PagePanel.Top
        MessageBox.Height = 521
        PagePanel.BackgroundImage = Nothing

        With ExamDetails
            ' Val then Format pads a numeric Status to seven digits, for example "42" becomes
            ' "0000042".
            MessageBox.Text = "Form No.: " & Format(Val(.Status), "0000000") & vbCrLf & .Subtitle

            If nMaxFormPage > 0 Then
                If .Teachers(pPageNo).Trim <> "" Then
                    If System.IO.File.Exists(Settings.ImagePath & .Teachers(pPageNo) & ".jpg") Then

                        Dim fStream As New System.IO.FileStream(Settings.ImagePath & .Teachers(pPageNo) & ".jpg", IO.FileMode.Open, IO.FileAccess.Read)
                        Using streamImage As Image = Image.FromStream(fStream)
                            ' Copies into a new Bitmap because an image from Image.FromStream
                            ' needs its stream left open, and the stream is closed just below.
                            PagePanel.BackgroundImage = New Bitmap(streamImage)
                        End Using
                        fStream.Close()
                    End If
                End If
            End If
        End With
    End Sub

    Private Function GetMaxFormPage() As Short
        GetMaxFormPage = 0

        With ExamDetails
            ' Stops at the first blank entry, so entries "A", "B", "", "C" give 2 pages.
            For nIndex As Short = 1 To CShort(UBound(.Teachers, 1))
                If .Teachers(nIndex).Trim = "" Then Exit For
                GetMaxFormPage += 1
            Next
        End With

    End Function

End Class
