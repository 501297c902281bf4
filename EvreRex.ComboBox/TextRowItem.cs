/// <summary>
/// A row item of type RowItemText that holds display text, starting from a StringTable value, and a
/// description that starts empty.
/// </summary>
internal sealed class TextRowItem : RowItemBase2 {
    private string text = StringTable.GetString(1078647799);
    private string description = string.Empty;
    public TextRowItem() {
        ItemType = EvreRex.ComboBox.RowItemType.RowItemText;
    }
    public string GetText() {
        return text;
    }
    public void SetText(string value) {
        if (text != value) {
            text = value;
        }
    }
    /// <summary>
    /// Text always reports that it should be serialized.
    /// </summary>
    protected bool ShouldSerializeText() {
        return true;
    }
    private string GetDescription() {
        return description;
    }
    private void SetDescription(string value) {
        if (description != value) {
            description = value;
        }
    }
    /// <summary>
    /// Description is serialized only when it is non-null and non-empty.
    /// </summary>
    protected bool ShouldSerializeDescription() {
        return description != null && description.Length > 0;
    }
}
