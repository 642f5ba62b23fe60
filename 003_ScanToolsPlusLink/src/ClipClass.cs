/*
 * COM-imported class whose two extern methods forward to the native clip object. They write the
 * clip image either to a named file or into a caller-supplied IStream, using the same DispIds that
 * IClip declares.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace ScanToolsPlusLink
{
	[Guid("A5F96B9D-00D2-450D-B93D-FA5C7C06B79B")]
	[ClassInterface(ClassInterfaceType.None)]
	[ComImport]
	public class ClipClass : IClip, Clip
	{
		[DispId(2)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void WriteToFile([In] [MarshalAs(UnmanagedType.BStr)] string ImageFile);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(15)]
		public virtual extern void WriteToStream([In] [MarshalAs(UnmanagedType.Interface)] IStream pStream);
	}
}
