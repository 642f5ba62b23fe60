/*
 * COM-imported helper that cuts clips out of a page image and delivers each one as a file, a
 * caller-supplied IStream, a returned IStream or a returned Clip. The methods fall into families
 * by how they name the area: a ClipRegion (no suffix), a full ClipAttributes record (suffix 2),
 * separate coordinates plus SideOfSheet (suffix 3, and GetClip4 by reference), or a SideOfSheet
 * alone (suffix 4, and GetClip5). Every member is an extern InternalCall, so each call forwards to
 * the native object. The DispIds identify members for late-bound callers and must stay as
 * declared.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace ScanToolsPlusLink
{
	[Guid("42F41D84-2BBC-42CF-9915-01AE577505CF")]
	[ClassInterface(ClassInterfaceType.None)]
	[ComImport]
	public class ClipHelperClass : IClipHelper, ClipHelper
	{
		[DispId(6)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void WriteClipToFile([In] ref ClipRegion ClipRegion, [In] [MarshalAs(UnmanagedType.BStr)] string FileName);

		/// <summary>
		/// The returned Clip is the interface that ClipClass implements, so the image can be
		/// written later instead of at once as the Write methods do.
		/// </summary>
		[DispId(7)]
		[return: MarshalAs(UnmanagedType.Interface)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern Clip GetClip([In] ref ClipRegion ClipRegion);

		[DispId(8)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void WriteClipToStream([In] ref ClipRegion ClipRegion, [In] [MarshalAs(UnmanagedType.Interface)] IStream Stream);

		[DispId(12)]
		[return: MarshalAs(UnmanagedType.Interface)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern IStream GetClipAsStream([In] ref ClipRegion ClipRegion);

		/// <summary>
		/// ClipAttributes carries the region together with compression, depth, rotation and
		/// threshold settings. The suffix-2 forms can therefore choose the output format, which the
		/// region-only forms take no settings for.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(14)]
		public virtual extern void WriteClipToStream2([In] ref ClipAttributes ClipAttributes, [In] [MarshalAs(UnmanagedType.Interface)] IStream Stream);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(15)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern Clip GetClip2([In] ref ClipAttributes ClipAttributes);

		[DispId(16)]
		[return: MarshalAs(UnmanagedType.Interface)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern IStream GetClipAsStream2([In] ref ClipAttributes ClipAttributes);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(17)]
		public virtual extern void WriteClipToFile2([In] ref ClipAttributes ClipAttributes, [In] [MarshalAs(UnmanagedType.BStr)] string FileName);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(18)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern Clip GetClip3([In] int xStart, [In] int yStart, [In] int cxSpan, [In] int cySpan, [In] SideOfSheet SideOfSheet);

		/// <summary>
		/// Takes the same arguments as GetClip3, but each coordinate is passed by reference, so the
		/// native side receives addresses rather than values.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(19)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern Clip GetClip4([In] ref int xStart, [In] ref int yStart, [In] ref int cxSpan, [In] ref int cySpan, [In] SideOfSheet SideOfSheet);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(20)]
		public virtual extern void WriteClipToFile3([In] int xStart, [In] int yStart, [In] int cxSpan, [In] int cySpan, [In] SideOfSheet SideOfSheet, [In] [MarshalAs(UnmanagedType.BStr)] string FileName);

		/// <summary>
		/// Returns an int for the region instead of an image; EvaluateGraybox2 and EvaluateGraybox3
		/// return the same type for an attributes record or for raw coordinates.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610743851)]
		public virtual extern int EvaluateGraybox([In] ref ClipRegion ClipRegion);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610743852)]
		public virtual extern int EvaluateGraybox2([In] ref ClipAttributes ClipAttributes);

		[DispId(1610743853)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern int EvaluateGraybox3([In] int xStart, [In] int yStart, [In] int cxSpan, [In] int cySpan, [In] SideOfSheet SideOfSheet);

		/// <summary>
		/// Names no area; the ImageInfo struct is handed to the native side by reference.
		/// </summary>
		[DispId(1610743854)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void GetImageInfo([In] ref ImageInfo pVal);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610743855)]
		public virtual extern void WriteClipToStream3([In] int xStart, [In] int yStart, [In] int cxSpan, [In] int cySpan, [In] SideOfSheet SideOfSheet, [In] [MarshalAs(UnmanagedType.Interface)] IStream Stream);

		/// <summary>
		/// Side-only forms take no rectangle, only the SideOfSheet to use.
		/// </summary>
		[DispId(1610743856)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void WriteClipToStream4([In] SideOfSheet SideOfSheet, [In] [MarshalAs(UnmanagedType.Interface)] IStream Stream);

		[DispId(1610743857)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void WriteClipToFile4([In] SideOfSheet SideOfSheet, [In] [MarshalAs(UnmanagedType.BStr)] string FileName);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610743858)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern IStream GetClipAsStream3([In] int xStart, [In] int yStart, [In] int cxSpan, [In] int cySpan, [In] SideOfSheet SideOfSheet);

		[DispId(1610743859)]
		[return: MarshalAs(UnmanagedType.Interface)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern IStream GetClipAsStream4([In] SideOfSheet SideOfSheet);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610743860)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern Clip GetClip5([In] SideOfSheet SideOfSheet);
	}
}
