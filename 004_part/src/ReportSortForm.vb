' Dialog for choosing a report sort order: after the form closes, SortIndex and Cancelled tell the
' caller which order was picked and whether generation was abandoned.
Option Explicit On
Imports System.Windows.Forms

Public Class ReportSortForm

#Region "Variables"
    Private sortItem As Integer
    ''' <summary>
    ''' Starts False, so closing the window without either button leaves Cancelled False.
    ''' </summary>
    Private cancelGen As Boolean
#End Region

#Region "Properties"
    Public ReadOnly Property SortIndex() As Integer
        Get
            Return sortItem
        End Get
    End Property

    Public ReadOnly Property Cancelled() As Boolean
        Get
            Return cancelGen
        End Get
    End Property

#End Region

#Region "Functions And Subs"

    Private Sub frmRptMenu_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        MyBase.Dispose()
    End Sub

    Private Sub btnCLOSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        cancelGen = True
        Me.Close()
    End Sub

    Private Sub btnGENERATE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GenerateButton.Click
        MessageLabel.Text = ""
        ' SortByMatric gives 0; any other choice gives 1.
        If SortByMatric.Checked Then sortItem = 0 Else sortItem = 1
        ' Cleared here in case an earlier close set it.
        cancelGen = False
        Me.Close()
    End Sub

    Private Sub frmRptMenu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MessageLabel.Text = ""
    End Sub

#End Region

End Class
