/*
 * Declares the COM interface through which a handler is given its content as a stream, with
 * grfMode as the access mode, before it is used.
 */
namespace Cysaren.Shell
{
	using System;
	using System.Runtime.InteropServices;

	[
	ComImport, 
	Guid("b824b49d-22ac-4161-ac8a-9916e8fa3f7f"), 
	InterfaceType(ComInterfaceType.InterfaceIsIUnknown)
	]
	internal interface IInitializeWithStream
	{
		[PreserveSig()]
		int Initialize(System.Runtime.InteropServices.ComTypes.IStream stream, uint grfMode);
	}
}
