/*
 * Declares the managed COM interop interfaces that .NET code uses to call a native scanning and
 * clip-imaging component. None of these methods has a managed body: each call is routed by the
 * runtime to the COM object through its DispId and marshaling attributes. The clip helper offers
 * several overloads of the same operations: get a clip, get it as an IStream, write it to an
 * IStream or a file, and evaluate a graybox. The overloads differ only in how the area is given: a
 * ClipRegion, a ClipAttributes, four integers plus a SideOfSheet, or a SideOfSheet alone. The
 * other interfaces pass BSTR strings, IStream pointers and the shared Clip and SideOfSheet types
 * across the same boundary.
 */
namespace ScanToolsPlusLink {
    using System;
    using System.Collections;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// ComImport marks the interface as defined by the native type library. The Guid is the
    /// interface identifier the runtime asks for when it casts a COM object to this type, so it
    /// must match the native definition exactly or the cast fails.
    /// </summary>
    [ComImport()]
    [TypeLibTypeAttribute(((short)(4160)))]
    [GuidAttribute("C88AFF2F-1747-45C3-BEE4-8C6E7AB2B017")]
    public interface IClipHelper {
        
        /// <summary>
        /// InternalCall, used on every method in this file, means the runtime supplies the call
        /// through COM interop rather than a managed body. Here the ClipRegion is passed by
        /// reference and the file name crosses the boundary as a BSTR.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(6)]
        void WriteClipToFile([In()] ref ClipRegion ClipRegion, [In()] [MarshalAsAttribute(UnmanagedType.BStr)] string FileName);
        
        /// <summary>
        /// The result is marshaled as a COM interface pointer and surfaces as a Clip object.
        /// Nothing is written to a file or stream.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [return: MarshalAsAttribute(UnmanagedType.Interface)]
        [DispIdAttribute(7)]
        Clip GetClip([In()] ref ClipRegion ClipRegion);
        
        /// <summary>
        /// Same region overload, but the output goes into an IStream that the caller creates and
        /// passes in as an interface pointer, rather than into a named file.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(8)]
        void WriteClipToStream([In()] ref ClipRegion ClipRegion, [In()] [MarshalAsAttribute(UnmanagedType.Interface)] IStream Stream);
        
        /// <summary>
        /// Unlike WriteClipToStream, the stream here is produced by the native side and handed back
        /// to the caller as an interface pointer.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [return: MarshalAsAttribute(UnmanagedType.Interface)]
        [DispIdAttribute(12)]
        IStream GetClipAsStream([In()] ref ClipRegion ClipRegion);
        
        /// <summary>
        /// The 2-suffixed methods repeat the region operations but describe the area with a
        /// ClipAttributes struct passed by reference instead of a ClipRegion.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(14)]
        void WriteClipToStream2([In()] ref ClipAttributes ClipAttributes, [In()] [MarshalAsAttribute(UnmanagedType.Interface)] IStream Stream);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [return: MarshalAsAttribute(UnmanagedType.Interface)]
        [DispIdAttribute(15)]
        Clip GetClip2([In()] ref ClipAttributes ClipAttributes);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [return: MarshalAsAttribute(UnmanagedType.Interface)]
        [DispIdAttribute(16)]
        IStream GetClipAsStream2([In()] ref ClipAttributes ClipAttributes);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(17)]
        void WriteClipToFile2([In()] ref ClipAttributes ClipAttributes, [In()] [MarshalAsAttribute(UnmanagedType.BStr)] string FileName);
        
        /// <summary>
        /// The 3-suffixed overloads take the area as xStart, yStart, cxSpan and cySpan plus a
        /// SideOfSheet, so callers need no struct at all.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [return: MarshalAsAttribute(UnmanagedType.Interface)]
        [DispIdAttribute(18)]
        Clip GetClip3([In()] int xStart, [In()] int yStart, [In()] int cxSpan, [In()] int cySpan, [In()] SideOfSheet SideOfSheet);
        
        /// <summary>
        /// Same parameters as GetClip3, but the four integers are passed by reference, so the
        /// native side receives their addresses. The In attribute limits marshaling to the inbound
        /// direction.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [return: MarshalAsAttribute(UnmanagedType.Interface)]
        [DispIdAttribute(19)]
        Clip GetClip4([In()] ref int xStart, [In()] ref int yStart, [In()] ref int cxSpan, [In()] ref int cySpan, [In()] SideOfSheet SideOfSheet);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(20)]
        void WriteClipToFile3([In()] int xStart, [In()] int yStart, [In()] int cxSpan, [In()] int cySpan, [In()] SideOfSheet SideOfSheet, [In()] [MarshalAsAttribute(UnmanagedType.BStr)] string FileName);
        
        /// <summary>
        /// Returns an int computed by the native side for the region. EvaluateGraybox2 and
        /// EvaluateGraybox3 take the area as ClipAttributes or explicit integers instead.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610743851)]
        int EvaluateGraybox([In()] ref ClipRegion ClipRegion);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610743852)]
        int EvaluateGraybox2([In()] ref ClipAttributes ClipAttributes);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610743853)]
        int EvaluateGraybox3([In()] int xStart, [In()] int yStart, [In()] int cxSpan, [In()] int cySpan, [In()] SideOfSheet SideOfSheet);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610743854)]
        void GetImageInfo([In()] ref ImageInfo pVal);
        
        /// <summary>
        /// Coordinate form of the stream-writing operation. It matches WriteClipToFile3 except that
        /// the target is a caller-supplied IStream.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610743855)]
        void WriteClipToStream3([In()] int xStart, [In()] int yStart, [In()] int cxSpan, [In()] int cySpan, [In()] SideOfSheet SideOfSheet, [In()] [MarshalAsAttribute(UnmanagedType.Interface)] IStream Stream);
        
        /// <summary>
        /// The 4-suffixed overloads take only a SideOfSheet with no region or coordinates, so the
        /// area is not chosen by the caller.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610743856)]
        void WriteClipToStream4([In()] SideOfSheet SideOfSheet, [In()] [MarshalAsAttribute(UnmanagedType.Interface)] IStream Stream);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610743857)]
        void WriteClipToFile4([In()] SideOfSheet SideOfSheet, [In()] [MarshalAsAttribute(UnmanagedType.BStr)] string FileName);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [return: MarshalAsAttribute(UnmanagedType.Interface)]
        [DispIdAttribute(1610743858)]
        IStream GetClipAsStream3([In()] int xStart, [In()] int yStart, [In()] int cxSpan, [In()] int cySpan, [In()] SideOfSheet SideOfSheet);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [return: MarshalAsAttribute(UnmanagedType.Interface)]
        [DispIdAttribute(1610743859)]
        IStream GetClipAsStream4([In()] SideOfSheet SideOfSheet);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [return: MarshalAsAttribute(UnmanagedType.Interface)]
        [DispIdAttribute(1610743860)]
        Clip GetClip5([In()] SideOfSheet SideOfSheet);
    }
    
    /// <summary>
    /// Open takes its source as an IStream, whereas Open2 takes it as a file path. Both also take
    /// an AppDefFile path as a BSTR.
    /// </summary>
    [ComImport()]
    [TypeLibTypeAttribute(((short)(4160)))]
    [GuidAttribute("F874C0B8-87E4-4E32-B607-A6586D8767A3")]
    public interface IClipReader {
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1)]
        void Open([In()] [MarshalAsAttribute(UnmanagedType.BStr)] string AppDefFile, [In()] [MarshalAsAttribute(UnmanagedType.Interface)] IStream BaseStream);
        
        /// <summary>
        /// Returns a Clip interface pointer, with no arguments to pick which one.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [return: MarshalAsAttribute(UnmanagedType.Interface)]
        [DispIdAttribute(2)]
        Clip Read();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(3)]
        void Close();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(4)]
        void Open2([In()] [MarshalAsAttribute(UnmanagedType.BStr)] string AppDefFile, [In()] [MarshalAsAttribute(UnmanagedType.BStr)] string ClipFile);
    }
    
    /// <summary>
    /// MoveNext returns a bool and Reset takes no arguments, in the style of an enumerator. GetClip
    /// looks a clip up by an integer Tag instead of by position.
    /// </summary>
    [ComImport()]
    [TypeLibTypeAttribute(((short)(4160)))]
    [GuidAttribute("56BA89D8-D69F-4492-A437-097F6CF7E04A")]
    public interface IClipServer {
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1)]
        void Open([In()] [MarshalAsAttribute(UnmanagedType.BStr)] string AppDefFile, [In()] [MarshalAsAttribute(UnmanagedType.BStr)] string MasterClipFile);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(3)]
        void Close();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(4)]
        bool MoveNext();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(6)]
        void Reset();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [return: MarshalAsAttribute(UnmanagedType.Interface)]
        [DispIdAttribute(9)]
        Clip GetClip([In()] int Tag);
    }
    
    /// <summary>
    /// Lets C# iterate the collection with foreach. GetEnumerator carries DISPID_NEWENUM, which is
    /// minus four, and EnumeratorToEnumVariantMarshaler wraps the native IEnumVARIANT as a managed
    /// IEnumerator. The new modifier hides the inherited IEnumerable.GetEnumerator so this
    /// COM-backed declaration is the one on the interface.
    /// </summary>
    [ComImport()]
    [TypeLibTypeAttribute(((short)(4160)))]
    [GuidAttribute("771081FF-64B2-4236-92A0-2C7AF37F4865")]
    public interface IClips : System.Collections.IEnumerable {

        /// <summary>
        /// The marshaler is named by assembly-qualified type name, so that exact CustomMarshalers
        /// assembly must load at run time or calls to GetEnumerator fail.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [return: MarshalAsAttribute(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [DispIdAttribute(-4)]
        new System.Collections.IEnumerator GetEnumerator();
    }
    
    [ComImport()]
    [TypeLibTypeAttribute(((short)(4304)))]
    [GuidAttribute("9F120C56-4B08-4BB9-BD17-D0B075FF4C6E")]
    public interface IDataService {
        
        /// <summary>
        /// Both arguments are marshaled as IDispatch pointers. Any object passed here is therefore
        /// reached by the native side through late-bound dispatch, not through a typed interface.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [TypeLibFuncAttribute(((short)(64)))]
        [DispIdAttribute(3)]
        void OpenAsync([In()] [MarshalAsAttribute(UnmanagedType.IDispatch)] object ClientContext, [In()] [MarshalAsAttribute(UnmanagedType.IDispatch)] object ClientCallback);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(4)]
        [TypeLibFuncAttribute(((short)(64)))]
        void Close();
        
        /// <summary>
        /// Takes the record as a single BSTR and returns a Document interface pointer. That
        /// Document is the argument type ShowCorrectionDialog expects.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [TypeLibFuncAttribute(((short)(64)))]
        [return: MarshalAsAttribute(UnmanagedType.Interface)]
        [DispIdAttribute(5)]
        Document LoadDocument([In()] [MarshalAsAttribute(UnmanagedType.BStr)] string DataRecordInZENDAVOFormat);
        
        /// <summary>
        /// Takes a Document as an interface pointer and returns a bool to the caller.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [TypeLibFuncAttribute(((short)(64)))]
        [DispIdAttribute(6)]
        bool ShowCorrectionDialog([In()] [MarshalAsAttribute(UnmanagedType.Interface)] Document Document);
    }
    
    [ComImport()]
    [TypeLibTypeAttribute(((short)(4160)))]
    [GuidAttribute("33894F8C-C82F-4237-9E91-44D02E6DF7D1")]
    public interface IDocument {
        
        /// <summary>
        /// Both the SQL statement and the result are BSTR strings, so any result set comes back as
        /// text whose layout is decided natively.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [return: MarshalAsAttribute(UnmanagedType.BStr)]
        [DispIdAttribute(13)]
        string ExecuteQuery([In()] [MarshalAsAttribute(UnmanagedType.BStr)] string SQLStatement);
    }
    
    [ComImport()]
    [TypeLibTypeAttribute(((short)(4160)))]
    [GuidAttribute("B5F1A14E-4502-41C1-BC5F-35DB8AC2BD50")]
    public interface IOmrBuffer {
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(5)]
        void Display([In()] int bDispReadLevels, [In()] int hwnd);
        
        /// <summary>
        /// GetBubble and SetBubble address one bubble by the Cell, Track and SideOfSheet triple and
        /// exchange a BubbleValue for it.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610743813)]
        BubbleValue GetBubble([In()] int Cell, [In()] int Track, [In()] SideOfSheet sos);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610743815)]
        void SetBubble([In()] int Cell, [In()] int Track, [In()] SideOfSheet sos, [In()] BubbleValue Value);
    }
    
    [ComImport()]
    [TypeLibTypeAttribute(((short)(4160)))]
    [GuidAttribute("35A97BA4-BF40-456F-B9EA-D631D9F27D32")]
    public interface IOmrHelper {
        
        /// <summary>
        /// Takes the same Cell, Track and SideOfSheet triple as the OMR buffer methods, plus a
        /// BubbleType.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610743809)]
        void BuildBubble([In()] int Cell, [In()] int Track, [In()] SideOfSheet sos, [In()] BubbleType bt);
        
        /// <summary>
        /// SpecialName let_ methods are property-put accessors from the type library, exposed as
        /// plain methods. Each takes a SAFEARRAY of VT_RECORD, so the array passed by reference
        /// must hold Location structs.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [SpecialNameAttribute()]
        [DispIdAttribute(1610743810)]
        void let_FrontTimingMarks([In()] [MarshalAsAttribute(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_RECORD, SafeArrayUserDefinedSubType=typeof(Location))] ref System.Array pVal);
        
        /// <summary>
        /// Back-side counterpart of let_FrontTimingMarks, with the same Location array contract.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [SpecialNameAttribute()]
        [DispIdAttribute(1610743813)]
        void let_BackTimingMarks([In()] [MarshalAsAttribute(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_RECORD, SafeArrayUserDefinedSubType=typeof(Location))] ref System.Array pVal);
        
        /// <summary>
        /// Same SAFEARRAY of Location contract as the timing-mark setters, applied to the
        /// front-side bubble offsets.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [SpecialNameAttribute()]
        [DispIdAttribute(1610743816)]
        void let_FrontBubbleOffsets([In()] [MarshalAsAttribute(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_RECORD, SafeArrayUserDefinedSubType=typeof(Location))] ref System.Array pVal);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [SpecialNameAttribute()]
        [DispIdAttribute(1610743819)]
        void let_BackBubbleOffsets([In()] [MarshalAsAttribute(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_RECORD, SafeArrayUserDefinedSubType=typeof(Location))] ref System.Array pVal);
    }
    
    /// <summary>
    /// Enumerable in the same way as IClips: DISPID_NEWENUM plus the enumerator custom marshaler
    /// make foreach work over the native collection.
    /// </summary>
    [ComImport()]
    [TypeLibTypeAttribute(((short)(4160)))]
    [GuidAttribute("5711001B-0B65-4425-A05F-4C6055B22553")]
    public interface IScanErrors : System.Collections.IEnumerable {

        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [return: MarshalAsAttribute(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [DispIdAttribute(-4)]
        new System.Collections.IEnumerator GetEnumerator();
    }
    
    [ComImport()]
    [TypeLibTypeAttribute(((short)(4160)))]
    [GuidAttribute("953E9140-C536-4E3B-9CE7-99D593BE06B7")]
    public interface IScanEventArgs {
        
        /// <summary>
        /// Queries by field name as a BSTR and returns a bool, so callers can test one field
        /// without enumerating the others.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(14)]
        bool IsFieldResolved([In()] [MarshalAsAttribute(UnmanagedType.BStr)] string FieldName);
    }
    
    [ComImport()]
    [TypeLibTypeAttribute(((short)(4160)))]
    [GuidAttribute("C453E2D4-388C-4170-AF42-8B189C0B9AA3")]
    public interface IScanner {
        
        /// <summary>
        /// Returns the configuration as a HardwareConfig interface pointer and takes no arguments.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [TypeLibFuncAttribute(((short)(64)))]
        [return: MarshalAsAttribute(UnmanagedType.Interface)]
        [DispIdAttribute(10)]
        HardwareConfig GetScannerConfig();
    }
}
