/*
 * COM collection of clips that can be used in foreach. DispId -4 marks the standard new-enum
 * member, and the custom marshaler turns the native IEnumVARIANT into a .NET IEnumerator.
 */
using System.Collections;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace ScanToolsPlusLink
{
	[Guid("FD576DE1-01D2-4C71-9872-B5843CF923B4")]
	[ClassInterface(ClassInterfaceType.None)]
	[ComImport]
	public class ClipsClass : IClips, Clips, IEnumerable
	{
		[DispId(-4)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		public virtual extern IEnumerator GetEnumerator();
	}
}
