/*
 * Event data for a check-state change: the changed item, of any type, and its state before the
 * change, both fixed at construction.
 */
using System;

namespace Cysaren.Shell
{
  public class ItemCheckStateChangedEventArgs<T> : EventArgs
  {
    private readonly T m_Item;
    private readonly CheckState m_OldCheckState;

    public ItemCheckStateChangedEventArgs(T item, CheckState oldCheckState)
    {
      m_Item = item;
      m_OldCheckState = oldCheckState;
    }

    public T Item { get { return m_Item; } }

    public CheckState OldCheckState { get { return m_OldCheckState; } }
  }
}
