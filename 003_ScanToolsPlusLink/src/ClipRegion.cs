/*
 * Sequential rectangle on one sheet side, given as a start point and spans; its fields match
 * ClipHelperClass's raw coordinate arguments.
 */
using System.Runtime.InteropServices;

namespace ScanToolsPlusLink
{
	[StructLayout(LayoutKind.Sequential, Pack = 4)]
	public struct ClipRegion
	{
		public int xStart;
		public int yStart;
		public int cxSpan;
		public int cySpan;
		public SideOfSheet SideOfSheet;
	}
}
