using System.Drawing;
using System.Windows.Forms;

namespace BRADADEX
{
    /// <summary>
    /// Base of the overlay panels: a double-buffered control with a transparent background whose
    /// content is drawn by OnDraw at each paint.
    /// </summary>
    public class ImagePanelBase : Control
    {
        public ImagePanelBase()
        {
            SetStyle(ControlStyles.SupportsTransparentBackColor | ControlStyles.OptimizedDoubleBuffer | ControlStyles.AllPaintingInWmPaint | ControlStyles.UserPaint, true);
            BackColor = Color.Transparent;
        }

        protected virtual void OnDraw()
        {
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            OnDraw();
            base.OnPaint(e);
        }
    }
}
