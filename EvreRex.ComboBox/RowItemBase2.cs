/*
 * A base row item holding a type and an untyped value. Its Dispose is virtual and empty.
 */
using System;

internal class RowItemBase2 : IDisposable
{
    public EvreRex.ComboBox.RowItemType ItemType;
    public object ItemValue;

    public RowItemBase2() { }

    #region IDisposable Members

    public virtual void Dispose() { }

    #endregion
}
