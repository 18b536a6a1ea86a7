/*
 * Four check states numbered from 1, so a default zero value matches no member.
 */
namespace Cysaren.Shell
{
	public enum CheckState
	{
		None = 1,
		Checked = 2,
		UnChecked = 3,
		Grayed = 4,
	}
}
