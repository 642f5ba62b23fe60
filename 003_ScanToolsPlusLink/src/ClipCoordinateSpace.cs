/*
 * Four coordinate spaces selectable through ClipAttributes, numbered 0 to 3.
 */
namespace ScanToolsPlusLink
{
	public enum ClipCoordinateSpace
	{
		csOmr,
		csWorld,
		csPixel,
		csHybrid
	}
}
