namespace Cysaren.Shell
{
	#region IWorkItem

	/// <summary>One task of work.</summary>
	public interface IWorkItem
	{
		void DoWork();
		void Terminate();
	}

	#endregion
}
