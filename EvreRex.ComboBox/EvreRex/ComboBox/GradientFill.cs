/*
 * Fills a rectangle with a two-color gradient in one of three directions. Off Windows CE it paints
 * with a managed LinearGradientBrush. On Windows CE it passes two corner vertices and one
 * rectangle mesh to a native gradient call on the graphics' device context, and returns that
 * call's result.
 */
using System;
using System.Drawing;
using System.Drawing.Drawing2D;

namespace EvreRex.ComboBox {
    public sealed class GradientFill
    {
        /// <summary>
        /// Values 0, 1 and 2 match LinearGradientMode Horizontal, Vertical and ForwardDiagonal,
        /// which the managed path relies on when it casts; Vertical and TopDown are aliases of
        /// TopToBottom.
        /// </summary>
        public enum FillDirection
        {
            LeftToRight = 0,
            TopToBottom = 1,
            Vertical = TopToBottom,
            TopDown = TopToBottom,
            ForwardDiagonal = 2
        }

        public GradientFill()
        {
        }

        public static bool Fill (Graphics gr, Rectangle rc, 
            Color startColor, Color endColor, FillDirection fillDir)
        {
            // Off Windows CE the gradient is drawn with a managed brush; gdi32 has no GradientFill there.
            if (Environment.OSVersion.Platform != PlatformID.WinCE)
            {
                // An empty rectangle is skipped because LinearGradientBrush rejects zero width or
                // height, yet the method still reports true.
                if (rc.Width > 0 && rc.Height > 0)
                {
                    using (LinearGradientBrush brush = new LinearGradientBrush(rc, startColor, endColor, (LinearGradientMode)fillDir))
                        gr.FillRectangle(brush, rc);
                }
                return true;
            }

            NativeGradient.TriVertex[]  tvt = new NativeGradient.TriVertex[2];

            tvt[0] = new NativeGradient.TriVertex(rc.X, rc.Y, startColor);
            tvt[1] = new NativeGradient.TriVertex(rc.Right, rc.Bottom, endColor);
            NativeGradient.GradientRect gRect;
            NativeGradient.GradientRect[]  vGradRect;
            // Indexes 0 and 1 refer to the top-left and bottom-right vertices in tvt.
            gRect = new NativeGradient.GradientRect(0, 1);
            vGradRect = new NativeGradient.GradientRect[1]{ gRect };

            IntPtr hdc = gr.GetHdc();
            bool b = NativeGradient.FillGradient
                (hdc,tvt,(uint) tvt.Length,vGradRect,(uint) vGradRect.Length,(uint) fillDir);
            gr.ReleaseHdc(hdc);

            return b;
        }
    }
}
