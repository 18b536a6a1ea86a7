namespace Cysaren.Shell
{
  public class CheckStateChangedEventArgs : ItemCheckStateChangedEventArgs<ShellListItem>
  {
    public CheckStateChangedEventArgs(ShellListItem item, CheckState oldCheckState) : base(item, oldCheckState) { }
  }
}
