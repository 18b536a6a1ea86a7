using System;

namespace Cysaren.Shell
{
  /// <summary>A base implementation of one task of work.</summary>
  public abstract class BasicWorkItem : IWorkItem
  {
    #region Members
    private int m_Tag;
    private object m_Result;
    private bool m_AllowAbortUponExceedingTimeLimit;
    private bool m_bIsTerminated;
    #endregion

    #region Constructors

    public BasicWorkItem() : this(false) { }
    
    public BasicWorkItem(bool allowAbortUponExceedingTimeLimit) { m_AllowAbortUponExceedingTimeLimit = allowAbortUponExceedingTimeLimit; }
    #endregion

    #region BasicWorkItem IMembers
    public abstract void Process();
    #endregion

    #region IWorkItem Members
    public void DoWork()
    {
      Process();
      if(WorkDone != null) WorkDone(this, new EventArgs());
    }

    /// <summary>Terminate the item of work.</summary>
    public void Terminate()
    {
      IsTerminated = true;
      if(Terminated != null) Terminated(this, new EventArgs());
    }
    #endregion

    /// <summary>Get the result of this work item.</summary>
    public object Result { get {return m_Result;} set {m_Result = value;} }

    /// <summary>Notifies when then work item is done.</summary>
    public event EventHandler WorkDone;

    /// <summary>Notifies when the work item is terminated.</summary>
    public event EventHandler Terminated;

    /// <summary>An identifier for this item of work.</summary>
    public int Tag {get {return m_Tag;} set {m_Tag = value;}}

    /// <summary>Will be set to true after the method "Terminate" is called.</summary>
    public bool IsTerminated { get {return m_bIsTerminated;} protected set { m_bIsTerminated = value; }}

    /// <summary>If set then the worker thread will no matter what happens called the method "abort".</summary>
    public bool AllowAbortUponExceedingTimeLimit { get { return m_AllowAbortUponExceedingTimeLimit; } protected set { m_AllowAbortUponExceedingTimeLimit = value; } }
  }
}
