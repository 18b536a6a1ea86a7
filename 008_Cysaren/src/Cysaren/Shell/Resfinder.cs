namespace Cysaren.Shell
{
	/// <summary>Anchors the ToolboxBitmap resources of this assembly.</summary>
	internal class Resfinder
	{
	}
}
