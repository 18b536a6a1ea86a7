using System.Runtime.InteropServices;

namespace Cysaren.Shell.Com
{
  [StructLayout(LayoutKind.Sequential)]
  public struct FolderSettings
  {
    public uint ViewMode;
    public uint FolderFlags;
  }
}
