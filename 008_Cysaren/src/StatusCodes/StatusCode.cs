/*
 * Named numeric status values, not bit flags; no member is zero.
 */
namespace StatusCodes
{
	internal enum StatusCode : int
	{
		StateCode14   = 14,
		StateCode12   = 12,
		StateCode5641 = 5641,
		StateCode5644 = 5644,
		StateCode247  = 247,
		StateCode5376 = 5376,
		StateCode5377 = 5377,
	}
}
