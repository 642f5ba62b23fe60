/*
 * Three mark styles a BubbleValue can carry, numbered 0 to 2.
 */
namespace ScanToolsPlusLink
{
	public enum BubbleType
	{
		btBubble,
		btCheckMark,
		btTickMark
	}
}
