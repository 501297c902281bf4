/// <summary>
/// Builds the row item for an index: a TextRowItem holding texts[index] when the index is within
/// texts and the row is RowItemText, otherwise an empty RowItemBase2.
/// </summary>
internal sealed class TextItemFactory : IFrameRenderer {
    internal string[] texts;
    public TextItemFactory() {
    }
    public void RenderFrame(out RowItemBase2 item, int index, RowItemBase rowItem, bool selected) {
        if (index >= texts.Length) {
            item = new RowItemBase2();
            return;
        }
        if (rowItem.GetRowItemType() == EvreRex.ComboBox.RowItemType.RowItemText) {
            TextRowItem textItem = new TextRowItem();
            textItem.SetText(texts[index]);
            item = textItem;
            return;
        }
        item = new RowItemBase2();
    }
}
