/*
 * Dual COM interface, callable early-bound or through IDispatch, that writes a clip image to a
 * named file or to a caller-supplied IStream; ClipClass implements it with the same DispIds.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace ScanToolsPlusLink
{
	[Guid("A223CE20-0C47-4CD3-82A3-74FBC6C824E6")]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
	[ComImport]
	public interface IClip
	{
		[DispId(2)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void WriteToFile([In] [MarshalAs(UnmanagedType.BStr)] string ImageFile);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(15)]
		void WriteToStream([In] [MarshalAs(UnmanagedType.Interface)] IStream pStream);
	}
}
