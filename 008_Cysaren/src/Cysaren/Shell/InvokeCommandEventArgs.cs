using System;

namespace Cysaren.Shell
{
  /// <summary>The InvokeCommandEventArgs contains data for the BeforeInvokeCommandOnSelected event.</summary>
  public class InvokeCommandEventArgs : EventArgs
  {
    private readonly string m_Command;
    private bool m_InvocationProcessed;

    public InvokeCommandEventArgs(string command) { m_Command = command; }

    /// <summary>The verb about to run on the selected items, e.g. "open" or "delete".</summary>
    public string Command { get { return m_Command; } }

    /// <summary>Set to true to stop the list view from running the command itself.</summary>
    public bool InvocationProcessed { get { return m_InvocationProcessed; } set { m_InvocationProcessed = value; } }
  }
}
