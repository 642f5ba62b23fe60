/*
 * Six compression choices for written clips, numbered 0 through 5.
 */
namespace ScanToolsPlusLink
{
	public enum ClipCompressionMethod
	{
		cpmNone,
		cpmPackBitsRLE,
		cpmGroup3,
		cpmGroup4,
		cpmJPEG,
		cpmLZW
	}
}
