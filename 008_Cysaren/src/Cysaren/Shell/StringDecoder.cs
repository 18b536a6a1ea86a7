namespace Cysaren.Shell
{
	/// <summary>Decodes nothing: hands its argument back unchanged.</summary>
	internal static class StringDecoder
	{
		public static string Decode(string p_Encoded)
		{
			return p_Encoded;
		}
	}
}
