/*
 * Five bitone threshold modes, implicitly numbered 0 through 4 in order.
 */
namespace ScanToolsPlusLink
{
	public enum BitoneThresholdType
	{
		dataHandPrint,
		dataMachinePrint,
		dataOmr,
		dataPicture,
		dataManualBitone
	}
}
