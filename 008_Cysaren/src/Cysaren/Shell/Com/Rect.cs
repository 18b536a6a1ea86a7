using System.Runtime.InteropServices;

namespace Cysaren.Shell.Com
{
  [StructLayout(LayoutKind.Sequential)]
  public struct RECT
  {
    public int left;
    public int top;
    public int right;
    public int bottom;

    public RECT(int x, int y, int width, int height)
    {
      left = x;
      top = y;
      right = width;
      bottom = height;
    }
  }
}
