// Stand-in for OpenNETCF.Windows.Forms ListBox2/OwnerDrawnList of the OpenNETCF library, over a
// WinForms list box: items are ListItems (a string added becomes one), and in OwnerDrawFixed mode
// the list raises DrawItem for each item with its index, bounds and graphics.
using System.Drawing;

namespace OpenNETCF.Windows.Forms
{
    public enum DrawMode
    {
        Normal = 0,
        OwnerDrawFixed = 1
    }

    public class ListItem
    {
        public ListItem(string text)
        {
            Text = text;
        }

        public string Text { get; set; }

        public override string ToString()
        {
            return Text;
        }
    }

    public class DrawItemEventArgs : System.Windows.Forms.DrawItemEventArgs
    {
        public DrawItemEventArgs(Graphics graphics, Font font, Rectangle bounds, int index, System.Windows.Forms.DrawItemState state)
            : base(graphics, font, bounds, index, state)
        {
        }

        public void DrawBackground(Color color)
        {
            using (SolidBrush brush = new SolidBrush(color))
                Graphics.FillRectangle(brush, Bounds);
        }
    }

    public delegate void DrawItemEventHandler(object sender, DrawItemEventArgs e);

    public class OwnerDrawnList : System.Windows.Forms.ListBox
    {
        public new event DrawItemEventHandler DrawItem;

        private readonly ListItemCollection items;

        public OwnerDrawnList()
        {
            items = new ListItemCollection(this);
        }

        public new DrawMode DrawMode
        {
            get { return base.DrawMode == System.Windows.Forms.DrawMode.Normal ? DrawMode.Normal : DrawMode.OwnerDrawFixed; }
            set { base.DrawMode = value == DrawMode.Normal ? System.Windows.Forms.DrawMode.Normal : System.Windows.Forms.DrawMode.OwnerDrawFixed; }
        }

        public new ListItemCollection Items
        {
            get { return items; }
        }

        protected override void OnDrawItem(System.Windows.Forms.DrawItemEventArgs e)
        {
            if (e.Index >= 0 && e.Index < items.Count && DrawItem != null)
                DrawItem(this, new DrawItemEventArgs(e.Graphics, e.Font, e.Bounds, e.Index, e.State));
        }

        public class ListItemCollection
        {
            private readonly OwnerDrawnList owner;

            internal ListItemCollection(OwnerDrawnList owner)
            {
                this.owner = owner;
            }

            public ListItem this[int index]
            {
                get { return (ListItem)owner.BaseItems[index]; }
            }

            public int Count
            {
                get { return owner.BaseItems.Count; }
            }

            public int Add(ListItem item)
            {
                return owner.BaseItems.Add(item);
            }

            public int Add(string text)
            {
                return Add(new ListItem(text));
            }

            public void Clear()
            {
                owner.BaseItems.Clear();
            }
        }

        private ObjectCollection BaseItems
        {
            get { return base.Items; }
        }
    }

    public class ListBox2 : OwnerDrawnList
    {
        public Color EvenItemColor { get; set; }
        public Color LineColor { get; set; }
        public bool ShowLines { get; set; }
        public bool WrapText { get; set; }
        public System.Windows.Forms.ImageList ImageList { get; set; }

        protected override void OnDrawItem(System.Windows.Forms.DrawItemEventArgs e)
        {
            base.OnDrawItem(e);
            if (ShowLines)
                using (Pen pen = new Pen(LineColor))
                    e.Graphics.DrawLine(pen, e.Bounds.Left, e.Bounds.Bottom - 1, e.Bounds.Right, e.Bounds.Bottom - 1);
        }
    }
}
