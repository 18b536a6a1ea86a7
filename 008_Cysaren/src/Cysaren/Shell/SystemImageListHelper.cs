using System.Drawing;
using System.Windows.Forms;

namespace Cysaren.Shell
{
  /// <summary>
  /// Holds the icons the shell controls draw for files and folders. The system's image list is
  /// not to be had here: its icons are blank placeholders of the right size.
  /// </summary>
  public class SystemImageListHelper
  {
    internal const int FileIconNumber = 0;
    private const int FolderIconNumber = 1;
    private const int OpenFolderIconNumber = 2;
    private readonly ImageList m_ImageList = new ImageList();

    public SystemImageListHelper(SystemImageListSize p_Size)
    {
      m_ImageList.ColorDepth = ColorDepth.Depth32Bit;
      m_ImageList.ImageSize = new Size(16, 16);
      for(int i = 0; i <= OpenFolderIconNumber; i++) m_ImageList.Images.Add(new Bitmap(16, 16));
    }

    /// <summary>The icons, for a control's image list.</summary>
    public ImageList ImageList { get { return m_ImageList; } }

    /// <summary>The index of the (open) folder icon.</summary>
    public static int GetFolderIconNumber(bool p_Open, SystemImageListSize p_Size)
    {
      return p_Open ? OpenFolderIconNumber : FolderIconNumber;
    }

    /// <summary>Draws the icon with the given index on a bitmap of the given size and background.</summary>
    public Bitmap GetIconAsBitmap(int p_Index, Size p_Size, Color p_Background)
    {
      var bitmap = new Bitmap(p_Size.Width, p_Size.Height);
      using(Graphics g = Graphics.FromImage(bitmap))
      {
        g.Clear(p_Background);
        g.DrawImage(m_ImageList.Images[p_Index], new Rectangle(Point.Empty, p_Size));
      }
      return bitmap;
    }
  }
}
