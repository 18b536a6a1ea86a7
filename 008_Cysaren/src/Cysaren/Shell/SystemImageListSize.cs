/*
 * Icon sizes for the image list helpers; only SmallIcons exists, valued 1.
 */
namespace Cysaren.Shell
{
	public enum SystemImageListSize
	{
		SmallIcons = 1,
	}
}
