/*
 * Creatable COM class that is opened with an AppDefFile and a master clip file and then walked.
 * MoveNext advances and returns a bool, and Reset restarts the walk. GetClip fetches a Clip by its
 * int Tag, and Close takes no arguments.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace ScanToolsPlusLink
{
	[Guid("49CA0EFA-47C1-4BC8-9469-7E1EE1520CD5")]
	[ClassInterface(ClassInterfaceType.None)]
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	[ComImport]
	public class ClipServerClass : IClipServer, ClipServer
	{
		[DispId(1)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Open([In] [MarshalAs(UnmanagedType.BStr)] string AppDefFile, [In] [MarshalAs(UnmanagedType.BStr)] string MasterClipFile);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(3)]
		public virtual extern void Close();

		[DispId(4)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern bool MoveNext();

		[DispId(6)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Reset();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(9)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern Clip GetClip([In] int Tag);
	}
}
