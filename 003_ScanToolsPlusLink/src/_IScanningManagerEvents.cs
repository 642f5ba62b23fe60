using System.Runtime.InteropServices;

namespace ScanToolsPlusLink
{
	/// <summary>
	/// What the scanner delivers for one document: its whole data record.
	/// </summary>
	public interface DocOutput
	{
		string DataRecordInNCSFormat { get; }
	}

	/// <summary>
	/// One sheet: the part of the record read from it, and the text the transport printer stamps on
	/// it, which an XPrint handler sets.
	/// </summary>
	public interface SheetOutput
	{
		string PartialDataRecordinNCSFormat { get; }
		string PrintString { get; set; }
	}

	/// <summary>
	/// The argument of the scanning events: the document and the sheet they are about.
	/// </summary>
	public interface ScanEventArgs
	{
		/// <summary>
		/// This is null in SessionComplete's argument, so a handler shared between session-level
		/// and sheet-level events must check it before use. For a fed sheet, it is the same object
		/// as Sheet.
		/// </summary>
		DocOutput Document { get; }
		SheetOutput Sheet { get; }
	}

	/// <summary>
	/// The events of the scanning manager. The On* events of the older interface take the document or
	/// sheet itself, or nothing; the others take a ScanEventArgs.
	/// </summary>
	public delegate void _IScanningManagerEvents_ScannerSearchCompleteEventHandler(ScanEventArgs e);
	/// <summary>
	/// For each sheet, this is raised third: after XPrint, so any print text is already set, and
	/// before DocComplete, which receives the same object wrapped as a ScanEventArgs.
	/// </summary>
	public delegate void _IScanningManagerEvents_OnDocCompleteEventHandler(DocOutput oDOC);
	/// <summary>
	/// This is the first event raised for a sheet, before XPrint; its handler gets the sheet object
	/// itself rather than an argument bundle.
	/// </summary>
	public delegate void _IScanningManagerEvents_OnSheetAtPrintHeadEventHandler(SheetOutput oSHEET);
	public delegate void _IScanningManagerEvents_OnSessionCompleteEventHandler();
	public delegate void _IScanningManagerEvents_OnScanErrorEventHandler();
	public delegate void _IScanningManagerEvents_OnGeneralErrorEventHandler();
	public delegate void _IScanningManagerEvents_OnDiagDataAvailableEventHandler();
	public delegate void _IScanningManagerEvents_OnScannerButtonPressedEventHandler();
	public delegate void _IScanningManagerEvents_SessionInitEventHandler(ScanEventArgs e);
	public delegate void _IScanningManagerEvents_SheetAcquiredEventHandler(ScanEventArgs e);
	public delegate void _IScanningManagerEvents_FormIdentifiedEventHandler(ScanEventArgs e);
	public delegate void _IScanningManagerEvents_ResolvedEventHandler(ScanEventArgs e);
	public delegate void _IScanningManagerEvents_PreScoreEventHandler(ScanEventArgs e);
	/// <summary>
	/// Raised second for each sheet, after OnSheetAtPrintHead. Its handler reaches the text through
	/// e.Sheet.PrintString and can set it there.
	/// </summary>
	public delegate void _IScanningManagerEvents_XPrintEventHandler(ScanEventArgs e);
	public delegate void _IScanningManagerEvents_ClipEventHandler(ScanEventArgs e);
	public delegate void _IScanningManagerEvents_DocStackedEventHandler(ScanEventArgs e);
	public delegate void _IScanningManagerEvents_DocCompleteEventHandler(ScanEventArgs e);
	public delegate void _IScanningManagerEvents_DocRejectedEventHandler(ScanEventArgs e);
	public delegate void _IScanningManagerEvents_DiagDataAvailableEventHandler(ScanEventArgs e);
	public delegate void _IScanningManagerEvents_ServerMessageBoxEventHandler(ScanEventArgs e);
	public delegate void _IScanningManagerEvents_ScanErrorEventHandler(ScanEventArgs e);
	public delegate void _IScanningManagerEvents_ScannerButtonPressedEventHandler(ScanEventArgs e);
	/// <summary>
	/// Raised once per Scan, after the hopper runs out or after Stop or Quit has set the stop flag.
	/// The flag is checked only before each new sheet is fed, so the sheet in progress always
	/// completes. An empty or missing hopper raises this event at once.
	/// </summary>
	public delegate void _IScanningManagerEvents_SessionCompleteEventHandler(ScanEventArgs e);
	public delegate void _IScanningManagerEvents_DocInitEventHandler(ScanEventArgs e);
	public delegate void _IScanningManagerEvents_DocCancelledEventHandler(ScanEventArgs e);
	public delegate void _IScanningManagerEvents_PreTerminateEventHandler(ScanEventArgs e);
	public delegate void _IScanningManagerEvents_SheetStackedEventHandler(ScanEventArgs e);
	public delegate void _IScanningManagerEvents_SheetCancelledEventHandler(ScanEventArgs e);
	public delegate void _IScanningManagerEvents_SheetInitEventHandler(ScanEventArgs e);
	public delegate void _IScanningManagerEvents_SheetCompleteEventHandler(ScanEventArgs e);
	public delegate void _IScanningManagerEvents_ScannerSearchEventHandler(ScanEventArgs e);
	public delegate void _IScanningManagerEvents_ScannerFoundEventHandler(ScanEventArgs e);
	public delegate void _IScanningManagerEvents_WaitEventHandler(ScanEventArgs e);

	/// <summary>
	/// The add and remove pair of every event, as _IScanningManagerEvents_EventProvider implements
	/// them.
	/// </summary>
	public interface _IScanningManagerEvents_Event
	{
		/// <summary>
		/// Each event has an add_ and a remove_ method taking that event's own delegate type, so a
		/// handler can be attached only to an event whose signature it matches. Removing a handler
		/// undoes the add of that same handler.
		/// </summary>
		void add_ScannerSearchComplete(_IScanningManagerEvents_ScannerSearchCompleteEventHandler h);
		void remove_ScannerSearchComplete(_IScanningManagerEvents_ScannerSearchCompleteEventHandler h);
		void add_OnDocComplete(_IScanningManagerEvents_OnDocCompleteEventHandler h);
		void remove_OnDocComplete(_IScanningManagerEvents_OnDocCompleteEventHandler h);
		void add_OnSheetAtPrintHead(_IScanningManagerEvents_OnSheetAtPrintHeadEventHandler h);
		void remove_OnSheetAtPrintHead(_IScanningManagerEvents_OnSheetAtPrintHeadEventHandler h);
		void add_OnSessionComplete(_IScanningManagerEvents_OnSessionCompleteEventHandler h);
		void remove_OnSessionComplete(_IScanningManagerEvents_OnSessionCompleteEventHandler h);
		void add_OnScanError(_IScanningManagerEvents_OnScanErrorEventHandler h);
		void remove_OnScanError(_IScanningManagerEvents_OnScanErrorEventHandler h);
		void add_OnGeneralError(_IScanningManagerEvents_OnGeneralErrorEventHandler h);
		void remove_OnGeneralError(_IScanningManagerEvents_OnGeneralErrorEventHandler h);
		void add_OnDiagDataAvailable(_IScanningManagerEvents_OnDiagDataAvailableEventHandler h);
		void remove_OnDiagDataAvailable(_IScanningManagerEvents_OnDiagDataAvailableEventHandler h);
		void add_OnScannerButtonPressed(_IScanningManagerEvents_OnScannerButtonPressedEventHandler h);
		void remove_OnScannerButtonPressed(_IScanningManagerEvents_OnScannerButtonPressedEventHandler h);
		void add_SessionInit(_IScanningManagerEvents_SessionInitEventHandler h);
		void remove_SessionInit(_IScanningManagerEvents_SessionInitEventHandler h);
		void add_SheetAcquired(_IScanningManagerEvents_SheetAcquiredEventHandler h);
		void remove_SheetAcquired(_IScanningManagerEvents_SheetAcquiredEventHandler h);
		void add_FormIdentified(_IScanningManagerEvents_FormIdentifiedEventHandler h);
		void remove_FormIdentified(_IScanningManagerEvents_FormIdentifiedEventHandler h);
		void add_Resolved(_IScanningManagerEvents_ResolvedEventHandler h);
		void remove_Resolved(_IScanningManagerEvents_ResolvedEventHandler h);
		void add_PreScore(_IScanningManagerEvents_PreScoreEventHandler h);
		void remove_PreScore(_IScanningManagerEvents_PreScoreEventHandler h);
		void add_XPrint(_IScanningManagerEvents_XPrintEventHandler h);
		void remove_XPrint(_IScanningManagerEvents_XPrintEventHandler h);
		void add_Clip(_IScanningManagerEvents_ClipEventHandler h);
		void remove_Clip(_IScanningManagerEvents_ClipEventHandler h);
		void add_DocStacked(_IScanningManagerEvents_DocStackedEventHandler h);
		void remove_DocStacked(_IScanningManagerEvents_DocStackedEventHandler h);
		void add_DocComplete(_IScanningManagerEvents_DocCompleteEventHandler h);
		void remove_DocComplete(_IScanningManagerEvents_DocCompleteEventHandler h);
		void add_DocRejected(_IScanningManagerEvents_DocRejectedEventHandler h);
		void remove_DocRejected(_IScanningManagerEvents_DocRejectedEventHandler h);
		void add_DiagDataAvailable(_IScanningManagerEvents_DiagDataAvailableEventHandler h);
		void remove_DiagDataAvailable(_IScanningManagerEvents_DiagDataAvailableEventHandler h);
		void add_ServerMessageBox(_IScanningManagerEvents_ServerMessageBoxEventHandler h);
		void remove_ServerMessageBox(_IScanningManagerEvents_ServerMessageBoxEventHandler h);
		void add_ScanError(_IScanningManagerEvents_ScanErrorEventHandler h);
		void remove_ScanError(_IScanningManagerEvents_ScanErrorEventHandler h);
		void add_ScannerButtonPressed(_IScanningManagerEvents_ScannerButtonPressedEventHandler h);
		void remove_ScannerButtonPressed(_IScanningManagerEvents_ScannerButtonPressedEventHandler h);
		void add_SessionComplete(_IScanningManagerEvents_SessionCompleteEventHandler h);
		void remove_SessionComplete(_IScanningManagerEvents_SessionCompleteEventHandler h);
		void add_DocInit(_IScanningManagerEvents_DocInitEventHandler h);
		void remove_DocInit(_IScanningManagerEvents_DocInitEventHandler h);
		void add_DocCancelled(_IScanningManagerEvents_DocCancelledEventHandler h);
		void remove_DocCancelled(_IScanningManagerEvents_DocCancelledEventHandler h);
		void add_PreTerminate(_IScanningManagerEvents_PreTerminateEventHandler h);
		void remove_PreTerminate(_IScanningManagerEvents_PreTerminateEventHandler h);
		void add_SheetStacked(_IScanningManagerEvents_SheetStackedEventHandler h);
		void remove_SheetStacked(_IScanningManagerEvents_SheetStackedEventHandler h);
		void add_SheetCancelled(_IScanningManagerEvents_SheetCancelledEventHandler h);
		void remove_SheetCancelled(_IScanningManagerEvents_SheetCancelledEventHandler h);
		void add_SheetInit(_IScanningManagerEvents_SheetInitEventHandler h);
		void remove_SheetInit(_IScanningManagerEvents_SheetInitEventHandler h);
		void add_SheetComplete(_IScanningManagerEvents_SheetCompleteEventHandler h);
		void remove_SheetComplete(_IScanningManagerEvents_SheetCompleteEventHandler h);
		void add_ScannerSearch(_IScanningManagerEvents_ScannerSearchEventHandler h);
		void remove_ScannerSearch(_IScanningManagerEvents_ScannerSearchEventHandler h);
		void add_ScannerFound(_IScanningManagerEvents_ScannerFoundEventHandler h);
		void remove_ScannerFound(_IScanningManagerEvents_ScannerFoundEventHandler h);
		void add_Wait(_IScanningManagerEvents_WaitEventHandler h);
		void remove_Wait(_IScanningManagerEvents_WaitEventHandler h);
	}

	/// <summary>
	/// The sink that the event provider advises on the connection point: the cookie of that
	/// connection and the one handler it was added for.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	internal sealed class _IScanningManagerEvents_SinkHelper
	{
		/// <summary>
		/// This is the cookie the connection point hands back when the sink is advised. It must be
		/// kept so that the connection can later be unadvised with the same value.
		/// </summary>
		public int m_dwCookie;
		/// <summary>
		/// There is one field for each of the 33 events, each typed with that event's delegate, in
		/// the order the event interface lists them.
		/// </summary>
		public _IScanningManagerEvents_ScannerSearchCompleteEventHandler m_ScannerSearchCompleteDelegate;
		public _IScanningManagerEvents_OnDocCompleteEventHandler m_OnDocCompleteDelegate;
		public _IScanningManagerEvents_OnSheetAtPrintHeadEventHandler m_OnSheetAtPrintHeadDelegate;
		public _IScanningManagerEvents_OnSessionCompleteEventHandler m_OnSessionCompleteDelegate;
		public _IScanningManagerEvents_OnScanErrorEventHandler m_OnScanErrorDelegate;
		public _IScanningManagerEvents_OnGeneralErrorEventHandler m_OnGeneralErrorDelegate;
		public _IScanningManagerEvents_OnDiagDataAvailableEventHandler m_OnDiagDataAvailableDelegate;
		public _IScanningManagerEvents_OnScannerButtonPressedEventHandler m_OnScannerButtonPressedDelegate;
		public _IScanningManagerEvents_SessionInitEventHandler m_SessionInitDelegate;
		public _IScanningManagerEvents_SheetAcquiredEventHandler m_SheetAcquiredDelegate;
		public _IScanningManagerEvents_FormIdentifiedEventHandler m_FormIdentifiedDelegate;
		public _IScanningManagerEvents_ResolvedEventHandler m_ResolvedDelegate;
		public _IScanningManagerEvents_PreScoreEventHandler m_PreScoreDelegate;
		public _IScanningManagerEvents_XPrintEventHandler m_XPrintDelegate;
		public _IScanningManagerEvents_ClipEventHandler m_ClipDelegate;
		public _IScanningManagerEvents_DocStackedEventHandler m_DocStackedDelegate;
		public _IScanningManagerEvents_DocCompleteEventHandler m_DocCompleteDelegate;
		public _IScanningManagerEvents_DocRejectedEventHandler m_DocRejectedDelegate;
		public _IScanningManagerEvents_DiagDataAvailableEventHandler m_DiagDataAvailableDelegate;
		public _IScanningManagerEvents_ServerMessageBoxEventHandler m_ServerMessageBoxDelegate;
		public _IScanningManagerEvents_ScanErrorEventHandler m_ScanErrorDelegate;
		public _IScanningManagerEvents_ScannerButtonPressedEventHandler m_ScannerButtonPressedDelegate;
		public _IScanningManagerEvents_SessionCompleteEventHandler m_SessionCompleteDelegate;
		public _IScanningManagerEvents_DocInitEventHandler m_DocInitDelegate;
		public _IScanningManagerEvents_DocCancelledEventHandler m_DocCancelledDelegate;
		public _IScanningManagerEvents_PreTerminateEventHandler m_PreTerminateDelegate;
		public _IScanningManagerEvents_SheetStackedEventHandler m_SheetStackedDelegate;
		public _IScanningManagerEvents_SheetCancelledEventHandler m_SheetCancelledDelegate;
		public _IScanningManagerEvents_SheetInitEventHandler m_SheetInitDelegate;
		public _IScanningManagerEvents_SheetCompleteEventHandler m_SheetCompleteDelegate;
		public _IScanningManagerEvents_ScannerSearchEventHandler m_ScannerSearchDelegate;
		public _IScanningManagerEvents_ScannerFoundEventHandler m_ScannerFoundDelegate;
		public _IScanningManagerEvents_WaitEventHandler m_WaitDelegate;
	}
}
