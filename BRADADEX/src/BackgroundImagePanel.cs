/*
 * Paints the panel's background image at its own pixel size from the top-left corner, and does
 * nothing while hidden or when no image is set.
 */
using System.Drawing;
using System.Timers;
using System.Windows.Forms;

namespace BRADADEX
{
    public class BackgroundImagePanel : ImagePanelBase
    {
        public BackgroundImagePanel()
            : base ()
        {

        }

        protected override void OnDraw()
        {
  
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            if (BackgroundImage != null && this.Visible)
            {
                // The image is not scaled to the panel, so a larger image is cut off at the
                // panel's edges.
                e.Graphics.DrawImage(BackgroundImage, 0, 0, BackgroundImage.Width, BackgroundImage.Height);
            }
        }
    }
}
