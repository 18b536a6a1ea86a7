/*
 * Menu record in sequential layout carrying captions and tooltips in both ANSI and wide string
 * forms.
 */
using System;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using Cysaren.Shell;

namespace ShellInterop
{
	#region NativeMenuInfo
	[StructLayout(LayoutKind.Sequential, CharSet=CharSet.Ansi)]
	internal struct NativeMenuInfo {
		public Int32 Size;
		public Int32 Mask;
		public IntPtr ItemType;
		public Int32 State;
		[MarshalAs(UnmanagedType.LPStr)]
		public string AnsiCaption;
		[MarshalAs(UnmanagedType.LPStr)]
		public string AnsiTooltip;
		public Int32 ItemId;
		public Int32 ExtraFlags;
		public IntPtr ItemData;
		/// <summary>
		/// With no MarshalAs, the struct's Ansi charset makes this marshal as an ANSI string
		/// pointer, unlike the wide fields below.
		/// </summary>
		public string TextBuffer;
		public Int32 TextLength;
		[MarshalAs(UnmanagedType.LPWStr)]
		public string WideCaption;
		[MarshalAs(UnmanagedType.LPWStr)]
		public string WideText;
		[MarshalAs(UnmanagedType.LPWStr)]
		public string WideTooltip;
		public POINT Anchor;
	};
	#endregion
}
