' Holds the main window's controls, layout limits, command codes, copy state and two native DPI
' lookups, and frees its component container on disposal. MonitorFromPoint yields a monitor handle
' that GetDpiForMonitor then turns into horizontal and vertical DPI, so the two calls must run in
' that order. The copy fields are form-level, so their values persist across events for as long as
' the form lives. Dispose releases the component container before handing off to the base form.
Imports System
Imports System.Data.SqlClient
Imports System.Threading
Imports System.ComponentModel
Imports System.Math
Imports System.Drawing.Printing
Imports System.Drawing

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' May stay Nothing; Dispose checks for Nothing before disposing it, so a form that never
    ''' created the container still closes without error.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer 'Required by the Windows Form Designer
    Private _mainStatusBar As System.Windows.Forms.StatusBar
    Private _statusPanelOne As System.Windows.Forms.StatusBarPanel
    Private _statusPanelTwo As System.Windows.Forms.StatusBarPanel
    Private statusPanelThree As System.Windows.Forms.StatusBarPanel
    Private toolBar As System.Windows.Forms.ToolBar
    Private toolBarImages As ImageList
    Private statusPanelFour As System.Windows.Forms.StatusBarPanel
    Private statusPanelFive As System.Windows.Forms.StatusBarPanel
    Private buttonOne As System.Windows.Forms.Button
    Private buttonTwo As System.Windows.Forms.Button
    Private _buttonThree As System.Windows.Forms.Button
    Private contextMenuOne As System.Windows.Forms.ContextMenu
    Private refreshTimer As System.Windows.Forms.Timer
    Private buttonFour As System.Windows.Forms.Button
    Private labelOne As System.Windows.Forms.Label
    Private labelTwo As System.Windows.Forms.Label
    Private toolTip As System.Windows.Forms.ToolTip
    Private listViewOne As System.Windows.Forms.ListView
    Private treeView As System.Windows.Forms.TreeView
    Private treeImages As System.Windows.Forms.ImageList
    Private panelOne As System.Windows.Forms.Panel
    Private buttonFive As System.Windows.Forms.Button
    Private buttonSix As System.Windows.Forms.Button
    Private buttonSeven As System.Windows.Forms.Button
    Private buttonEight As System.Windows.Forms.Button
    Private buttonNine As System.Windows.Forms.Button
    Private buttonTen As System.Windows.Forms.Button
    Private labelThree As System.Windows.Forms.Label
    Private listViewTwo As System.Windows.Forms.ListView
    Private panelTwo As System.Windows.Forms.Panel
    Private buttonEleven As System.Windows.Forms.Button
    Private panelThree As System.Windows.Forms.Panel
    Private _radioOne As System.Windows.Forms.RadioButton
    Private _radioTwo As System.Windows.Forms.RadioButton
    Private labelFour As System.Windows.Forms.Label
    Private buttonTwelve As System.Windows.Forms.Button
    Private panelFour As System.Windows.Forms.Panel
    Private buttonThirteen As System.Windows.Forms.Button
    Private panelFive As System.Windows.Forms.Panel
    Private buttonFourteen As System.Windows.Forms.Button
    Private buttonFifteen As System.Windows.Forms.Button
    Private labelFive As System.Windows.Forms.Label
    Private comboOne As System.Windows.Forms.ComboBox
    Private buttonSixteen As System.Windows.Forms.Button
    Private buttonSeventeen As System.Windows.Forms.Button
    Private panelSix As System.Windows.Forms.Panel
    Private labelSix As System.Windows.Forms.Label
    Private radioThree As System.Windows.Forms.RadioButton
    Private radioFour As System.Windows.Forms.RadioButton
    Private buttonEighteen As System.Windows.Forms.Button
    Private labelSeven As System.Windows.Forms.Label
    Private panelSeven As System.Windows.Forms.Panel
    Private comboThree As System.Windows.Forms.ComboBox
    Private buttonNineteen As System.Windows.Forms.Button
    Private buttonTwenty As System.Windows.Forms.Button
    Private contextMenuTwo As System.Windows.Forms.ContextMenu
    Private menuItemTwo As System.Windows.Forms.MenuItem
    Private menuItemEight As System.Windows.Forms.MenuItem
    Private buttonTwentyOne As System.Windows.Forms.Button
    Private pictureTwo As System.Windows.Forms.PictureBox
    Private labelTen As System.Windows.Forms.Label
    Private buttonTwentyTwo As System.Windows.Forms.Button
    Private buttonTwentyThree As System.Windows.Forms.Button
    Private buttonTwentyFour As System.Windows.Forms.Button
    Private contextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Private toolStripItemThree As System.Windows.Forms.ToolStripMenuItem
    Private _toolStripItemFour As System.Windows.Forms.ToolStripMenuItem
    Private labelEleven As Label
    Private checkOne As CheckBox
    Private checkTwo As CheckBox
    Private _pictureFour As PictureBox
    Private radioNine As RadioButton
    Private _radioTen As RadioButton
    Private _panelEleven As Panel
    Private _pictureFive As PictureBox
    Private _labelThirteen As Label
    Private _labelFifteen As Label
    Private _panelTwelve As Panel
    Private _buttonTwentyFive As Button
    Private _contextMenuStripTwo As ContextMenuStrip

#Region "   Class Variable Declarations "

    ''' <summary>
    ''' These are Single, so multiplying them by a fractional scale factor keeps the fraction until
    ''' the result is converted to an integer size.
    ''' </summary>
    Private Const LayoutSpacing As Single = 35
    Private Const MinFormWidth As Single = 1230
    Private Const MinFormHeight As Single = 200
    ''' <summary>
    ''' Copy state starts as 0, False and Nothing on each new form and lasts until it is overwritten
    ''' or the form is disposed.
    ''' </summary>
    Private copiedLength As Integer
    Private hasCopyData As Boolean
    Private copiedRecordKey As String
    Private copyProjectNo As String
    Private copyFormNo As String
    Private copyKey As String

    ''' <summary>
    ''' These helper objects start as Nothing, so any member access before assignment raises
    ''' NullReferenceException.
    ''' </summary>
    Private columnSorter As ListViewColumnSorter
    Private treeController As ClassTreeController
    Private currentSession As SessionController

    Private Const ScrollMargin As Integer = 10
    ''' <summary>
    ''' Several codes share values: ExitButtonImageIndex and CodeEleven are both 11, CodeTwelve and
    ''' viewItemAnalysisReportCode are both 12, and CodeSeventeen and exportRawDataCode are both 17,
    ''' so a test against one name of a pair also matches the other.
    ''' </summary>
    Private Const ExitButtonImageIndex As Integer = 11
    Private Const CodeTwelve As Integer = 12


    Private Const exportIndividualReportCode As Integer = 14
    Private Const ListRightInset As Integer = 15
    Private Const CodeSixteen As Integer = 16
    Private Const CodeSeventeen As Integer = 17
    Private Const CodeTen As Integer = 10
    Private Const CodeEleven As Integer = 11
    Private Const viewItemAnalysisReportCode As Integer = 12
    Private Const exportRawDataCode As Integer = 17
    Private _currentIndex As Integer
    ' Used to retrieve the correct DPI when the screen resolution is changed.
    Private Declare Ansi Function MonitorFromPoint Lib "User32.dll" (
     ByVal pt As Point,
     ByVal dwFlags As UInt32) As IntPtr

    ''' <summary>
    ''' Takes the monitor handle from MonitorFromPoint and fills dpiX and dpiY through ByRef. The
    ''' returned IntPtr carries an HRESULT, where zero means success. Shcore.dll exists only from
    ''' Windows 8.1 on, so on older systems the first call throws DllNotFoundException.
    ''' </summary>
    Private Declare Ansi Function GetDpiForMonitor Lib "Shcore.dll" (
     ByVal hmonitor As IntPtr,
     ByVal dpiType As MonitorDpiType,
     ByRef dpiX As UInteger,
     ByRef dpiY As UInteger) As IntPtr

#End Region

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this method rather than into it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True for an explicit Dispose call and False from the finalizer, where other
        ' managed objects may already be finalized and must not be touched.
        If disposing AndAlso Not (_components Is Nothing) Then
            _components.Dispose()
        End If
        ' The base call runs last and must not be skipped, since it releases the window handle and
        ' child controls the base form owns.
        MyBase.Dispose(disposing)
    End Sub

End Class
