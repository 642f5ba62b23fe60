using System.Runtime.InteropServices;

namespace ScanToolsPlusLink
{
	/// <summary>
	/// The coclass interfaces: each has the Guid of its default interface and names the class that
	/// New creates for it.
	/// </summary>
	[ComImport]
	[Guid("A223CE20-0C47-4CD3-82A3-74FBC6C824E6")]
	[CoClass(typeof(ClipClass))]
	public interface Clip : IClip
	{
	}

	[ComImport]
	[Guid("C88AFF2F-1747-45C3-BEE4-8C6E7AB2B017")]
	[CoClass(typeof(ClipHelperClass))]
	public interface ClipHelper : IClipHelper
	{
	}

	[ComImport]
	[Guid("F874C0B8-87E4-4E32-B607-A6586D8767A3")]
	[CoClass(typeof(ClipReaderClass))]
	public interface ClipReader : IClipReader
	{
	}

	[ComImport]
	[Guid("56BA89D8-D69F-4492-A437-097F6CF7E04A")]
	[CoClass(typeof(ClipServerClass))]
	public interface ClipServer : IClipServer
	{
	}

	[ComImport]
	[Guid("771081FF-64B2-4236-92A0-2C7AF37F4865")]
	[CoClass(typeof(ClipsClass))]
	public interface Clips : IClips
	{
	}

	[ComImport]
	[Guid("9F120C56-4B08-4BB9-BD17-D0B075FF4C6E")]
	[CoClass(typeof(DataServiceClass))]
	public interface DataService : IDataService
	{
	}

	[ComImport]
	[Guid("33894F8C-C82F-4237-9E91-44D02E6DF7D1")]
	[CoClass(typeof(DocumentClass))]
	public interface Document : IDocument
	{
	}
}
