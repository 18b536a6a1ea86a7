/*
 * Tests SearchOptions.FilterMatches. The filter is a list of wildcard patterns separated by
 * semicolons. Matching ignores case unless FilterIgnoreCase is turned off, and an empty filter
 * matches any name. The copy constructor keeps the filter, the case mode and both size limits.
 */
using Cysaren.Shell;
using Xunit;

namespace CSharpTests
{
    public class SearchOptionsTests
    {
        [Fact]
        public void WildcardFilterIgnoresCaseUnlessTurnedOff()
        {
            var options = new SearchOptions { Filter = "*.png;photo?.jpg" };
            Assert.True(options.FilterMatches("Shot.PNG"));
            Assert.True(options.FilterMatches("photo1.jpg"));
            // "?" stands for exactly one character, so "photo12.jpg" does not match "photo?.jpg".
            Assert.False(options.FilterMatches("photo12.jpg"));
            Assert.False(options.FilterMatches("notes.txt"));

            options.FilterIgnoreCase = false;
            Assert.False(options.FilterMatches("Shot.PNG"));
            Assert.True(options.FilterMatches("shot.png"));
        }

        [Fact]
        public void CopyKeepsFilterCaseAndSizeLimits()
        {
            var options = new SearchOptions { Filter = "*.txt", FilterIgnoreCase = false, FilesOnly = true, MinFileSize = 10, MaxFileSize = 100 };
            var copy = new SearchOptions(options);
            Assert.Equal("*.txt", copy.Filter);
            Assert.True(copy.FilesOnly);
            Assert.Equal(10UL, copy.MinFileSize);
            Assert.Equal(100UL, copy.MaxFileSize);
            Assert.False(copy.FilterMatches("A.TXT"));

            copy.Filter = "*.doc";
            // Changing the copy's filter does not change how the original matches.
            Assert.True(options.FilterMatches("a.txt"));
        }

        [Fact]
        public void EmptyFilterMatchesEverything()
        {
            var options = new SearchOptions { Filter = "" };
            Assert.True(options.FilterMatches("anything.at.all"));
        }
    }
}
