/*
 * Holds the display settings of one tool (text, normal and selected font and color, image indices,
 * alignments, image stretching and margins) and raises PropertyChanged each time one of them is
 * set. Changes made inside either Margins object are relayed as a single property change of the
 * tool. The default fields serve twice: the constructor applies them, and the ShouldSerialize
 * methods compare against them, following the Windows Forms designer naming convention. Apart from
 * null fonts, which are ignored, no value is checked.
 */
extern alias iMenu;

namespace EvreRex.ToolBar
{
    public class Tool : System.ComponentModel.INotifyPropertyChanged, System.IDisposable
    {
        private string text;
        private Margins imageMargins;
        private Margins textMargins;
        private EvreRex.WaitingBar.Alignment imageAlignment;
        private EvreRex.WaitingBar.Alignment textAlignment;
        private System.Drawing.Font font;
        private System.Drawing.Font fontSelected;
        private System.Drawing.Color foreColor;
        private System.Drawing.Color foreColorSelected;
        /// <summary>
        /// Image index for the selected state, next to ImageIndex for the normal one; neither index
        /// is range-checked here.
        /// </summary>
        private int imageSelectedIndex;
        private bool stretchImage;
        private bool enabled;
        private int imageIndex;
        /// <summary>
        /// Backing delegate for PropertyChanged; it is null while nobody is subscribed, which
        /// OnPropertyChanged checks before invoking it.
        /// </summary>
        private System.ComponentModel.PropertyChangedEventHandler propertyChanged;
        /// <summary>
        /// The default fields below are both what a new tool starts with and what the
        /// ShouldSerialize methods treat as unchanged, so editing one shifts both.
        /// </summary>
        private EvreRex.WaitingBar.Alignment defaultTextAlignment = EvreRex.WaitingBar.Alignment.BottomCenter;
        private EvreRex.WaitingBar.Alignment defaultImageAlignment = EvreRex.WaitingBar.Alignment.TopCenter;
        private bool defaultStretchImage = true;
        private bool defaultEnabled = true;
        /// <summary>
        /// After construction this one Font instance is shared by Font and FontSelected; its family
        /// name comes from the string table.
        /// </summary>
        private System.Drawing.Font defaultFont = new System.Drawing.Font(iMenu::StringTable.jr(657347642), 9f, System.Drawing.FontStyle.Regular);
        private System.Drawing.Color defaultForeColor = System.Drawing.Color.Black;
        /// <summary>
        /// Properties are set through their setters, so each raises PropertyChanged, but no handler
        /// can be attached yet. The margins are the exception: the fields are filled directly and
        /// then subscribed through the getters, so each Margins gets exactly one OnMarginsChanged
        /// handler.
        /// </summary>
        public Tool()
        {
            Enabled = defaultEnabled;
            Font = defaultFont;
            FontSelected = defaultFont;
            ForeColor = defaultForeColor;
            ForeColorSelected = defaultForeColor;
            TextAlignment = defaultTextAlignment;
            ImageAlignment = defaultImageAlignment;
            imageMargins = new Margins(3, 3, 3, 3);
            textMargins = new Margins(3, 3, 3, 3);
            StretchImage = defaultStretchImage;
            ImageMargins.PropertyChanged += new System.ComponentModel.PropertyChangedEventHandler(OnMarginsChanged);
            TextMargins.PropertyChanged += new System.ComponentModel.PropertyChangedEventHandler(OnMarginsChanged);
        }
        public bool Enabled
        {
            get
            {
                return enabled;
            }
            set
            {
                enabled = value;
                OnPropertyChanged(new System.ComponentModel.PropertyChangedEventArgs(iMenu::StringTable.jr(657347639)));
            }
        }
        public int ImageIndex
        {
            get
            {
                return imageIndex;
            }
            set
            {
                imageIndex = value; OnPropertyChanged(new System.ComponentModel.PropertyChangedEventArgs(iMenu::StringTable.jr(657347639)));
            }
        }
        public int ImageSelectedIndex
        {
            get
            {
                return imageSelectedIndex;
            }
            set
            {
                imageSelectedIndex = value; OnPropertyChanged(new System.ComponentModel.PropertyChangedEventArgs(iMenu::StringTable.jr(657347588)));
            }
        }
        public bool StretchImage
        {
            get
            {
                return stretchImage;
            }
            set
            {
                stretchImage = value; OnPropertyChanged(new System.ComponentModel.PropertyChangedEventArgs(iMenu::StringTable.jr(657347693)));
            }
        }
        public Margins TextMargins
        {
            get
            {
                return textMargins;
            }
            set
            {
                // The handler is unhooked from the outgoing Margins first; otherwise later edits
                // to the replaced object would still raise changes on this tool.
                if (textMargins != null)
                {
                    textMargins.PropertyChanged -= new System.ComponentModel.PropertyChangedEventHandler(OnMarginsChanged);
                }
                textMargins = value;
                // Null is accepted and leaves the tool without text margins; the notification
                // below is still raised.
                if (value != null)
                {
                    textMargins.PropertyChanged += new System.ComponentModel.PropertyChangedEventHandler(OnMarginsChanged);
                }
                OnPropertyChanged(new System.ComponentModel.PropertyChangedEventArgs(iMenu::StringTable.jr(657347696)));
            }
        }
        /// <summary>
        /// Restores 3,3,3,3 text margins with a fresh object, moves the handler from the old object
        /// to the new one, and raises the same notification as the TextMargins setter.
        /// </summary>
        protected virtual void ResetTextMargins()
        {
            if (textMargins != null)
            {
                textMargins.PropertyChanged -= new System.ComponentModel.PropertyChangedEventHandler(OnMarginsChanged);
            }
            textMargins = new Margins(3, 3, 3, 3);
            textMargins.PropertyChanged += new System.ComponentModel.PropertyChangedEventHandler(OnMarginsChanged);
            OnPropertyChanged(new System.ComponentModel.PropertyChangedEventArgs(iMenu::StringTable.jr(657347696)));
        }
        public string Text
        {
            get
            {
                return text;
            }
            set
            {
                text = value; OnPropertyChanged(new System.ComponentModel.PropertyChangedEventArgs(iMenu::StringTable.jr(657347654)));
            }
        }
        public EvreRex.WaitingBar.Alignment ImageAlignment
        {
            get
            {
                return imageAlignment;
            }
            set
            {
                imageAlignment = value; OnPropertyChanged(new System.ComponentModel.PropertyChangedEventArgs(iMenu::StringTable.jr(657347677)));
            }
        }
        public Margins ImageMargins
        {
            get
            {
                return imageMargins;
            }
            // Same unhook, assign and rehook sequence as TextMargins, applied to the image
            // margins.
            set
            {
                if (imageMargins != null)
                {
                    imageMargins.PropertyChanged -= new System.ComponentModel.PropertyChangedEventHandler(OnMarginsChanged);
                }
                imageMargins = value;
                if (value != null)
                {
                    imageMargins.PropertyChanged += new System.ComponentModel.PropertyChangedEventHandler(OnMarginsChanged);
                }
                OnPropertyChanged(new System.ComponentModel.PropertyChangedEventArgs(iMenu::StringTable.jr(657348518)));
            }
        }
        /// <summary>
        /// Image-margin counterpart of ResetTextMargins, again with a new 3,3,3,3 object.
        /// </summary>
        protected virtual void ResetImageMargins()
        {
            if (imageMargins != null)
            {
                imageMargins.PropertyChanged -= new System.ComponentModel.PropertyChangedEventHandler(OnMarginsChanged);
            }
            imageMargins = new Margins(3, 3, 3, 3);
            imageMargins.PropertyChanged += new System.ComponentModel.PropertyChangedEventHandler(OnMarginsChanged);
            OnPropertyChanged(new System.ComponentModel.PropertyChangedEventArgs(iMenu::StringTable.jr(657348518)));
        }
        public EvreRex.WaitingBar.Alignment TextAlignment
        {
            get
            {
                return textAlignment;
            }
            set
            {
                textAlignment = value; OnPropertyChanged(new System.ComponentModel.PropertyChangedEventArgs(iMenu::StringTable.jr(657348533)));
            }
        }
        public System.Drawing.Font Font
        {
            get
            {
                return font;
            }
            set
            {
                // A null font is ignored: the previous font stays and no notification is raised,
                // so Font is never null after construction, which ShouldSerializeFont relies on
                // when it reads Font.Name.
                if (value != null)
                {
                    font = value;
                    OnPropertyChanged(new System.ComponentModel.PropertyChangedEventArgs(iMenu::StringTable.jr(657348505)));
                }
            }
        }
        public System.Drawing.Font FontSelected
        {
            get
            {
                return fontSelected;
            }
            set
            {
                // Same null rule as Font, so FontSelected also keeps its last non-null value.
                if (value != null)
                {
                    fontSelected = value;
                    OnPropertyChanged(new System.ComponentModel.PropertyChangedEventArgs(iMenu::StringTable.jr(657348500)));
                }
            }
        }
        public System.Drawing.Color ForeColor
        {
            get
            {
                return foreColor;
            }
            set
            {
                foreColor = value; OnPropertyChanged(new System.ComponentModel.PropertyChangedEventArgs(iMenu::StringTable.jr(657348603)));
            }
        }
        public System.Drawing.Color ForeColorSelected
        {
            get
            {
                return foreColorSelected;
            }
            set
            {
                foreColorSelected = value; OnPropertyChanged(new System.ComponentModel.PropertyChangedEventArgs(iMenu::StringTable.jr(657348555)));
            }
        }
        /// <summary>
        /// Only suppresses finalization; the fonts and the margin subscriptions are left as they
        /// are.
        /// </summary>
        public void Dispose()
        {
            System.GC.SuppressFinalize(this);
        }
        /// <summary>
        /// Returns Text unchanged, so the result is null until some text has been set.
        /// </summary>
        public override string ToString()
        {
            return Text;
        }
        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged
        {
            // Synchronized on an instance accessor locks on this tool, so concurrent add and
            // remove calls run one at a time; Delegate.Combine and Delegate.Remove each build a
            // new delegate.
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add
            {
                propertyChanged = (System.ComponentModel.PropertyChangedEventHandler)System.Delegate.Combine(propertyChanged, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove
            {
                propertyChanged = (System.ComponentModel.PropertyChangedEventHandler)System.Delegate.Remove(propertyChanged, value);
            }
        }
        /// <summary>
        /// Invokes every subscriber with this tool as sender and does nothing when none are
        /// attached; an override in a derived class sees every notification, margin relays
        /// included.
        /// </summary>
        protected virtual void OnPropertyChanged(System.ComponentModel.PropertyChangedEventArgs e)
        {
            if (propertyChanged != null)
            {
                propertyChanged(this, e);
            }
        }
        /// <summary>
        /// Changes inside either Margins object arrive here and are relayed under one shared name,
        /// so a listener cannot tell from the event which margins changed.
        /// </summary>
        private void OnMarginsChanged(object sender, System.EventArgs args)
        {
            OnPropertyChanged(new System.ComponentModel.PropertyChangedEventArgs(iMenu::StringTable.jr(657348563)));
        }
        /// <summary>
        /// Designer-convention hook: true means Enabled differs from its default and should be
        /// persisted.
        /// </summary>
        protected virtual bool ShouldSerializeEnabled()
        {
            return !(Enabled == defaultEnabled);
        }
        /// <summary>
        /// True when the name or the size differs from the default font; when both match, the style
        /// decides. Example: a 9-point bold font of the default family passes the name and size
        /// tests and returns true through the style test, while the default font itself returns
        /// false.
        /// </summary>
        protected virtual bool ShouldSerializeFont()
        {
            if (!(Font.Name != defaultFont.Name) && Font.Size == defaultFont.Size)
            {
                return Font.Style != defaultFont.Style;
            }
            return true;
        }
        /// <summary>
        /// Same test as ShouldSerializeFont, applied to FontSelected against the same default font.
        /// </summary>
        protected virtual bool ShouldSerializeFontSelected()
        {
            if (!(FontSelected.Name != defaultFont.Name) && FontSelected.Size == defaultFont.Size)
            {
                return FontSelected.Style != defaultFont.Style;
            }
            return true;
        }
        protected virtual bool ShouldSerializeForeColor()
        {
            return ForeColor != defaultForeColor;
        }
        /// <summary>
        /// The selected color is compared with the same default as ForeColor, because both start
        /// from it.
        /// </summary>
        protected virtual bool ShouldSerializeForeColorSelected()
        {
            return ForeColorSelected != defaultForeColor;
        }
        /// <summary>
        /// ImageAlignment, TextAlignment and StretchImage follow one pattern: they are persisted
        /// only when the value differs from its default field.
        /// </summary>
        protected virtual bool ShouldSerializeImageAlignment()
        {
            return !(ImageAlignment == defaultImageAlignment);
        }
        protected virtual bool ShouldSerializeTextAlignment()
        {
            return !(TextAlignment == defaultTextAlignment);
        }
        protected virtual bool ShouldSerializeStretchImage()
        {
            return !(StretchImage == defaultStretchImage);
        }
    }
}
