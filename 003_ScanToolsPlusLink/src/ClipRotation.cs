/*
 * Four rotation steps, numbered 0 to 3, chosen through ClipAttributes.
 */
namespace ScanToolsPlusLink
{
	public enum ClipRotation
	{
		rotNone,
		rot90,
		rot180,
		rot270
	}
}
