using System.Windows.Forms;
using Cysaren.Shell;
using WindowMessage = FileOperations.NativeMethods.WindowMessage;

namespace ContextMenuHost
{
	#region ContextMenuWrapperForm
	/// <summary>
	/// Internal form used as parent for a shell context menu, forwards owner-draw menu messages to the menu handler so that icons and menu strings are displayed
	/// </summary>
	internal sealed class ContextMenuForm : System.Windows.Forms.Form
	{
		// menu handler that receives the forwarded menu messages
		private IContextMenu2 contextMenu;

        public ContextMenuForm(IContextMenu menu)
		{
			contextMenu = menu as IContextMenu2;
		}

        protected override void WndProc(ref System.Windows.Forms.Message m)
        {
            try
            {
                switch ((WindowMessage)m.Msg)
                {
                    case WindowMessage.WM_INITMENUPOPUP: // WM_INITMENUPOPUP
                    case WindowMessage.WM_DRAWITEM: // WM_DRAWITEM
                    case WindowMessage.WM_MEASUREITEM: // WM_MEASUREITEM
                    case WindowMessage.WM_MENUCHAR: // WM_MENUCHAR
                        if (contextMenu != null)
                            contextMenu.HandleMenuMsg(m.Msg, m.WParam, m.LParam);
                        break;
                    case WindowMessage.WM_MENUSELECT: // WM_MENUSELECT
                        break;
                }
            }
            finally
            {
                if (m.Msg != 0x2b && m.Msg != 0x2c) // WM_DRAWITEM and WM_MEASUREITEM end here, all others go to the base
                    base.WndProc(ref m);
            }
        }
    }
    #endregion
}
