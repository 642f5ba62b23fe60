using System.Runtime.InteropServices;

namespace ScanToolsPlusLink
{
	/// <summary>
	/// What GetImageInfo reports about a page image.
	/// </summary>
	[StructLayout(LayoutKind.Sequential, Pack = 4)]
	public struct ImageInfo
	{
	}
}
