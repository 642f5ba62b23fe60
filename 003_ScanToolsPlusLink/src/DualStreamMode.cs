/*
 * Three modes, numbered 0 to 2; Disabled is the zero default.
 */
namespace ScanToolsPlusLink
{
	public enum DualStreamMode
	{
		Disabled,
		TrueColor,
		NonDroppedBitone
	}
}
