using System.ComponentModel;
using System.Drawing;

namespace EvreRex.ToolBar
{
    /// <summary>
    /// Look of the cursor drawn behind the selected tool: a rounded gradient box with a border.
    /// Every change is raised as PropertyChanged, so the toolbar redraws.
    /// </summary>
    public class CursorSettings : INotifyPropertyChanged
    {
        private InkColor gradientBackground;
        private Color borderColor = Color.White;
        private int radius = 4;
        private GradientFillDirection fillDirection = GradientFillDirection.TopToBottom;

        public CursorSettings()
        {
            gradientBackground = new InkColor();
            gradientBackground.SetAllColors(
                Color.FromArgb(177, 216, 233),
                Color.FromArgb(57, 99, 175),
                Color.FromArgb(0, 64, 128),
                Color.FromArgb(57, 99, 175));
            gradientBackground.PropertyChanged += delegate(object sender, PropertyChangedEventArgs e) { OnPropertyChanged(new PropertyChangedEventArgs("GradientBackground")); };
        }

        public event PropertyChangedEventHandler PropertyChanged;

        protected virtual void OnPropertyChanged(PropertyChangedEventArgs e)
        {
            if (PropertyChanged != null)
                PropertyChanged(this, e);
        }

        public InkColor GradientBackground
        {
            get { return gradientBackground; }
        }

        /// <summary>
        /// Color.Transparent draws no border.
        /// </summary>
        public Color BorderColor
        {
            get { return borderColor; }
            set
            {
                borderColor = value;
                OnPropertyChanged(new PropertyChangedEventArgs("BorderColor"));
            }
        }

        /// <summary>
        /// Corner radius in 96-dpi pixels.
        /// </summary>
        public int Radius
        {
            get { return radius; }
            set
            {
                radius = value < 0 ? 0 : value;
                OnPropertyChanged(new PropertyChangedEventArgs("Radius"));
            }
        }

        public GradientFillDirection FillDirection
        {
            get { return fillDirection; }
            set
            {
                fillDirection = value;
                OnPropertyChanged(new PropertyChangedEventArgs("FillDirection"));
            }
        }
    }
}
