/*
 * Carries the progress of a search to event handlers: the folder being scanned, the last file
 * seen, an estimated percentage and a match count that can be updated.
 */
using System;

namespace Cysaren.Shell
{
	public class SearchProgressChangedEventArgs : EventArgs
	{
		/// <summary>
		/// Without an estimate, the percentage is passed on as 0.
		/// </summary>
		public SearchProgressChangedEventArgs(string p_LastSeenFile, string p_CurrentFolder) : this(p_LastSeenFile, p_CurrentFolder, 0)
		{
		}

		public SearchProgressChangedEventArgs(string p_LastSeenFile, string p_CurrentFolder, int p_PercentageEstimated)
		{
			this.currentFolder = p_CurrentFolder;
			this.lastFileSeen = p_LastSeenFile;
			this.percentageEstimated = p_PercentageEstimated;
		}

		public string LastFileSeen => this.lastFileSeen;

		public string CurrentFolder => this.currentFolder;

		public int PercentageEstimated => this.percentageEstimated;

		/// <summary>
		/// Unlike the other values, this is not set by either constructor and stays writable.
		/// </summary>
		public int MatchCount { get => this.matchCount;
			set => this.matchCount = value;
		}

		private readonly string lastFileSeen;
		private readonly string currentFolder;
		private readonly int percentageEstimated;
		private int matchCount;
	}
}
