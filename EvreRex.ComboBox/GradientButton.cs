/// <summary>
/// Draws a button-like control whose face is a two-color gradient with optional solid bands at both
/// ends, rendered into an offscreen bitmap and then copied to the screen. Mouse and keyboard
/// handlers track the pressed look: holding the left button, Enter or Space repaints it pressed,
/// which swaps the start and end colors. Releasing Enter or Space raises Click. Each property
/// setter invalidates the control so the next paint uses the new value, and the arrow keys move
/// focus among the parent's controls.
/// </summary>
internal sealed class GradientButton : System.Windows.Forms.Control {
    private System.ComponentModel.IContainer components;
    private EvreRex.ComboBox.GradientFill.FillDirection fillDirection;
    private int startBorderWidth;
    private int endBorderWidth;
    /// <summary>
    /// Reused on every paint and replaced on resize so that it matches the client area.
    /// </summary>
    private System.Drawing.Bitmap offscreenBitmap;
    /// <summary>
    /// The last pointer position seen while the mouse is captured. Both OnMouseMove and OnPaint use
    /// it to decide whether the button should look pressed.
    /// </summary>
    private System.Drawing.Point lastMousePoint;
    /// <summary>
    /// Set by OnKeyDown for Enter and Space so that OnKeyUp raises Click only when the key went
    /// down on this control.
    /// </summary>
    private bool keyPressed;
    private System.Drawing.Color startColor = System.Drawing.Color.Red;
    private System.Drawing.Color endColor = System.Drawing.Color.Blue;
    public GradientButton() {
        components = new System.ComponentModel.Container();
        // Builds a bold copy of the inherited font at the same name and size.
        Font = new System.Drawing.Font(Font.Name, Font.Size, System.Drawing.FontStyle.Bold);
    }
    public EvreRex.ComboBox.GradientFill.FillDirection GetFillDirection() {
        return fillDirection;
    }
    public void SetFillDirection(EvreRex.ComboBox.GradientFill.FillDirection value) {
        fillDirection = value;
        base.Invalidate();
    }
    public System.Drawing.Color GetStartColor() {
        return startColor;
    }
    public void SetStartColor(System.Drawing.Color value) {
        startColor = value;
        base.Invalidate();
    }
    public System.Drawing.Color GetEndColor() {
        return endColor;
    }
    public void SetEndColor(System.Drawing.Color value) {
        endColor = value;
        base.Invalidate();
    }
    public int GetStartBorderWidth() {
        return startBorderWidth;
    }
    public void SetStartBorderWidth(int value) {
        startBorderWidth = value;
        base.Invalidate();
    }
    public int GetEndBorderWidth() {
        return endBorderWidth;
    }
    public void SetEndBorderWidth(int value) {
        endBorderWidth = value;
        base.Invalidate();
    }
    /// <summary>
    /// Created lazily at the current client size when no resize has supplied a bitmap yet.
    /// </summary>
    private System.Drawing.Bitmap GetOffscreenBitmap() {
        if (offscreenBitmap == null) {
            offscreenBitmap = new System.Drawing.Bitmap(base.ClientSize.Width, base.ClientSize.Height);
        }
        return offscreenBitmap;
    }
    private void SetOffscreenBitmap(System.Drawing.Bitmap value) {
        if (offscreenBitmap != null) {
            offscreenBitmap.Dispose();
        }
        offscreenBitmap = value;
    }
    protected override void OnResize(System.EventArgs e) {
        // Max(1, …) keeps the bitmap at least 1×1 when the control is sized to zero. The old
        // bitmap is disposed by SetOffscreenBitmap.
        SetOffscreenBitmap(new System.Drawing.Bitmap(System.Math.Max(1, base.ClientSize.Width), System.Math.Max(1, base.ClientSize.Height)));
        base.OnResize(e);
    }
    protected override void OnGotFocus(System.EventArgs e) {
        base.OnGotFocus(e);
        base.Invalidate();
    }
    protected override void OnLostFocus(System.EventArgs e) {
        base.OnLostFocus(e);
        base.Invalidate();
    }
    protected override void OnMouseMove(System.Windows.Forms.MouseEventArgs e) {
        if (base.Capture) {
            System.Drawing.Point point = new System.Drawing.Point(e.X, e.Y);
            System.Drawing.Rectangle clientRect = base.ClientRectangle;
            // Repaints only when the pointer crosses the client edge. For example, dragging out of
            // the button while holding it draws it released, and dragging back in draws it pressed
            // again.
            if (clientRect.Contains(point) != base.ClientRectangle.Contains(lastMousePoint)) {
                RedrawButton(base.ClientRectangle.Contains(point));
            }
            lastMousePoint = point;
        }
        base.OnMouseMove(e);
    }
    protected override void OnMouseDown(System.Windows.Forms.MouseEventArgs e) {
        if (e.Button == System.Windows.Forms.MouseButtons.Left) {
            // Capture keeps the mouse-move events coming after the pointer leaves the control, so
            // the pressed look can follow it.
            base.Capture = true;
            base.Focus();
            RedrawButton(true);
        }
        base.OnMouseDown(e);
    }
    protected override void OnMouseUp(System.Windows.Forms.MouseEventArgs e) {
        base.Capture = false;
        RedrawButton(false);
        base.OnMouseUp(e);
    }
    protected override void OnKeyDown(System.Windows.Forms.KeyEventArgs e) {
        // Assumed true here and reset in the default branch, so only Enter, Space and the arrow
        // keys leave it set.
        keyPressed = true;
        switch (e.KeyCode) {
        case System.Windows.Forms.Keys.Enter:
        case System.Windows.Forms.Keys.Space:
            RedrawButton(true);
            return;
        case System.Windows.Forms.Keys.Left:
        case System.Windows.Forms.Keys.Up:
            // Moves backward through the parent's tab order, wrapping at the ends. Right and Down
            // move forward the same way.
            base.Parent.SelectNextControl(this, false, false, true, true);
            return;
        case System.Windows.Forms.Keys.Right:
        case System.Windows.Forms.Keys.Down:
            base.Parent.SelectNextControl(this, true, false, true, true);
            return;
        default:
            keyPressed = false;
            base.OnKeyDown(e);
            return;
        }
    }
    protected override void OnKeyUp(System.Windows.Forms.KeyEventArgs e) {
        System.Windows.Forms.Keys keyCode = e.KeyCode;
        // Enter and Space are not passed on to the base handler. Click fires only when the
        // matching key-down was seen.
        if (keyCode == System.Windows.Forms.Keys.Enter || keyCode == System.Windows.Forms.Keys.Space) {
            if (keyPressed) {
                RedrawButton(false);
                OnClick(System.EventArgs.Empty);
                keyPressed = false;
                return;
            }
        } else {
            base.OnKeyUp(e);
        }
    }
    /// <summary>
    /// Left empty because PaintButton covers the whole client area from the bitmap, so there is no
    /// background to erase first.
    /// </summary>
    protected override void OnPaintBackground(System.Windows.Forms.PaintEventArgs e) {
    }
    protected override void OnPaint(System.Windows.Forms.PaintEventArgs e) {
        // During a normal paint the button looks pressed only while the mouse is captured and the
        // last pointer position is inside it.
        PaintButton(e.Graphics, base.Capture && base.ClientRectangle.Contains(lastMousePoint));
    }
    private void RedrawButton(bool pressed) {
        // Paints straight to the screen, outside the paint cycle, so the pressed look appears
        // without waiting for invalidation.
        System.Drawing.Graphics graphics = base.CreateGraphics();
        PaintButton(graphics, pressed);
        graphics.Dispose();
    }
    private void PaintButton(System.Drawing.Graphics target, bool pressed) {
        System.Drawing.Graphics g = System.Drawing.Graphics.FromImage(GetOffscreenBitmap());
        if (startBorderWidth > 0) {
            if (fillDirection == EvreRex.ComboBox.GradientFill.FillDirection.LeftToRight) {
                g.FillRectangle(new System.Drawing.SolidBrush(pressed ? GetEndColor() : GetStartColor()), 0, 0, startBorderWidth, base.Height);
            } else {
                g.FillRectangle(new System.Drawing.SolidBrush(pressed ? GetEndColor() : GetStartColor()), 0, 0, base.Width, startBorderWidth);
            }
        }
        System.Drawing.Rectangle rect = base.ClientRectangle;
        if (fillDirection == EvreRex.ComboBox.GradientFill.FillDirection.LeftToRight) {
            // For LeftToRight with Width 100, startBorderWidth 4 and endBorderWidth 6, the start
            // band covers x 0–3, the gradient covers X 4 with Width 90, and the end band starts at
            // x 94.
            rect.X = startBorderWidth;
            rect.Width = rect.Width - startBorderWidth - endBorderWidth;
        } else {
            rect.Y = startBorderWidth;
            rect.Height = rect.Height - startBorderWidth - endBorderWidth;
        }
        // When pressed, the gradient runs from the end color to the start color, and the two bands
        // swap colors to match.
        EvreRex.ComboBox.GradientFill.Fill(g, rect, pressed ? endColor : startColor, pressed ? startColor : endColor, fillDirection);
        if (endBorderWidth > 0) {
            if (fillDirection == EvreRex.ComboBox.GradientFill.FillDirection.LeftToRight) {
                g.FillRectangle(new System.Drawing.SolidBrush(pressed ? GetStartColor() : GetEndColor()), rect.X + rect.Width, 0, endBorderWidth, base.Height);
            } else {
                g.FillRectangle(new System.Drawing.SolidBrush(pressed ? GetStartColor() : GetEndColor()), 0, rect.Y + rect.Height, base.Width, endBorderWidth);
            }
        }
        System.Drawing.StringFormat format = new System.Drawing.StringFormat();
        format.Alignment = System.Drawing.StringAlignment.Center;
        format.LineAlignment = System.Drawing.StringAlignment.Center;
        g.DrawString(Text, Font, new System.Drawing.SolidBrush(ForeColor), base.ClientRectangle, format);
        rect = base.ClientRectangle;
        // DrawRectangle includes its right and bottom edges, so shrinking by one keeps the frame
        // inside the bitmap.
        rect.Width -= 1;
        rect.Height -= 1;
        System.Drawing.Pen pen = new System.Drawing.Pen(System.Drawing.SystemColors.WindowFrame);
        g.DrawRectangle(pen, rect);
        target.DrawImage(GetOffscreenBitmap(), 0, 0);
        g.Dispose();
    }
    protected override void Dispose(bool disposing) {
        if (disposing && components != null) {
            components.Dispose();
        }
        base.Dispose(disposing);
    }
}
