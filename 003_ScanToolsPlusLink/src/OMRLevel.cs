namespace ScanToolsPlusLink
{
	/// <summary>
	/// The read level of one bubble.
	/// </summary>
	public enum OMRLevel
	{
	}
}
