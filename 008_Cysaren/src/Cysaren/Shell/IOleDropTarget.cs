/*
 * Declares the OLE drop target interface that a registered window implements; during a drag the
 * system calls DragEnter, then DragOver as the cursor moves, and ends with DragLeave or Drop.
 */
using System;
using System.Runtime.InteropServices;
using App.Geometry;

namespace Cysaren.Shell
{
	#region IOleDropTarget

	//// Source:  http://www.pinvoke.net/default.aspx/ole32/RegisterDragDrop.html

	[
	ComImport,
	Guid("00000122-0000-0000-C000-000000000046"), 
	InterfaceType(ComInterfaceType.InterfaceIsIUnknown)
	]
	internal interface IOleDropTarget
	{
		/// <summary>
		/// pdwEffect comes in as the effects the source allows and goes back as the effect the
		/// target accepts; pt is the cursor position.
		/// </summary>
		[PreserveSig]
		int DragEnter(
			System.Runtime.InteropServices.ComTypes.IDataObject pDataObj, 
			int grfKeyState, 
			GridPoint pt, 
			ref System.Windows.Forms.DragDropEffects pdwEffect);

		[PreserveSig]
		int DragOver(
			int grfKeyState, 
			GridPoint pt, 
			ref System.Windows.Forms.DragDropEffects pdwEffect);

		/// <summary>
		/// Takes no data or position, because the drag has left the window without dropping.
		/// </summary>
		[PreserveSig]
		int DragLeave();

		[PreserveSig]
		int Drop(
			System.Runtime.InteropServices.ComTypes.IDataObject pDataObj, 
			int grfKeyState, 
			GridPoint pt, 
			ref System.Windows.Forms.DragDropEffects pdwEffect);
	}
	#endregion
}
