using System.Runtime.InteropServices;

namespace ScanToolsPlusLink
{
	/// <summary>
	/// A point on the sheet, an element of the timing-mark and bubble-offset arrays.
	/// </summary>
	[StructLayout(LayoutKind.Sequential, Pack = 4)]
	public struct Location
	{
	}
}
