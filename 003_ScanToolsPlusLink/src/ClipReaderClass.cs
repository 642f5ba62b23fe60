/*
 * Creatable COM class that reads clips back from stored clip data. Open takes an AppDefFile plus
 * an IStream source, while Open2 takes the same file plus a clip file path. Read takes no
 * arguments, so it depends on the source set by an earlier Open or Open2, and Close takes none
 * either.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace ScanToolsPlusLink
{
	[Guid("E93D8DD2-3E00-4041-B6D5-FFE4D9A84C13")]
	[ClassInterface(ClassInterfaceType.None)]
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	[ComImport]
	public class ClipReaderClass : IClipReader, ClipReader
	{
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1)]
		public virtual extern void Open([In] [MarshalAs(UnmanagedType.BStr)] string AppDefFile, [In] [MarshalAs(UnmanagedType.Interface)] IStream BaseStream);

		[DispId(2)]
		[return: MarshalAs(UnmanagedType.Interface)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern Clip Read();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(3)]
		public virtual extern void Close();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(4)]
		public virtual extern void Open2([In] [MarshalAs(UnmanagedType.BStr)] string AppDefFile, [In] [MarshalAs(UnmanagedType.BStr)] string ClipFile);
	}
}
