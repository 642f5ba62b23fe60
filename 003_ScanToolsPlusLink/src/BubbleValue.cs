/*
 * Pairs an OMR level with its mark style, laid out sequentially for interop.
 */
using System.Runtime.InteropServices;

namespace ScanToolsPlusLink
{
	[StructLayout(LayoutKind.Sequential, Pack = 4)]
	public struct BubbleValue
	{
		public OMRLevel Value;
		public BubbleType Style;
	}
}
