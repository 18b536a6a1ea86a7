/*
 * Swaps the current cursor, a wait cursor by default, and restores the previous one on Dispose.
 */
using System;
using System.Windows.Forms;

namespace Cysaren.Shell
{
	public sealed class SetCursor : IDisposable
	{
		public SetCursor() : this(Cursors.WaitCursor)
		{
		}

		public SetCursor(Cursor p_NewCursor)
		{
			this.oldCursor = Cursor.Current;
			Cursor.Current = p_NewCursor;
		}

		public void Dispose()
		{
			Cursor.Current = this.oldCursor;
		}

		private Cursor oldCursor;
	}
}
