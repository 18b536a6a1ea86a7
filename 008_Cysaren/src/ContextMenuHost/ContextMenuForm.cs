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
                    case WindowMessage.WM_INITMENUPOPUP:
                    case WindowMessage.WM_DRAWITEM:
                    case WindowMessage.WM_MEASUREITEM:
                    case WindowMessage.WM_MENUCHAR:
                        if (contextMenu != null)
                            contextMenu.HandleMenuMsg(m.Msg, m.WParam, m.LParam);
                        break;
                    case WindowMessage.WM_MENUSELECT:
                        break;
                }
            }
            finally
            {
                if ((WindowMessage)m.Msg != WindowMessage.WM_DRAWITEM && (WindowMessage)m.Msg != WindowMessage.WM_MEASUREITEM) // these two end here, all others go to the base
                    base.WndProc(ref m);
            }
        }
    }
    #endregion
}
