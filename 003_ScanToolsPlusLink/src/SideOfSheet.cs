namespace ScanToolsPlusLink
{
	/// <summary>
	/// The side of a sheet that a clip or a bubble is on.
	/// </summary>
	public enum SideOfSheet
	{
	}
}
