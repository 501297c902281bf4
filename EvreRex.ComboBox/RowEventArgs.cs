/// <summary>
/// Carries a row index, its RowItemBase and a changed flag, all fixed at construction. It also
/// holds a RowItemBase2 slot that stays null until SetRow is called.
/// </summary>
internal sealed class RowEventArgs : System.EventArgs {
    private int index;
    private RowItemBase rowItem;
    private bool hasChanged;
    private RowItemBase2 row;
    public RowEventArgs(int index, RowItemBase rowItem, bool hasChanged) {
        this.index = index;
        this.rowItem = rowItem;
        this.hasChanged = hasChanged;
    }
    public int GetIndex() {
        return index;
    }
    public RowItemBase GetRowItem() {
        return rowItem;
    }
    public bool GetHasChanged() {
        return hasChanged;
    }
    public RowItemBase2 GetRow() {
        return row;
    }
    public void SetRow(RowItemBase2 value) {
        row = value;
    }
}
