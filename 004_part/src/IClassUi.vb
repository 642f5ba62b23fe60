''' <summary>
''' What the main window asks of its presenter (ClassTreeController for classes, SessionController
''' for sessions): the tree, the lists, the status bar, the session dialogs, answer keys and reports.
''' </summary>
Public Interface IClassUi
    Property sYear() As String
    Property ClassType() As String
    Property ScanMenuTag() As String
    Property ModifyMenuTag() As String
    Property SummaryReportProc() As String
    Property IndividualReportProc() As String
    Property ClassReportProc() As String
    Property IAReportProc() As String
    Property ExportRawDataProc() As String
    Property ExportScoreProc() As String
    Property IAGroupReportProc() As String
    Property SummaryGroupReportProc() As String
    Sub loadMainFrmEvtHandler(ByVal fMain As MainForm)
    Sub TVAfterSelectEvent(ByVal sender As Object, ByVal e As TreeViewEventArgs)
    Sub loadTVForYear(ByVal tvwMAIN As TreeView)
    Sub setGuideLabel(ByVal tvwMAIN As TreeView, ByVal lblGUIDE As Label)
    Sub refreshStatusBar(ByVal stbMAIN As StatusBar)
    Sub loadLVHeaders(ByVal lvwMAIN As ListView, ByVal lvwSUBMAIN As ListView)
    Sub loadLVData(ByVal fMain As MainForm)
    Sub LoadFormSession(ByVal frmMain As MainForm)
    Sub LoadFormSessionLevel(ByVal frmMain As MainForm)
    Sub LoadFormSessionSurvey(ByVal frmMain As MainForm)
    Sub LoadAnswerKey(ByVal sName As String)
    Sub generateRpt(ByVal sRptProcName As String, ByVal bRptPREVIEW As Boolean)
    Sub initColumnWidth(ByVal oMain As MainForm)
    Sub ResetColumnWidth(ByVal oMain As MainForm)
End Interface
