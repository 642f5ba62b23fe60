/*
 * Sequential, 4-byte-packed settings record taken by reference by every ClipHelperClass method
 * ending in 2. It embeds a ClipRegion and adds compression, depth, rotation and threshold options.
 * The field order is the native layout, so reordering fields breaks marshaling.
 */
using System.Runtime.InteropServices;

namespace ScanToolsPlusLink
{
	[StructLayout(LayoutKind.Sequential, Pack = 4)]
	public struct ClipAttributes
	{
		public ClipCoordinateSpace ClipCoordinateSpace;
		public UnitOfMeasure UnitOfMeasure;
		public ClipRegion ClipRegion;
		public ClipCompressionMethod CompressionMethod;
		public ClipDepth ClipDepth;
		public short CombineWithForm;
		public ClipRotation ClipRotation;
		public short BitoneEdgeContrastEnhancement;
		public BitoneThresholdType BitoneThresholdType;
		public int ManualBitoneThreshold;
		public short EnableBackgroundOffset;
		public int BackgroundOffset;
		public int JpegQuality;
		public short Archive;
		public int Tag;
	}
}
