/*
 * Declares the second context menu COM interface, which adds HandleMenuMsg; COM interfaces are
 * declared flat here, so the three inherited methods are repeated first in the same order to keep
 * the vtable slots aligned.
 */
using System;
using System.Runtime.InteropServices;
using System.Text;
using CommandStrings;
using ContextMenuOptions;
using App.Interop.Notify;

namespace Cysaren.Shell
{
    #region IContextMenu2

    [
	ComImport,
	Guid("000214f4-0000-0000-c000-000000000046"), 
	InterfaceType(ComInterfaceType.InterfaceIsIUnknown)
	]
    internal interface IContextMenu2			// Source: http://msdn.microsoft.com/library/default.asp?url=/library/en-us/shellcc/platform/shell/reference/ifaces/contextmenu2/handlemenumsg.asp
    {
        [PreserveSig]
        Int32 QueryContextMenu(
            IntPtr hMenu,
            Int32 indexMenu,
            Int32 idCmdFirst,
            Int32 idCmdLast,
            ContextMenuFlags uFlags);

        [PreserveSig]
        Int32 InvokeCommand(ref NativeNotifyData cmi);

        [PreserveSig]
        void GetCommandString(
            Int32 idcmd,
            CommandStringType uflags,
            Int32 reserved,
            StringBuilder commandstring,
            Int32 cch);

        /// <summary>
        /// Forwards a window message with its wParam and lParam to the menu handler and returns the
        /// HRESULT without throwing.
        /// </summary>
        [PreserveSig]
        Int32 HandleMenuMsg(Int32 message, IntPtr wParam, IntPtr lParam);
    }

    #endregion
}
