/*
 * A plain managed interface, not a COM import, exposing a write-only flag that marks a drop
 * target.
 */
namespace Cysaren.Shell
{
	#region IDropTarget

	public interface IDropTarget
	{
        bool IsDropTarget{ set; }
	}

	#endregion
}
