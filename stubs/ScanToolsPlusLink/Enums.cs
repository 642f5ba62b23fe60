// Stand-in for the scanner runtime: the enumerations its callers use.
namespace ScanToolsPlusLink
{
	/// <summary>
	/// How the scanner kernel reports its errors. 0, which most callers pass, keeps it silent.
	/// </summary>
	public enum KernelErrorMode
	{
		skemPopup = 1
	}

	/// <summary>
	/// Port bits, as ScannerConfigMapper.PortFromString and NoOfPorts read them.
	/// </summary>
	public enum L_PORT_ENUM
	{
		L_PORT_CURRENT = 0,
		L_PORT_UNDEFINED = 0,
		L_PORT_COM1 = 1,
		L_PORT_COM2 = 2,
		L_PORT_COM3 = 4,
		L_PORT_COM4 = 8,
		L_PORT_COM5 = 16,
		L_PORT_COM6 = 32,
		L_PORT_COM7 = 64,
		L_PORT_COM8 = 128,
		L_PORT_COM9 = 256,
		L_PORT_COM10 = 512,
		L_PORT_COM11 = 1024,
		L_PORT_AUX = 2048,
		L_PORT_AUX1 = 4096
	}

	/// <summary>
	/// Indexes into BaudRateAsString's list, where 0 is the current rate; the two slow rates take
	/// the two places that list has no number for.
	/// </summary>
	public enum L_BAUDRATE_ENUM
	{
		L_BAUDRATE_300 = 0,
		L_BAUDRATE_1200 = 1,
		L_BAUDRATE_2400 = 2,
		L_BAUDRATE_4800 = 3,
		L_BAUDRATE_9600 = 4,
		L_BAUDRATE_19200 = 5,
		L_BAUDRATE_38400 = 6,
		L_BAUDRATE_600 = 7
	}

	public enum L_PARITY_ENUM
	{
		L_PARITY_ODD = 1,
		L_PARITY_EVEN = 2,
		L_PARITY_NONE = 3
	}

	public enum L_STOPBITS_ENUM
	{
		L_STOPBITS_1 = 1,
		L_STOPBITS_2 = 2
	}

	public enum L_DATABITS_ENUM
	{
		L_DATABITS_7 = 1,
		L_DATABITS_8 = 2
	}

	public enum L_DATA_FILE_OPTION_ENUM
	{
		L_DATA_REPLACE = 1,
		L_DATA_REPLACE_ATSERNO = 2,
		L_DATA_APPEND = 3
	}

	/// <summary>
	/// The L_SM_ names are the models as the configuration form lists them; the code does not say
	/// which model each one is. They are given, in the form's order, the models ModelAsString names:
	/// the two Dresser forms, which the form offers only where documents are read by the OMR tool,
	/// are the two Document models.
	/// </summary>
	public enum L_SCANNERMODEL_ENUM
	{
		L_SCANNER_MODEL_IL20,
		L_SCANNER_MODEL_IL30,
		L_SCANNER_MODEL_IL2,
		L_SCANNER_MODEL_IL4,
		L_SCANNER_MODEL_OPSCAN2A,
		L_SCANNER_MODEL_OPSCAN3,
		L_SCANNER_MODEL_OPSCAN4,
		L_SCANNER_MODEL_OPSCAN5,
		L_SCANNER_MODEL_OPSCAN7,
		L_SCANNER_MODEL_OPSCAN9010M,
		L_SCANNER_MODEL_OPSCAN10,
		L_SCANNER_MODEL_OPSCAN15_21,
		L_SCANNER_MODEL_5000i_IL70,
		L_SCANNER_MODEL_EZDATA,
		DOCIMP,
		DOCSCAN,
		L_SM_ISIS = L_SCANNER_MODEL_OPSCAN4,
		L_SM_EZDATA = L_SCANNER_MODEL_EZDATA,
		L_SM_TWAIN = L_SCANNER_MODEL_IL20,
		L_SM_ISIS4 = L_SCANNER_MODEL_IL4,
		L_SM_ISIS420 = L_SCANNER_MODEL_IL30,
		L_SM_ISIS600 = L_SCANNER_MODEL_IL2,
		L_SM_ISIS430 = L_SCANNER_MODEL_OPSCAN2A,
		L_SM_ISIS610 = L_SCANNER_MODEL_OPSCAN3,
		L_SM_ISIS810 = L_SCANNER_MODEL_OPSCAN5,
		L_SM_ISIS820 = L_SCANNER_MODEL_OPSCAN7,
		L_SM_ISIS620 = L_SCANNER_MODEL_OPSCAN9010M,
		L_SM_ISIS630 = L_SCANNER_MODEL_OPSCAN10,
		L_SM_ISIS820_IR = L_SCANNER_MODEL_OPSCAN15_21,
		L_SM_DRESSER_FORM = DOCIMP,
		L_SM_DRESSER_DEAR_USER_FORM = DOCSCAN
	}

	/// <summary>
	/// The form lists the L_MT_ and L_AUTO_IR_ names; each is one of the thresholds
	/// MarkThresholdAsString names: 1 to 8 are 3 to 10, and a high automatic threshold is DARK.
	/// </summary>
	public enum L_MARKTHRESH_ENUM
	{
		L_MARKTHRESH_3 = 3,
		L_MARKTHRESH_4,
		L_MARKTHRESH_5,
		L_MARKTHRESH_6,
		L_MARKTHRESH_7,
		L_MARKTHRESH_8,
		L_MARKTHRESH_9,
		L_MARKTHRESH_10,
		L_MARKTHRESH_DARK,
		L_MARKTHRESH_NORMAL,
		L_MARKTHRESH_LIGHT,
		L_MARKTHRESH_INAPP,
		L_MT_1 = L_MARKTHRESH_3,
		L_MT_2 = L_MARKTHRESH_4,
		L_MT_3 = L_MARKTHRESH_5,
		L_MT_4 = L_MARKTHRESH_6,
		L_MT_5 = L_MARKTHRESH_7,
		L_MT_6 = L_MARKTHRESH_8,
		L_MT_7 = L_MARKTHRESH_9,
		L_MT_8 = L_MARKTHRESH_10,
		L_AUTO_IR_HIGH = L_MARKTHRESH_DARK,
		L_AUTO_IR_MEDIUM = L_MARKTHRESH_NORMAL,
		L_AUTO_IR_LOW = L_MARKTHRESH_LIGHT,
		L_AUTO_IR_OFF = L_MARKTHRESH_INAPP
	}

	/// <summary>
	/// The form lists margins of 0.5 to 6.5 and the L_LOW_IR_ names; each is one of the margins
	/// DiscMarginAsString names: 0.5 to 6.5 are 3 to 15.
	/// </summary>
	public enum L_DISCMARGIN_ENUM
	{
		L_DISCMARGIN_3 = 3,
		L_DISCMARGIN_4,
		L_DISCMARGIN_5,
		L_DISCMARGIN_6,
		L_DISCMARGIN_7,
		L_DISCMARGIN_8,
		L_DISCMARGIN_9,
		L_DISCMARGIN_10,
		L_DISCMARGIN_11,
		L_DISCMARGIN_12,
		L_DISCMARGIN_13,
		L_DISCMARGIN_14,
		L_DISCMARGIN_15,
		L_DISCMARGIN_HIGH,
		L_DISCMARGIN_MEDIUM,
		L_DISCMARGIN_LOW,
		L_DISCMARGIN_INAPP,
		L_DM_POINT5 = L_DISCMARGIN_3,
		L_DM_1 = L_DISCMARGIN_4,
		L_DM_1_POINT5 = L_DISCMARGIN_5,
		L_DM_2 = L_DISCMARGIN_6,
		L_DM_2_POINT5 = L_DISCMARGIN_7,
		L_DM_3 = L_DISCMARGIN_8,
		L_DM_3_POINT5 = L_DISCMARGIN_9,
		L_DM_4 = L_DISCMARGIN_10,
		L_DM_4_POINT5 = L_DISCMARGIN_11,
		L_DM_5 = L_DISCMARGIN_12,
		L_DM_5_POINT5 = L_DISCMARGIN_13,
		L_DM_6 = L_DISCMARGIN_14,
		L_DM_6_POINT5 = L_DISCMARGIN_15,
		L_LOW_IR_HIGH = L_DISCMARGIN_HIGH,
		L_LOW_IR_MEDIUM = L_DISCMARGIN_MEDIUM,
		L_LOW_IR_LOW = L_DISCMARGIN_LOW,
		L_LOW_IR_OFF = L_DISCMARGIN_INAPP
	}

	/// <summary>
	/// 16 and 32 are the values the INI's LightSource key holds for pencil and ink.
	/// </summary>
	public enum L_LIGHT_SOURCE_ENUM
	{
		L_LIGHT_IR,
		L_LIGHT_GREEN = 16,
		L_LIGHT_RED = 32
	}

	public enum L_DIAGMODE_ENUM
	{
		L_DIAGMODE_QUICK
	}

	public enum L_WHENTOSTOP_ENUM
	{
		L_STOPWHENCOMPLETE = 2
	}
}
