namespace ScanToolsPlusLink
{
	/// <summary>
	/// The unit of a clip's coordinates.
	/// </summary>
	public enum UnitOfMeasure
	{
	}
}
