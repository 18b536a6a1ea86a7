/*
 * Four named negative codes; a default zero matches none of them.
 */
namespace ResultCodes
{
	internal enum ResultCode : int
	{
		MinusHundred         = -100,
		MinusOneNinetyNine   = -199,
		MinusOneSeventyFive  = -175,
		MinusOneSeventySix   = -176,
	}
}
