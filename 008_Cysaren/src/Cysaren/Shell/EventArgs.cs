using System;

namespace Cysaren.Shell
{

  #region Events Handlers

  /// <summary>The BeforeShellCommandEventArgs contains data for the BeforeShellCommand event.</summary>
  [System.ComponentModel.Description("The BeforeShellCommandEventArgs contains data for the BeforeShellCommand event.")]
  public class BeforeShellCommandEventArgs : EventArgs
  {
    /// <summary>The variable verb contains the name of the action for which the pidls are used.</summary>
    private string m_verb;
    /// <summary>The paths which are going to be acted upon.</summary>
    private PathCollection m_Paths;
    /// <summary>Controls whether or not the shell command will be executed or not, if set to false, we won't, and we won't call ShellCommandExecuted at the end of this command, if set to true we will and we'll also call ShellCommandExecuted after the shell command was executed.</summary>
    private bool m_ExecuteShellCommand = true;

    /// <summary>Initializes a new instance of the BeforeShellCommandEventArgs class.</summary>
    public BeforeShellCommandEventArgs(string verb, PathCollection paths)
    {
      m_verb = verb;
      m_Paths = paths;
    }

    /// <summary>The variable verb contains the name of the action for which the pidls are used.</summary>
    public string Verb { get { return m_verb; } }

    /// <summary>The paths which are going to be acted upon.</summary>
    public PathCollection Paths {get {return m_Paths;}}

    /// <summary>Controls whether or not the shell command will be executed or not, if set to false, we won't, and we won't call ShellCommandExecuted at the end of this command, if set to true we will and we'll also call ShellCommandExecuted after the shell command was executed.</summary>
    public bool ExecuteShellCommand {get {return m_ExecuteShellCommand;} set {m_ExecuteShellCommand = value;}}
  }


  /// <summary>The ContextMenuItemSelectedEventArgs contains data for the ContextMenuItemSelected event.</summary>
  [System.ComponentModel.Description("The ContextMenuItemSelectedEventArgs contains data for the ContextMenuItemSelected event.")]
  public class ContextMenuItemSelectedEventArgs : EventArgs
  {
    private string m_Command;
    private bool m_bExecuteCommand;
    public ContextMenuItemSelectedEventArgs(string aCommand) { m_Command = aCommand; }
    public string Command {get {return m_Command;}}
    public bool ExecuteCommand {get {return m_bExecuteCommand;} set {m_bExecuteCommand = value;}}
  }


  /// <summary>The ChangeNotificationEventArgs contains data for the OnChange event.</summary>
  [System.ComponentModel.Description("The ChangeNotificationEventArgs contains data for the OnChange event.")]
  public class ChangeNotificationEventArgs : EventArgs
  {
    private NotificationEvents m_Event;
    private string m_szPath1;
    private string m_szPath2;

    public ChangeNotificationEventArgs(NotificationEvents aEvent, string aPath1, string aPath2)
    {
      m_Event = aEvent;
      m_szPath1 = aPath1;
      m_szPath2 = aPath2;
    }

    /// <summary>Contains the type of the event.</summary>
    [System.ComponentModel.Description("Contains the type of the event.")]
    public NotificationEvents Event {get {return m_Event;}}

    /// <summary>The variable path1 contains the path of the file or folder for that the event occurred.</summary>
    [System.ComponentModel.Description("The variable path1 contains the path of the file or folder for that the event occurred.")]
    public string Path1 {get {return m_szPath1;}}

    /// <summary>The variable path2 contains the destination path for the events: FolderRename, FileRename.</summary>
    [System.ComponentModel.Description("The variable path2 contains the destination path for the events: FolderRename, FileRename.")]
    public string Path2 {get {return m_szPath2;}}
  }


  /// <summary>The ChangeNotificationEventArgs contains data for the OnChange event.</summary>
  [System.ComponentModel.Description("The ChangeNotificationEventArgs contains data for the OnChange event.")]
  public class ChangeNotificationPidlEventArgs : EventArgs
  {

    private NotificationEvents m_Event;
    private ItemIdList m_Pidl1;
    private ItemIdList m_Pidl2;

    internal ChangeNotificationPidlEventArgs(NotificationEvents aEvent, ItemIdList aPidl1, ItemIdList aPidl2)
    {
      m_Event = aEvent;
      m_Pidl1 = aPidl1;
      m_Pidl2 = aPidl2;
    }

    /// <summary>Contains the type of the event.</summary>
    [System.ComponentModel.Description("Contains the type of the event.")]
    public NotificationEvents Event {get {return m_Event;}}

    /// <summary>The variable path1 contains the path of the file or folder for that the event occurred.</summary>
    [System.ComponentModel.Description("The variable path1 contains the path of the file or folder for that the event occurred.")]
    public ItemIdList Pidl1 {get {return m_Pidl1;}}

    /// <summary>The variable path2 contains the destination path for the events: FolderRename, FileRename.</summary>
    [System.ComponentModel.Description("The variable path2 contains the destination path for the events: FolderRename, FileRename.")]
    public ItemIdList Pidl2 {get {return m_Pidl2;}}
  }



  #endregion
}
