using System.Drawing;
using System.Windows.Forms;

namespace ERP.Login
{
    class UnfocusableControl : Control
    {
        private bool isMouseHouver = false;

        public UnfocusableControl()
        {
            this.SetStyle(ControlStyles.Selectable, true);
            this.SetStyle(ControlStyles.SupportsTransparentBackColor, true);
            this.BackgroundImage = this.DefaultImage;

            this.KeyUp += new KeyEventHandler(UnfocusableControl_KeyUp);
            this.GotFocus += new System.EventHandler(UnfocusableControl_GotFocus);
            this.LostFocus += new System.EventHandler(UnfocusableControl_LostFocus);
            this.MouseHover += new System.EventHandler(UnfocusableControl_MouseHouver);
            this.MouseLeave += new System.EventHandler(UnfocusableControl_MouseLeave);
            this.TextChanged += new System.EventHandler(UnfocusableControl_TextChanged);
            this.Paint += new PaintEventHandler(UnfocusableControl_Paint);
        }

        private void UnfocusableControl_LostFocus(object sender, System.EventArgs e)
        {
            this.isMouseHouver = false;
            this.BackgroundImage = this.isMouseHouver == true ? this.HouverImage : this.DefaultImage;
        }

        private void UnfocusableControl_GotFocus(object sender, System.EventArgs e)
        {
            this.isMouseHouver = true;
            this.BackgroundImage = this.SelectedImage;
        }

        private void UnfocusableControl_MouseLeave(object sender, System.EventArgs e)
        {
            this.isMouseHouver = this.Focused;
            this.BackgroundImage = this.isMouseHouver == true ? this.SelectedImage : this.DefaultImage;
        }

        private void UnfocusableControl_MouseHouver(object sender, System.EventArgs e)
        {
            this.isMouseHouver = true;
            this.BackgroundImage = this.HouverImage;
        }

        private void UnfocusableControl_TextChanged(object sender, System.EventArgs e)
        {
            string text = ((Control)sender).Text;

            this.Invalidate();
        }

        private void UnfocusableControl_Paint(object sender, PaintEventArgs e)
        {
            string text = ((Control)sender).Text;

            SizeF textSize = e.Graphics.MeasureString(text, this.Font);

            e.Graphics.DrawString(text, this.Font, this.isMouseHouver == true ? Brushes.White : Brushes.OrangeRed, new PointF(this.Width / 2 - textSize.Width / 2, this.Height / 2 - textSize.Height / 2));
        }

        void UnfocusableControl_KeyUp(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Return || e.KeyCode == Keys.Space)
            {
                OnClick(new System.EventArgs());
            }
        }

        public void PerformClick()
        {
            OnClick(new System.EventArgs());
        }

        /// <summary>
        /// Control Default Image
        /// </summary>
        public Image DefaultImage { get; set; }
        /// <summary>
        /// Control Image when the control has focus
        /// </summary>
        public Image SelectedImage { get; set; }
        /// <summary>
        /// Control Image when the mouse is over the control
        /// </summary>
        public Image HouverImage { get; set; }
    }
}
