/*
 * Nine clip depths, numbered 0 to 8, including several NonDropped variants.
 */
namespace ScanToolsPlusLink
{
	public enum ClipDepth
	{
		cdBitone,
		cd4Bit,
		cd8Bit,
		cd8BitFull,
		cd24Bit,
		cd24BitNonDropped,
		cdBitoneNonDropped,
		cd4BitNonDropped,
		cd8BitNonDropped
	}
}
