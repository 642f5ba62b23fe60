namespace ScanToolsPlusLink
{
	/// <summary>
	/// The scanner's hardware settings: IScanner.GetScannerConfig returns them, the caller changes
	/// them and hands them to the manager's ConfigureScanner. The flags are 0 or 1.
	/// </summary>
	public interface HardwareConfig
	{
		int Model { get; set; }
		int BaudRate { get; set; }
		int Parity { get; set; }
		int DataBits { get; set; }
		int StopBits { get; set; }
		int Timeout { get; set; }
		int DisableTransportPrinter { get; set; }
		int WriteOperationsLog { get; set; }
		int DisableBarcodeReader { get; set; }
		int DisableSelectStacker { get; set; }
	}
}
