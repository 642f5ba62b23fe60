' Declares the fields of a Windows Forms scanning window: its labels, grids, buttons, option boxes
' and zoomable preview, plus the state a scan uses, such as a hardware config, a mapper, a result
' store and an event-raising scanning manager. The constructor builds the controls through
' InitializeComponent, and Dispose releases the component container before the base form.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScanForm8
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private Components As System.ComponentModel.IContainer

    ''' <summary>
    ''' All control fields are Private, so only this form's own code can reach the controls.
    ''' </summary>
    Private TitleLabel As System.Windows.Forms.Label
    Private ModeLabel As System.Windows.Forms.Label
    Private ProgressLabel As System.Windows.Forms.Label
    Private SerialLabel As System.Windows.Forms.Label
    Private OptionsGroup2 As System.Windows.Forms.GroupBox
    Private AutoSaveCheck As System.Windows.Forms.CheckBox
    Private VerifyCheck As System.Windows.Forms.CheckBox
    Private BeepCheck As System.Windows.Forms.CheckBox
    Private PortCombo As System.Windows.Forms.ComboBox
    Private PortLabel As System.Windows.Forms.Label
    Private BaudLabel As System.Windows.Forms.Label
    Private StartButton As System.Windows.Forms.Button
    Private StopButton As System.Windows.Forms.Button
    Private HintToolTip As System.Windows.Forms.ToolTip
    Private ClearButton As System.Windows.Forms.Button
    Private BrowseButton As System.Windows.Forms.Button
    Private CountLabel2 As System.Windows.Forms.Label
    Private TimeLabel2 As System.Windows.Forms.Label
    Private ContentPanel As System.Windows.Forms.Panel
    Private PagesGrid As System.Windows.Forms.DataGridView
    Private ErrorsGrid As System.Windows.Forms.DataGridView
    Private SaveButton2 As System.Windows.Forms.Button
    Private PreviewBox2 As ZPBlib.ZoomPictureBox
    Private PathTextBox As System.Windows.Forms.TextBox
    Private PathBrowseButton As System.Windows.Forms.Button
    Private ShowPreviewCheck As System.Windows.Forms.CheckBox
    Private DetailsGroup2 As System.Windows.Forms.GroupBox
    Private LogGroup As System.Windows.Forms.GroupBox
    Private LogLabel As System.Windows.Forms.Label
    Private LogGrid As System.Windows.Forms.DataGridView
    Private FooterLabel2 As System.Windows.Forms.Label
    Private PageColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Private CodeColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Private MessageColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Private TimeColumn As System.Windows.Forms.DataGridViewTextBoxColumn

    Private Const EnabledFlag As Boolean = True
    Private Const DisabledFlag As Boolean = False

    ''' <summary>
    ''' Hardware is the only Public field, so it is the one value code outside the form can read or
    ''' replace.
    ''' </summary>
    Public Hardware As ScanToolsPlusLink.HardwareConfig
    ''' <summary>
    ''' Field initializers run before the constructor body, so the mapper and result store already
    ''' exist when InitializeComponent runs.
    ''' </summary>
    Private Session2 As ScannerConfigMapper = New ScannerConfigMapper()
    Private ResultStore As OmrFormProcessor = New OmrFormProcessor()
    ''' <summary>
    ''' WithEvents lets Handles clauses bind to this manager; it starts as Nothing, and assigning a
    ''' new manager moves those handlers to it.
    ''' </summary>
    Private WithEvents Scanner As ScanToolsPlusLink.ScanningManager
    ''' <summary>
    ''' These three arrays stay Nothing until assigned, so code must check them before indexing.
    ''' </summary>
    Private PageNames() As String
    Private PageCodes() As String
    Private PageMessages() As String
    ''' <summary>
    ''' Short limits both indexes to the range -32768 to 32767.
    ''' </summary>
    Private StartIndex As Short
    Private EndIndex As Short
    Private LastPath As String
    Private LastStatus As String
    Private Options As OmrProcessor
    Private ScanCount As Integer
    Private IsScanning As Boolean = False
    Private ErrorCount As Integer
    Private IsPaused As Boolean = False
    Private RetryCount As Integer
    Private TimeoutSeconds As Integer
    Private StatusText As String
    Private HighlightColor As System.Drawing.Color
    Private SelectedIndex As Integer
    Private PageSize As Integer
    Private Filter As String
    Private questionCount As Integer
    Private currentRow As System.Windows.Forms.DataGridViewRow
    Private IsLoaded As Boolean
    ''' <summary>
    ''' The 8 is held as a boxed Object, so any use of it is late-bound.
    ''' </summary>
    Private fontSize As Object = 8

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposing is True only on an explicit Dispose, and Components stays Nothing if no
        ' component was added.
        If disposing AndAlso Components IsNot Nothing Then
            Components.Dispose()
        End If
        ' The base call runs even when Components is Nothing, so the form's own resources are
        ' still released.
        MyBase.Dispose(disposing)
    End Sub

End Class
