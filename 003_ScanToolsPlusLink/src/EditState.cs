/*
 * Five edit states, numbered 0 to 4; esPass is the default value.
 */
namespace ScanToolsPlusLink
{
	public enum EditState
	{
		esPass,
		esFail,
		esReject,
		esClear,
		esOnlineCorr
	}
}
