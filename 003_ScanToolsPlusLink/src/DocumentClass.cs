/*
 * COM document object whose single member passes an SQL statement string to the native side and
 * returns the answer as a string.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace ScanToolsPlusLink
{
	[Guid("74C8CCE2-1EC8-405E-9BA4-224FB072C901")]
	[ClassInterface(ClassInterfaceType.None)]
	[ComImport]
	public class DocumentClass : IDocument, Document
	{
		[DispId(13)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string ExecuteQuery([In] [MarshalAs(UnmanagedType.BStr)] string SQLStatement);
	}
}
