/*
 * Unsigned codes without the Flags attribute; each member is one fixed value, and names with a
 * BeforeXp suffix hold values distinct from their counterparts.
 */
namespace ResourceText {
	internal enum ResultCode : uint {
		Ok = 6156u,
		Warn = 8976u,
		Err = 8977u,
		Fatal = 30320u,
		ThumbnailsFallback = 8499u,
		View = 33585u,
		ViewBeforeXp = 33582u,
		Thumbnails = 16384u,
		ThumbnailsBeforeXp = 4205u,
		Tiles = 33577u,
		Icons = 33578u,
		List = 33579u,
		Details = 33580u,
		Refresh = 5268u,
		RefreshBeforeXp = 5297u,
		Paste = 33562u,
		Shortcut = 4151u,
		New = 30315u,
		Folder = 30317u,
		Properties = 33555u
	}
}
