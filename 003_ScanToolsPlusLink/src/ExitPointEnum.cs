/*
 * Exit-point event codes. Names without an explicit value continue from the value before them, so
 * DOCINIT is 16 and SCANNERSEARCHCOMPLETE is 31, and the declaration order does not follow the
 * numeric order.
 */
namespace ScanToolsPlusLink
{
	public enum ExitPointEnum
	{
		L_EVENT_NOTINEXIT,
		L_EVENT_INIT,
		L_EVENT_ACQUIRE,
		L_EVENT_DOCCHK,
		L_EVENT_RESOLVE,
		L_EVENT_PRESCORE = 7,
		L_EVENT_XPRINT = 5,
		L_EVENT_DOCDONE = 6,
		L_EVENT_PRECONVERTHDR = 8,
		L_EVENT_POSTCONVERTHDR = 9,
		L_EVENT_PRECONVERT = 10,
		/// <summary>
		/// PRECONVERT_OMR shares 9 with POSTCONVERTHDR, PRECORRECT_OMR shares 8 with PRECONVERTHDR,
		/// and PRECNVT shares 10 with PRECONVERT. Converting such a number back to a name may give
		/// either alias.
		/// </summary>
		L_EVENT_PRECONVERT_OMR = 9,
		L_EVENT_PRECNVT = 10,
		L_EVENT_POSTCONVERT = 11,
		L_EVENT_SHEETDONE = 12,
		L_EVENT_POSTDOCDONE = 13,
		L_EVENT_PRECORRECT = 14,
		L_EVENT_PRECORRECT_OMR = 8,
		L_EVENT_DOCLIP = 15,
		L_EVENT_DOCINIT,
		L_EVENT_DOCCANCELLED,
		L_EVENT_PRETERMINATE,
		L_EVENT_SHEETSTACKED,
		L_EVENT_SHEETINIT,
		L_EVENT_SHEETCANCELLED,
		L_EVENT_SHEETCOMPLETE,
		L_EVENT_DOCCOMPLETE,
		L_EVENT_SESSIONCOMPLETE,
		L_EVENT_WAIT,
		L_EVENT_DOCREJECTED,
		L_EVENT_SCANNERBUTTONPRESSED,
		L_EVENT_SERVERMESSAGEBOX,
		L_EVENT_SCANNERSEARCH,
		L_EVENT_SCANNERFOUND,
		L_EVENT_SCANNERSEARCHCOMPLETE,
		L_EVENT_ONERROR = 98,
		L_EVENT_CLEANUP = 99
	}
}
