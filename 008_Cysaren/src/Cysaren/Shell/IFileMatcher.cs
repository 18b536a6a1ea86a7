/*
 * Lets a search decide, file name by file name, whether it satisfies the given SearchOptions.
 */
namespace Cysaren.Shell
{
    #region IFileMatcher

	public interface IFileMatcher
	{
		bool FileMatches(SearchOptions p_SearchOptions, string filename);
	}

	#endregion
}
