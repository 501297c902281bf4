namespace EvreRex.MessageBox
{
  using System;
  using System.Drawing;
  using System.Windows.Forms;

  partial class MessageBoxModal
  {
    private void InitializeComponent()
    {
      content = new MessageBoxPanel();
      this.SuspendLayout();
      content.Buttons = new String[] { StringLookup.aai(1487894358) };
      content.FontButtons = new System.Drawing.Font(StringLookup.aai(1487894333), 8F, System.Drawing.FontStyle.Regular);
      content.ForeColor = System.Drawing.Color.White;
      content.Location = new System.Drawing.Point(41, 74);
      content.Name = StringLookup.aai(1487894209);
      content.Size = new System.Drawing.Size(161, 150);
      content.TabIndex = 0;
      content.Text = StringLookup.aai(1487894232);
      content.Title = StringLookup.aai(1487894268);
      content.TitleFont = new System.Drawing.Font(StringLookup.aai(1487894333), 10F, System.Drawing.FontStyle.Bold);
      content.Click += new EventHandler(pictureBox1_Click);
      this.AutoScaleDimensions = new System.Drawing.SizeF(96F, 96F);
      this.AutoScaleMode = AutoScaleMode.Dpi;
      this.AutoScroll = false;
      this.BackColor = Color.White;
      this.ClientSize = new System.Drawing.Size(240, 320);
      this.ControlBox = false;
      this.Controls.Add(this.content);
      this.FormBorderStyle = FormBorderStyle.None;
      this.Location = new System.Drawing.Point(0, 0);
      this.MinimizeBox = true;
      this.Name = StringLookup.aai(1487894158);
      this.Text = StringLookup.aai(1487894180);
      this.WindowState = FormWindowState.Maximized;
      this.Closing += new System.ComponentModel.CancelEventHandler((sender, e) =>
          {
            if (!okClicked)
            {
              e.Cancel = true;
              return;
            }

            selButtonIndex = content.ButtonIndex;
            return;
          });
      this.ResumeLayout(false);
    }

  }
}
