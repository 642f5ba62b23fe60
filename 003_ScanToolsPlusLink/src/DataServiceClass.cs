/*
 * Creatable, aggregatable COM class that is hidden from type-library browsers, as are all four of
 * its members. OpenAsync hands the native side a client context and a callback object, both as
 * IDispatch. LoadDocument turns a record string into a Document, and that Document is the input
 * ShowCorrectionDialog takes before it returns a bool. Close takes no arguments.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace ScanToolsPlusLink
{
	[Guid("A99008C2-EAA9-44ED-BA1A-22609361AB21")]
	[TypeLibType(TypeLibTypeFlags.FAggregatable | TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FCanCreate)]
	[ClassInterface(ClassInterfaceType.None)]
	[ComImport]
	public class DataServiceClass : IDataService, DataService
	{
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(3)]
		public virtual extern void OpenAsync([In] [MarshalAs(UnmanagedType.IDispatch)] object ClientContext, [In] [MarshalAs(UnmanagedType.IDispatch)] object ClientCallback);

		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		[DispId(4)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Close();

		[DispId(5)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		public virtual extern Document LoadDocument([In] [MarshalAs(UnmanagedType.BStr)] string DataRecordInNCSFormat);

		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(6)]
		public virtual extern bool ShowCorrectionDialog([In] [MarshalAs(UnmanagedType.Interface)] Document Document);
	}
}
