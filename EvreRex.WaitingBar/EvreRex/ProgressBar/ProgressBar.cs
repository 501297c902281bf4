using System.ComponentModel;

namespace EvreRex.ProgressBar
{
    /// <summary>
    /// Progress bar of the forms: a WaitingBar in progress mode, its Title shown as the text and
    /// its GradientColors giving the bar color.
    /// </summary>
    public class ProgressBar : EvreRex.WaitingBar.WaitingBar
    {
        private EvreRex.WaitingBar.InkColor m_gradientColors = new EvreRex.WaitingBar.InkColor();

        public ProgressBar()
        {
            this.BarMode = EvreRex.WaitingBar.BarMode.ProgressBar;
            this.TextAlignment = EvreRex.WaitingBar.Alignment.TopCenter;
            this.TextMargins = new EvreRex.WaitingBar.Margins(1, 1, 1, 1);
            this.m_gradientColors.PropertyChanged += delegate(object sender, PropertyChangedEventArgs e)
            {
                this.IndicatorColor = this.m_gradientColors.Color2;
            };
        }

        public string Title
        {
            get { return this.Text; }
            set { this.Text = value; }
        }

        public EvreRex.WaitingBar.InkColor GradientColors
        {
            get { return this.m_gradientColors; }
        }
    }
}
