''' <summary>
''' Shows reports in one of two ways: through the crpe32.dll print engine, which the Declare
''' statements below bind, or through one of two application forms shown as modal dialogs. The
''' six-argument PrintReport drives the engine in a fixed order: open the engine, open a print job
''' for the report, optionally set a formula, send output to a window, start the job, wait while the
''' window handle is nonzero, then close the job and then the engine. The job handle from
''' PEOpenPrintJob is the only state those calls share, and it lives in a local, so the class keeps
''' no instance state between calls. Both overloads handle any exception the same way: a message
''' box, a support log entry with the stack trace, and a LogMessage call tagged with that overload's
''' argument count.
''' </summary>
Public Class ReportPrinter

    ''' <summary>
    ''' Previews the report named by strRptName in an engine window titled strRptTitle and sized
    ''' lWidth by lHeight, and does not return until the wait loop ends, while still pumping UI
    ''' messages. lWidth and lHeight are Long but are narrowed to Integer for PEOutputToWindow. A
    ''' value outside the 32-bit range, such as 3000000000, throws OverflowException, and the Catch
    ''' below handles it like any other failure.
    ''' </summary>
    Public Sub PrintReport(ByVal strRptName As String, ByVal strRptTitle As String, ByVal blnIndividual As Boolean, _
         ByVal lWidth As Long, ByVal lHeight As Long, ByVal winHandle As Long)
        Try

            ' Holds the job handle from PEOpenPrintJob. Every later engine call in this method
            ' targets that one job.
            Dim PJ As Integer


            ' The engine is opened first and closed last, so the job's open and close are nested
            ' inside it.
            PEOpenEngine()

            PJ = PEOpenPrintJob(strRptName)

            ' The formula is set only when the flag is True. PESetFormula declares FormulaString
            ' as String, so the Boolean arrives as the text "True".
            If blnIndividual = True Then
                PESetFormula(PJ, "Individual", blnIndividual)
            End If
            ' Left and top are both 0. The style is passed as a plain number, and the final 0
            ' fills the PWindow parameter.
            PEOutputToWindow(PJ, strRptTitle, 0, 0, lWidth, lHeight, 20447232, 0)
            ' Output is routed to the window before the job starts, so the start call runs against
            ' the destination set just above.
            PEStartPrintJob(PJ, 1)
            ' The Integer handle is used as a Boolean: any nonzero value keeps the loop going, and
            ' it exits only once PEGetWindowHandle returns 0. DoEvents keeps the application's
            ' forms repainting and responsive in the meantime. It also lets other event handlers
            ' run, and even re-enter this class, before this method returns.
            While PEGetWindowHandle(PJ)
                System.Windows.Forms.Application.DoEvents()
            End While
            ' Reached only after the wait loop ends, so the job is never closed while
            ' PEGetWindowHandle still returns a nonzero handle.
            PEClosePrintJob(PJ)
            PECloseEngine()

        Catch ex As Exception
            ' The error is shown to the user and then logged twice. WriteSupportLog gets the
            ' message and stack trace joined by "..", and LogMessage gets the exception with a tag
            ' naming this six-argument overload.
            MessageBox.Show(ex.Message, "Error")
            MainModule.WriteSupportLog(ex.Message + ".." + ex.StackTrace.ToString)
            MainModule.LogMessage("MB: clscrystalReport.vb: PrintReport:6arg ", ex, True)

        End Try
    End Sub


    ''' <summary>
    ''' Shows a report in an application form instead of the engine window. False selects
    ''' MergeIndividualReportForm and True selects IndividualReportForm2, and either form takes
    ''' strRptTitle as its caption. ShowDialog is modal, so this call returns only after the user
    ''' closes the form.
    ''' </summary>
    Public Sub PrintReport(ByVal strRptName As String, ByVal strRptTitle As String, ByVal blnIndividualRpt As Boolean)
        Try

            If blnIndividualRpt = False Then
                Dim FrmreportViewer As New MergeIndividualReportForm
                FrmreportViewer.Text = strRptTitle
                FrmreportViewer.ShowDialog()
            Else
                Dim FrmReportViewerIndiv As New IndividualReportForm2
                FrmReportViewerIndiv.Text = strRptTitle
                FrmReportViewerIndiv.ShowDialog()
            End If
        Catch ex As Exception
            ' Same error reporting as the six-argument overload, but the LogMessage tag names this
            ' three-argument one.
            MessageBox.Show(ex.Message, "Error")
            MainModule.WriteSupportLog(ex.Message + ".." + ex.StackTrace.ToString)
            MainModule.LogMessage("MB: clscrystalReport.vb: PrintReport:3arg ", ex, True)

        End Try
    End Sub
#Region " Windows Declarations "

    '' Name lengths
    Const PE_DLL_NAME_LEN = 64
    ''' <summary>
    ''' Each length is a character count. Const declared in a class without an access modifier is
    ''' Private, so none of these constants is visible outside ReportPrinter.
    ''' </summary>
    Const PE_FULL_NAME_LEN = 256
    Const PE_SERVERNAME_LEN = 128
    Const PE_DATABASENAME_LEN = 128
    Const PE_USERID_LEN = 128
    Const PE_PASSWORD_LEN = 128
    Const PE_SESSION_USERID_LEN = 128
    Const PE_SESSION_PASSWORD_LEN = 128
    Const PE_SECT_NAME_LEN = 128
    Const PE_FIELD_NAME_LEN = 512
    Const PE_PARAMETER_NAME_LEN = 128
    Const PE_FORMULA_NAME_LEN = 128
    Const PE_TABLE_NAME_LEN = 256

    '' WinMain Styles
    Const WS_MINIMIZE = &H20000000
    Const WS_VISIBLE = &H10000000
    Const WS_DISABLED = &H8000000
    Const WS_CLIPSIBLINGS = &H4000000
    Const WS_CLIPCHILDREN = &H2000000
    Const WS_MAXIMIZE = &H1000000
    Const WS_CAPTION = &HC00000             '  WS_BORDER Or WS_DLGFRAME '
    Const WS_BORDER = &H800000
    Const WS_DLGFRAME = &H400000
    Const WS_VSCROLL = &H200000
    Const WS_HSCROLL = &H100000
    Const WS_SYSMENU = &H80000
    Const WS_THICKFRAME = &H40000
    Const WS_GROUP = &H20000
    Const WS_TABSTOP = &H10000

    Const CW_USEDEFAULT = -32768

    ''' <summary>
    ''' Sort direction codes: descending is 0, ascending is 1 and original is 2. They fit the
    ''' Integer Direction parameters of PESetNthSortField and PESetNthGroupSortField.
    ''' </summary>
    Const PE_SF_DESCENDING = 0
    Const PE_SF_ASCENDING = 1
    Const PE_SF_ORIGINAL = 2

    ''' <summary>
    ''' Every structure below, except MetricsInfo, begins with an Integer StructSize. VB.NET
    ''' structures default to sequential layout, so fields reach native code in declaration order,
    ''' and reordering or retyping a field changes the layout the engine receives.
    ''' </summary>
    Private Structure AreaOptions
        Dim StructSize As Integer
        Dim Height As Integer
        Dim Alignment As Integer
        Dim FontSize As Integer
        Dim Color As Integer
        Dim BorderStyle As Integer
        Dim Visible As Integer
        Dim CanGrow As Integer
        ''' <summary>
        ''' Long is 64-bit in VB.NET, so AreaFlags takes eight bytes and, with alignment, can move
        ''' the offsets of the Integer fields after it.
        ''' </summary>
        Dim AreaFlags As Long
        Dim SuppressBlank As Integer
        Dim KeepTogether As Integer
        Dim Indent As Integer
        Dim PageBreak As Integer
    End Structure


    ''' <summary>
    ''' String fields are marshalled as pointers to native strings, not stored inline. FileName and
    ''' DestinationPath therefore add pointer-sized slots to the layout. The same structure type
    ''' serves both PEExportTo and PEGetExportOptions.
    ''' </summary>
    Private Structure ExportOptions
        Dim StructSize As Integer
        Dim FileName As String
        Dim FormatCode As Integer
        Dim DestinationType As Integer
        Dim FirstPage As Integer
        Dim DestinationPath As String
        Dim LastPage As Integer
        Dim ExtraOptionA As Integer
        Dim ExtraOptionB As Integer
        Dim ExtraOptionC As Integer
        Dim ExportQuality As Integer
        Dim ExtraOptionD As Integer

    End Structure
    ''' <summary>
    ''' LongFlags is a 64-bit Long between Integer fields, so the same alignment point as AreaFlags
    ''' in AreaOptions applies here.
    ''' </summary>
    Private Structure PrintSettings
        Dim StructSize As Integer
        Dim LongFlags As Long
        Dim LeftMargin As Integer
        Dim RightMargin As Integer
        Dim TopMargin As Integer
        Dim BottomMargin As Integer
        Dim PageWidth As Integer
        Dim PageHeight As Integer
        Dim Copies As Integer
        Dim Orientation As Integer
        Dim Collate As Integer
        Dim Duplex As Integer
        Dim Quality As Integer
        Dim Resolution As Integer
    End Structure
    ''' <summary>
    ''' PEGetGraphData and PESetGraphData both take this type, so one layout serves reads and writes
    ''' of a graph's data settings.
    ''' </summary>
    Private Structure GraphDataInfo
        Dim StructSize As Integer
        Dim GraphType As Integer
        Dim DataRows As Integer
        Dim DataColumns As Integer
        Dim DataFlags As Integer
    End Structure
    ''' <summary>
    ''' Shared by PEGetGraphText and PESetGraphText. All eight text fields are Strings and marshal
    ''' as pointers.
    ''' </summary>
    Private Structure GraphTextInfo
        Dim StructSize As Integer
        Dim TitleText As String
        Dim XAxisText As String
        Dim YAxisText As String
        Dim SeriesText As String
        Dim FontName As String
        Dim FooterText As String
        Dim LegendText As String
        Dim NoteText As String
    End Structure

    ''' <summary>
    ''' Passed to PEGetSubreportInfo together with a Long handle, the same type
    ''' PEGetNthSubreportInSection returns. SubreportName is a String, the same type PEOpenSubreport
    ''' takes for a subreport name.
    ''' </summary>
    Private Structure SubreportInfo
        Dim StructSize As Integer
        Dim SubreportName As String
    End Structure

    ''' <summary>
    ''' Passed to PEGetJobStatus. PageCount, PrintedPages, TotalSize and Timestamp are 64-bit Longs,
    ''' and the Integer status and error fields sit between them.
    ''' </summary>
    Private Structure JobInfo
        Dim StructSize As Integer
        Dim PageCount As Long
        Dim PrintedPages As Long
        Dim TotalSize As Long
        Dim StatusCode As Integer
        Dim ErrorCode As Integer
        Dim JobFlags As Integer
        Dim Timestamp As Long
    End Structure

    ''' <summary>
    ''' Passed to PEGetNthParamInfo with a parameter index ParamN. PEGetNthParam and PESetNthParam
    ''' take the same kind of index.
    ''' </summary>
    Private Structure ParamInfo
        Dim StructSize As Integer
        Dim ParamType As Integer
        Dim ParamName As String
    End Structure

    ''' <summary>
    ''' The conversion pair PEConvertPFInfoToVInfo and PEConvertVInfoToPFInfo both take this type.
    ''' Each also takes a ValueType code of its own besides this structure's ValueType field. The
    ''' three Integer arrays are references, so they marshal differently from the value fields
    ''' around them.
    ''' </summary>
    Private Structure ValueInfo2
        Dim StructSize As Integer
        Dim ValueType As Integer
        Dim DoubleValue As Double
        Dim SecondDoubleValue As Double
        Dim LongValue As Long
        Dim StringValue As String
        Dim IntArrayA As Integer()
        Dim IntArrayB As Integer()
        Dim IntArrayC As Integer()
        Dim LongValue2 As Long
        Dim IntValue As Integer
        Dim ByteFlag As Byte
        Dim TextValue As String
        Dim HandleValue As Long
    End Structure

    ''' <summary>
    ''' Shared by PEGetPrintOptions and PESetPrintOptions. It holds copies, orientation, paper size
    ''' and duplex as Integers.
    ''' </summary>
    Private Structure PrintOptions
        Dim StructSize As Integer
        Dim Copies As Integer
        Dim Orientation As Integer
        Dim PaperSize As Integer
        Dim Duplex As Integer
    End Structure

    ''' <summary>
    ''' Taken only by PESetReportSummaryInfo. Every field after StructSize is a String.
    ''' </summary>
    Private Structure SummaryInfo
        Dim StructSize As Integer
        Dim Title As String
        Dim Subject As String
        Dim Author As String
        Dim Keywords As String
        Dim Comments As String
        Dim Company As String
        Dim TemplateName As String
    End Structure

    ''' <summary>
    ''' Passed with a table index to PEGetNthTableType. PETestNthTableConnectivity uses the same
    ''' index form, and PEGetNTables gives the table count.
    ''' </summary>
    Private Structure TableType
        Dim StructSize As Integer
        Dim TableName As String
        Dim AliasName As String
        Dim TableKind As Integer

    End Structure

    ''' <summary>
    ''' Each option is an Integer field rather than a Boolean, which keeps a fixed four-byte slot
    ''' per option. PEGetWindowOptions is the call that takes this layout.
    ''' </summary>
    Private Structure WindowOptions
        Dim StructSize As Integer
        Dim ShowToolbar As Integer
        Dim ShowGroupTree As Integer
        Dim ShowPrintButton As Integer
        Dim ShowZoomControl As Integer
        Dim ShowExportButton As Integer
        Dim ShowSearchButton As Integer
        Dim ShowPageNavigation As Integer
        Dim ShowStatusBar As Integer
        Dim ShowScrollbars As Integer
        Dim EnableDrillDown As Integer
        Dim EnableProgress As Integer
        Dim AllowResize As Integer
    End Structure
    ''' <summary>
    ''' Five Integer counts followed by five 64-bit Long totals, with no StructSize field in front,
    ''' unlike the other structures.
    ''' </summary>
    Private Structure MetricsInfo
        Dim CountA As Integer
        Dim CountB As Integer
        Dim CountC As Integer
        Dim CountD As Integer
        Dim CountE As Integer
        Dim TotalA As Long
        Dim TotalB As Long
        Dim TotalC As Long
        Dim TotalD As Long
        Dim TotalE As Long

    End Structure
#Region "API Functions"


    ''' <summary>
    ''' Each Declare binds a crpe32.dll export by name. Declare statements marshal String arguments
    ''' as ANSI by default. The printJob argument is the Integer handle PEOpenPrintJob returns, as
    ''' PrintReport shows by passing PJ to every later call. PEOpenSubreport also returns such a
    ''' handle from a parent job and a subreport name, and PECloseSubreport takes one.
    ''' </summary>
    Private Declare Function PECloseSubreport Lib "crpe32.dll" (ByVal printJob As Integer) As Integer

    Private Declare Sub PECancelPrintJob Lib "crpe32.dll" (ByVal printJob As Integer)

    Private Declare Function PECanCloseEngine Lib "crpe32.dll" () As Integer


    Private Declare Function PECheckFormula Lib "crpe32.dll" (ByVal printJob As Integer, ByVal FormulaName As String) As Integer


    Private Declare Function PECheckGroupSelectionFormula Lib "crpe32.dll" (ByVal printJob As Integer) As Integer

    Private Declare Function PECheckSelectionFormula Lib "crpe32.dll" (ByVal printJob As Integer) As Integer


    ''' <summary>
    ''' PrintReport calls this last, after PEClosePrintJob, so the engine is closed only once the
    ''' job opened on it has been closed.
    ''' </summary>
    Private Declare Sub PECloseEngine Lib "crpe32.dll" ()

    ''' <summary>
    ''' Declared as a Sub, so PrintReport gets no status back when it closes the job.
    ''' </summary>
    Private Declare Sub PEClosePrintJob Lib "crpe32.dll" (ByVal printJob As Integer)

    Private Declare Sub PECloseWindow Lib "crpe32.dll" (ByVal printJob As Integer)


    ''' <summary>
    ''' The two conversions share one shape, an Object value, a ValueType code and a ValueInfo2,
    ''' with value and structure in opposite positions.
    ''' </summary>
    Private Declare Function PEConvertPFInfoToVInfo Lib "crpe32.dll" (ByVal Value As Object, _
        ByVal ValueType As Integer, ByVal ValueInfo As ValueInfo2) As Integer

    Private Declare Function PEConvertVInfoToPFInfo Lib "crpe32.dll" (ByVal ValueInfo As ValueInfo2, _
        ByVal ValueType As Integer, ByVal Value As Object) As Integer

    ''' <summary>
    ''' Group sort fields and plain sort fields are both addressed by an index, SortFieldN.
    ''' PEGetNGroupSortFields and PEGetNSortFields give the matching counts.
    ''' </summary>
    Private Declare Function PEDeleteNthGroupSortField Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal SortFieldN As Integer) As Integer


    Private Declare Function PEDeleteNthSortField Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal SortFieldN As Integer) As Integer


    Private Declare Function PEDiscardSavedData Lib "crpe32.dll" (ByVal printJob As Integer) As Integer

    Private Declare Function PEEnableProgressDialog Lib "crpe32.dll" (ByVal printJob As Integer, _
       ByVal Enable As Integer) As Integer


    Private Declare Function PEExportPrintWindow Lib "crpe32.dll" (ByVal printJob As Integer, ByVal ToMail As Integer, _
        ByVal WaitUntilDone As Integer) As Integer


    Private Declare Function PEExportTo Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal ExportOptions As ExportOptions) As Integer


    ''' <summary>
    ''' Area and section formats come in get/set pairs that all use AreaOptions. Their formula
    ''' variants take FormulaName as an Integer code rather than a name string.
    ''' </summary>
    Private Declare Function PEGetAreaFormat Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal AreaCode As Integer, ByVal Options As AreaOptions) As Integer


    ''' <summary>
    ''' Text getters such as this one take a Long TextHandle and an Integer TextLength instead of a
    ''' String. PEGetHandleString is the declaration that pairs a Long handle with a String buffer
    ''' and its length.
    ''' </summary>
    Private Declare Function PEGetAreaFormatFormula Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal AreaCode As Integer, ByVal FormulaName As Integer, _
        ByVal TextHandle As Long, ByVal TextLength As Integer) As Integer


    ''' <summary>
    ''' PEGetErrorCode and PEGetErrorText each take only a job handle, so error details are looked
    ''' up per job.
    ''' </summary>
    Private Declare Function PEGetErrorCode Lib "crpe32.dll" (ByVal printJob As Integer) As Integer


    Private Declare Function PEGetErrorText Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal TextHandle As Long, ByVal TextLength As Integer) As Integer


    Private Declare Function PEGetExportOptions Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal ExportOptions As ExportOptions) As Integer


    Private Declare Function PEGetFormula Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal FormulaName As String, ByVal TextHandle As Long, _
        ByVal TextLength As Integer) As Integer


    Private Declare Function PEGetGraphData Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal SectionCode As Integer, ByVal GraphN As Integer, _
        ByVal GraphDataInfo As GraphDataInfo) As Integer


    Private Declare Function PEGetGraphText Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal SectionCode As Integer, ByVal GraphN As Integer, _
        ByVal GraphTextInfo As GraphTextInfo) As Integer


    Private Declare Function PEGetGraphType Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal SectionCode As Integer, ByVal GraphN As Integer, _
        ByVal GraphType As Integer) As Integer


    Private Declare Function PEGetGroupCondition Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal SectionCode As Integer, ByVal ConditionFieldHandle As Long, _
        ByVal ConditionFieldLength As Integer, ByVal Condition As Integer, _
        ByVal SortDirection As Integer) As Integer


    Private Declare Function PEGetGroupSelectionFormula Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal TextHandle As Long, ByVal TextLength As Integer) As Integer


    Private Declare Function PEGetHandleString Lib "crpe32.dll" (ByVal TextHandle As Long, ByVal Buffer As String, _
        ByVal BufferLength As Integer) As Integer

    Private Declare Function PEGetJobStatus Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal JobInfo As JobInfo) As Integer


    Private Declare Function PEGetMargins Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal LeftMargin As Integer, ByVal RightMargin As Integer, ByVal TopMargin As Integer, _
        ByVal BottomMargin As Integer) As Integer

    Private Declare Function PEGetMinimumSectionHeight Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal SectionCode As Integer, ByVal MinimumHeight As Integer) As Integer

    Private Declare Function PEGetNDetailCopies Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal nDetailCopies As Integer) As Integer

    ''' <summary>
    ''' Each PEGetN count call takes only a job and returns an Integer count.
    ''' PEGetNSubreportsInSection also needs a SectionCode, which PEGetSectionCode returns for a
    ''' section index SectionN.
    ''' </summary>
    Private Declare Function PEGetNFormulas Lib "crpe32.dll" (ByVal printJob As Integer) As Integer

    Private Declare Function PEGetNGroups Lib "crpe32.dll" (ByVal printJob As Integer) As Integer

    Private Declare Function PEGetNGroupSortFields Lib "crpe32.dll" (ByVal printJob As Integer) As Integer

    Private Declare Function PEGetNPages Lib "crpe32.dll" (ByVal printJob As Integer) As Integer

    Private Declare Function PEGetNParameterFields Lib "crpe32.dll" (ByVal printJob As Integer) As Integer

    Private Declare Function PEGetNParams Lib "crpe32.dll" (ByVal printJob As Integer) As Integer

    Private Declare Function PEGetNSections Lib "crpe32.dll" (ByVal printJob As Integer) As Integer

    Private Declare Function PEGetNSortFields Lib "crpe32.dll" (ByVal printJob As Integer) As Integer

    Private Declare Function PEGetNSubreportsInSection Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal SectionCode As Integer) As Integer

    Private Declare Function PEGetNTables Lib "crpe32.dll" (ByVal printJob As Integer) As Integer

    ''' <summary>
    ''' Returns two texts at once, a formula's name and its body, each as its own handle and length
    ''' pair.
    ''' </summary>
    Private Declare Function PEGetNthFormula Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal FormulaN As Integer, ByVal NameHandle As Long, _
        ByVal NameLength As Integer, ByVal TextHandle As Long, _
        ByVal TextLength As Integer) As Integer

    Private Declare Function PEGetNthGroupSortField Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal SortFieldN As Integer, ByVal NameHandle As Long, _
        ByVal NameLength As Integer, ByVal Direction As Integer) As Integer

    Private Declare Function PEGetNthParam Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal ParamN As Integer, ByVal TextHandle As Long, ByVal TextLength As Integer) As Integer

    Private Declare Function PEGetNthParamInfo Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal ParamN As Integer, ByVal ParamInfo As ParamInfo) As Integer

    Private Declare Function PEGetNthSortField Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal SortNumber As Integer, ByVal NameHandle As Long, _
        ByVal NameLength As Integer, ByVal Direction As Integer) As Integer

    ''' <summary>
    ''' Returns a Long subreport handle, the type PEGetSubreportInfo takes as SubreportHandle,
    ''' unlike the Integer results of the other getters.
    ''' </summary>
    Private Declare Function PEGetNthSubreportInSection Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal SectionCode As Integer, ByVal SubreportN As Integer) As Long

    Private Declare Function PEGetNthTableType Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal TableN As Integer, ByVal TableType As TableType) As Integer

    Private Declare Function PEGetPrintDate Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal Date_Year As Integer, ByVal Date_Month As Integer, _
        ByVal Date_Day As Integer) As Integer

    Private Declare Function PEGetPrintOptions Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal Options As PrintOptions) As Integer

    Private Declare Function PEGetReportTitle Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal TitleHandle As Long, ByVal TitleLength As Integer) As Integer

    Private Declare Function PEGetSectionCode Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal SectionN As Integer) As Integer

    Private Declare Function PEGetSectionFormat Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal SectionCode As Integer, ByVal Options As AreaOptions) As Integer

    Private Declare Function PEGetSectionFormatFormula Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal SectionCode As Integer, ByVal FormulaName As Integer, _
        ByVal TextHandle As Long, ByVal TextLength As Integer) As Integer

    Private Declare Function PEGetSelectionFormula Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal TextHandle As Long, ByVal TextLength As Integer) As Integer

    Private Declare Function PEGetSQLQuery Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal TextHandle As Long, ByVal TextLength As Integer) As Integer


    Private Declare Function PEGetSubreportInfo Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal SubreportHandle As Long, ByVal SubreportInfo As SubreportInfo) As Integer

    Private Declare Function PEGetVbVersion Lib "crpe32.dll" (ByVal Version As Integer) As Integer

    ''' <summary>
    ''' PrintReport's wait loop calls this repeatedly and keeps waiting while it returns any nonzero
    ''' value.
    ''' </summary>
    Private Declare Function PEGetWindowHandle Lib "crpe32.dll" (ByVal printJob As Integer) As Integer

    Private Declare Function PEGetWindowOptions Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal Options As WindowOptions) As Integer

    Private Declare Function PEHasSavedData Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal HasSavedData As Integer) As Integer

    Private Declare Function PEIsPrintJobFinished Lib "crpe32.dll" (ByVal printJob As Integer) As Integer


    Private Declare Function PELogOnSQLServerWithPrivateInfo Lib "crpe32.dll" (ByVal DLLName As String, _
        ByVal PrivateInfo As Long) As Integer

    Private Declare Function PENextPrintWindowMagnification Lib "crpe32.dll" (ByVal printJob As Integer) As Integer

    ''' <summary>
    ''' PrintReport calls this first, before any job handle exists.
    ''' </summary>
    Private Declare Function PEOpenEngine Lib "crpe32.dll" () As Integer

    ''' <summary>
    ''' Returns the Integer job handle that every printJob parameter here expects. PrintReport keeps
    ''' it in PJ.
    ''' </summary>
    Private Declare Function PEOpenPrintJob Lib "crpe32.dll" (ByVal RptName As String) As Integer


    Private Declare Function PEOpenSubreport Lib "crpe32.dll" (ByVal parentJob As Integer, _
        ByVal subreportName As String) As Integer

    ''' <summary>
    ''' Takes a copy count where PEOutputToWindow takes a title and window geometry.
    ''' </summary>
    Private Declare Function PEOutputToPrinter Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal nCopies As Integer) As Integer

    ''' <summary>
    ''' Left, Top, Width, Height, Style and PWindow are declared as Integer, the 32-bit type the
    ''' engine takes, since Long is a 64-bit type in VB.NET.
    ''' </summary>
    Private Declare Function PEOutputToWindow Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal Title As String, ByVal Left As Integer, ByVal Top As Integer, _
        ByVal Width As Integer, ByVal Height As Integer, ByVal Style As Integer, _
        ByVal PWindow As Integer) As Integer

    Private Declare Function PEPrintControlsShowing Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal ControlsShowing As Integer) As Integer

    ''' <summary>
    ''' Takes a report name rather than a job handle, together with Printer and Window values and
    ''' the same geometry as PEOutputToWindow, so it is called without PEOpenPrintJob.
    ''' </summary>
    Private Declare Function PEPrintReport Lib "crpe32.dll" (ByVal RptName As String, _
        ByVal Printer As Integer, ByVal Window As Integer, ByVal Title As String, _
        ByVal Left As Integer, ByVal Top As Integer, ByVal Width As Integer, _
        ByVal Height As Integer, ByVal Style As Integer, ByVal ParentWindow As Integer) As Integer


    Private Declare Function PEPrintWindow Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal WaitNoWait As Integer) As Integer


    Private Declare Function PESetAreaFormat Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal AreaCode As Integer, ByVal Options As AreaOptions) As Integer


    Private Declare Function PESetAreaFormatFormula Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal AreaCode As Integer, ByVal FormulaName As Integer, _
        ByVal FormulaString As String) As Integer


    Private Declare Function PESetDialogParentWindow Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal ParentWindow As Long) As Integer


    Private Declare Function PESetFont Lib "crpe32.dll" (ByVal printJob As Integer, _
    ByVal SectionCode As Integer, ByVal ScopeCode As Integer, ByVal FaceName As String, _
    ByVal FontFamily As Integer, ByVal FontPitch As Integer, ByVal CharSet As Integer, _
    ByVal PointSize As Integer, ByVal IsItalic As Integer, ByVal IsUnderlined As Integer, _
    ByVal IsStruckOut As Integer, ByVal Weight As Integer) As Integer

    ''' <summary>
    ''' Both the formula name and its text are Strings. PrintReport calls this with the name
    ''' "Individual".
    ''' </summary>
    Private Declare Function PESetFormula Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal FormulaName As String, ByVal FormulaString As String) As Integer


    Private Declare Function PESetGraphData Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal SectionCode As Integer, ByVal GraphN As Integer, _
        ByVal GraphDataInfo As GraphDataInfo) As Integer


    Private Declare Function PESetGraphText Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal SectionCode As Integer, ByVal GraphN As Integer, _
        ByVal GraphTextInfo As GraphTextInfo) As Integer


    Private Declare Function PESetGraphType Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal SectionCode As Integer, ByVal GraphN As Integer, _
        ByVal GraphType As Integer) As Integer


    Private Declare Function PESetGroupCondition Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal SectionCode As Integer, ByVal ConditionField As String, _
        ByVal Condition As Integer, ByVal SortDirection As Integer) As Integer


    Private Declare Function PESetGroupSelectionFormula Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal FormulaString As String) As Integer


    Private Declare Function PESetMargins Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal LeftMargin As Integer, ByVal RightMargin As Integer, _
        ByVal TopMargin As Integer, ByVal BottomMargin As Integer) As Integer

    Private Declare Function PESetMinimumSectionHeight Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal SectionCode As Integer, ByVal MinimumHeight As Integer) As Integer


    Private Declare Function PESetNDetailCopies Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal nDetailCopies As Integer) As Integer


    Private Declare Function PESetNthGroupSortField Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal SortFieldN As Integer, ByVal Name As String, ByVal Direction As Integer) As Integer


    ''' <summary>
    ''' Parameter values are passed as a String whatever the parameter's own type.
    ''' </summary>
    Private Declare Function PESetNthParam Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal ParamN As Integer, ByVal ParamValue As String) As Integer


    Private Declare Function PESetNthSortField Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal SortFieldN As Integer, ByVal Name As String, ByVal Direction As Integer) As Integer


    Private Declare Function PESetPrintDate Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal Date_Year As Integer, ByVal Date_Month As Integer, ByVal Date_Day As Integer) As Integer


    Private Declare Function PESetPrintOptions Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal Options As PrintOptions) As Integer


    Private Declare Function PESetReportSummaryInfo Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal SummaryInfo As SummaryInfo) As Integer


    Private Declare Function PESetReportTitle Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal Title As String) As Integer


    Private Declare Function PESetSectionFormat Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal SectionCode As Integer, ByVal Options As AreaOptions) As Integer


    Private Declare Function PESetSectionFormatFormula Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal SectionCode As Integer, ByVal FormulaName As Integer, _
        ByVal FormulaString As String) As Integer


    Private Declare Function PESetSelectionFormula Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal FormulaString As String) As Integer


    Private Declare Function PESetSQLQuery Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal QueryString As String) As Integer

    ''' <summary>
    ''' The page navigation calls take a job handle and return an Integer. PEShowNthPage adds a page
    ''' number PageN, and PEGetNPages gives the page count.
    ''' </summary>
    Private Declare Function PEShowFirstPage Lib "crpe32.dll" (ByVal printJob As Integer) As Integer


    Private Declare Function PEShowLastPage Lib "crpe32.dll" (ByVal printJob As Integer) As Integer


    Private Declare Function PEShowNextPage Lib "crpe32.dll" (ByVal printJob As Integer) As Integer


    Private Declare Function PEShowNthPage Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal PageN As Integer) As Integer

    Private Declare Function PEShowPreviousPage Lib "crpe32.dll" (ByVal printJob As Integer) As Integer

    Private Declare Function PEShowPrintControls Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal ShowPrintControls As Integer) As Integer

    ''' <summary>
    ''' PrintReport calls this with WaitOrNot set to 1, after PEOutputToWindow and before its window
    ''' wait loop.
    ''' </summary>
    Private Declare Function PEStartPrintJob Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal WaitOrNot As Integer) As Integer

    Private Declare Function PETestNthTableConnectivity Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal TableN As Integer) As Integer

    ''' <summary>
    ''' Takes the zoom as an Integer ZoomLevel, while PENextPrintWindowMagnification takes only the
    ''' job.
    ''' </summary>
    Private Declare Function PEZoomPreviewWindow Lib "crpe32.dll" (ByVal printJob As Integer, _
        ByVal ZoomLevel As Integer) As Integer
#End Region
#End Region
End Class
