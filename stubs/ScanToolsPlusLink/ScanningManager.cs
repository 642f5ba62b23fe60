// Stand-in for the scanner runtime: the scanning manager and its objects, scanning sheets from files.
using System;
using System.Configuration;
using System.IO;

namespace ScanToolsPlusLink
{
	/// <summary>
	/// The scanning manager. Its scanner's hopper is a folder (appSettings key ScannerSheets, by
	/// default Sheets in the program's folder) in which each sheet is a record file name.txt, whose
	/// first line is the data record the scanner reads off the sheet, and its page images name_1.jpg
	/// and name_2.jpg. Scan feeds the sheets in name order: it copies the page images into the
	/// session's data directory, writes their paths into the record (positions 191 and 291, 100
	/// characters each) and raises OnSheetAtPrintHead, XPrint, OnDocComplete and DocComplete; when
	/// the hopper is empty it raises SessionComplete, so a hopper with no sheet ends the session at
	/// once. A fed sheet goes to the hopper's done folder, as paper goes to the stacker, so a second
	/// scan does not feed it again.
	/// </summary>
	public class ScanningManager
	{
		private Scanner scanner = new Scanner();
		private L_PORT_ENUM port;
		private int windowHandle;
		private KernelErrorMode errorMode;
		private bool stopping;
		private int sheetCount;

		public event _IScanningManagerEvents_OnSheetAtPrintHeadEventHandler OnSheetAtPrintHead;
		public event _IScanningManagerEvents_XPrintEventHandler XPrint;
		public event _IScanningManagerEvents_OnDocCompleteEventHandler OnDocComplete;
		public event _IScanningManagerEvents_DocCompleteEventHandler DocComplete;
		public event _IScanningManagerEvents_SessionCompleteEventHandler SessionComplete;

		public string License { get; set; }

		public Scanner ActiveScanner
		{
			get { return scanner; }
		}

		public void SetClientWindowHandle(int hWnd)
		{
			windowHandle = hWnd;
		}

		public void SetKernelErrorMode(KernelErrorMode mode)
		{
			errorMode = mode;
		}

		public void ConfigureScanner(L_PORT_ENUM port, HardwareConfig config)
		{
			this.port = port;
			scanner.Config = config;
		}

		/// <summary>
		/// The ports with a scanner: the one the scanner was configured on.
		/// </summary>
		public int GetPortsWithScanners(int options)
		{
			return (int)port;
		}

		/// <summary>
		/// The stand-in scanner has no hardware to test.
		/// </summary>
		public void Diagnose(L_DIAGMODE_ENUM mode, L_PORT_ENUM port)
		{
		}

		/// <summary>
		/// Ends the session once the sheet being fed is complete.
		/// </summary>
		public void Stop(L_WHENTOSTOP_ENUM when)
		{
			stopping = true;
		}

		public void Quit()
		{
			stopping = true;
			scanner = null;
		}

		public void Scan(SessionInfo session, int options)
		{
			string hopper = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, Native(ConfigurationManager.AppSettings["ScannerSheets"] ?? "Sheets"));
			string[] sheets = Directory.Exists(hopper) ? Directory.GetFiles(hopper, "*.txt") : new string[0];
			Array.Sort(sheets, StringComparer.Ordinal);
			stopping = false;
			foreach (string sheet in sheets)
			{
				if (stopping)
					break;
				string[] lines = File.ReadAllLines(sheet);
				string record = lines.Length > 0 ? lines[0] : "";
				sheetCount++;
				for (int page = 1; page <= 2; page++)
				{
					if (!File.Exists(PageImage(sheet, page)))
						continue;
					string image = Path.GetFullPath(Path.Combine(Native(session.DataDirectory ?? ""), sheetCount.ToString("000000") + "P" + page + ".jpg"));
					File.Copy(PageImage(sheet, page), image, true);
					// The record holds Windows paths; a longer path keeps its end, the file name.
					image = image.Replace('/', '\\');
					image = image.Length > 100 ? image.Substring(image.Length - 100) : image.PadRight(100);
					record = record.PadRight(390).Remove(90 + 100 * page, 100).Insert(90 + 100 * page, image);
				}
				OutputClass output = new OutputClass(record);
				if (OnSheetAtPrintHead != null)
					OnSheetAtPrintHead(output);
				if (XPrint != null)
					XPrint(output);
				if (OnDocComplete != null)
					OnDocComplete(output);
				if (DocComplete != null)
					DocComplete(output);
				string stacker = Directory.CreateDirectory(Path.Combine(hopper, "done")).FullName;
				foreach (string file in new string[] { sheet, PageImage(sheet, 1), PageImage(sheet, 2) })
				{
					if (!File.Exists(file))
						continue;
					File.Delete(Path.Combine(stacker, Path.GetFileName(file)));
					File.Move(file, Path.Combine(stacker, Path.GetFileName(file)));
				}
			}
			if (SessionComplete != null)
				SessionComplete(new OutputClass(null));
		}

		/// <summary>
		/// The program's settings write paths with backslashes.
		/// </summary>
		private static string Native(string path)
		{
			return path.Replace('\\', Path.DirectorySeparatorChar);
		}

		private static string PageImage(string sheet, int page)
		{
			return Path.ChangeExtension(sheet, null) + "_" + page + ".jpg";
		}
	}

	public class ScanningManagerClass : ScanningManager
	{
	}

	/// <summary>
	/// The settings of one scanning session.
	/// </summary>
	public class SessionInfo
	{
		/// <summary>
		/// The application definition: its file name, or its number.
		/// </summary>
		public object Application { get; set; }
		public L_MARKTHRESH_ENUM MarkThreshold { get; set; }
		public L_DISCMARGIN_ENUM DiscriminationMargin { get; set; }
		public L_LIGHT_SOURCE_ENUM LightSource { get; set; }
		public string ApplicationDirectory { get; set; }
		public string ProfileDirectory { get; set; }
		public string DataDirectory { get; set; }
		public bool Synchronous { get; set; }
	}

	public class SessionInfoClass : SessionInfo
	{
	}

	public class Scanner : IScanner
	{
		internal HardwareConfig Config = new HardwareConfigClass();

		public HardwareConfig GetScannerConfig()
		{
			return Config;
		}
	}

	internal class HardwareConfigClass : HardwareConfig
	{
		public int Model { get; set; }
		public int BaudRate { get; set; }
		public int Parity { get; set; }
		public int DataBits { get; set; }
		public int StopBits { get; set; }
		public int Timeout { get; set; }
		public int DisableTransportPrinter { get; set; }
		public int WriteOperationsLog { get; set; }
		public int DisableBarcodeReader { get; set; }
		public int DisableSelectStacker { get; set; }
	}

	/// <summary>
	/// One fed sheet, a document of one sheet: the record, and the text the transport printer stamps.
	/// With no record it is the argument of SessionComplete.
	/// </summary>
	internal class OutputClass : ScanEventArgs, DocOutput, SheetOutput
	{
		private readonly string record;

		public OutputClass(string record)
		{
			this.record = record;
		}

		public DocOutput Document
		{
			get { return record == null ? null : this; }
		}

		public SheetOutput Sheet
		{
			get { return record == null ? null : this; }
		}

		public string DataRecordInNCSFormat
		{
			get { return record; }
		}

		public string PartialDataRecordinNCSFormat
		{
			get { return record; }
		}

		public string PrintString { get; set; }
	}
}
