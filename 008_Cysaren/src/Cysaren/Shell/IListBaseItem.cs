/*
 * Per-item state a list shows: a cut marker and an overlay image index.
 */
namespace Cysaren.Shell
{
	public interface IListBaseItem
	{
		bool Cut { get; set; }

		int OverlayImage { get; set; }
	}
}
