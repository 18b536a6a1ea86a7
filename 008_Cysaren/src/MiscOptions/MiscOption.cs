/*
 * A single named value, 8; a default zero matches no member.
 */
namespace MiscOptions
{
	internal enum MiscOption : int
	{
		OptionEight = 8,
	}
}
