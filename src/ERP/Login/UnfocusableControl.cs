/*
 * A button-like WinForms control that swaps its background image between default, hover and
 * focused states, and draws its own centred text. One shared flag, set by the focus and mouse
 * handlers, picks both the image and the text colour: white while the flag is set, orange-red
 * otherwise. Releasing Enter or Space, or calling PerformClick, raises Click.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
namespace ERP.Login
{
    class UnfocusableControl : Control
    {
        /// <summary>
        /// Set while the control is focused or hovered, and read by Paint to choose the text
        /// colour.
        /// </summary>
        private bool isMouseHouver;
        public UnfocusableControl()
        {
            SetStyle(ControlStyles.Selectable, true);
            SetStyle(ControlStyles.SupportsTransparentBackColor, true);
            BackgroundImage = DefaultImage;
            KeyUp += UnfocusableControl_KeyUp;
            GotFocus += UnfocusableControl_GotFocus;
            LostFocus += UnfocusableControl_LostFocus;
            MouseHover += UnfocusableControl_MouseHouver;
            MouseLeave += UnfocusableControl_MouseLeave;
            TextChanged += UnfocusableControl_TextChanged;
            Paint += UnfocusableControl_Paint;
        }
        private void UnfocusableControl_LostFocus(object sender, EventArgs e)
        {
            isMouseHouver = false;
            // The flag was just cleared, so this always picks DefaultImage.
            BackgroundImage = isMouseHouver ? HouverImage : DefaultImage;
        }
        private void UnfocusableControl_GotFocus(object sender, EventArgs e)
        {
            isMouseHouver = true;
            BackgroundImage = SelectedImage;
        }
        private void UnfocusableControl_MouseLeave(object sender, EventArgs e)
        {
            // A focused control stays highlighted after the mouse leaves, keeping SelectedImage
            // and white text.
            isMouseHouver = Focused;
            BackgroundImage = isMouseHouver ? SelectedImage : DefaultImage;
        }
        private void UnfocusableControl_MouseHouver(object sender, EventArgs e)
        {
            isMouseHouver = true;
            BackgroundImage = HouverImage;
        }
        private void UnfocusableControl_TextChanged(object sender, EventArgs e)
        {
            // Text is drawn only in the Paint handler, so a new text needs a repaint.
            Invalidate();
        }
        private void UnfocusableControl_Paint(object sender, PaintEventArgs e)
        {
            string text = ((Control)sender).Text;
            SizeF size = e.Graphics.MeasureString(text, Font);
            // Centres the text, for example a width of 100 and a text width of 40 give x = 50 - 20
            // = 30; Width / 2 is integer division.
            e.Graphics.DrawString(text, Font, isMouseHouver ? Brushes.White : Brushes.OrangeRed, new PointF(Width / 2 - size.Width / 2f, Height / 2 - size.Height / 2f));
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
        private void UnfocusableControl_KeyUp(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Return || e.KeyCode == Keys.Space)
            {
                OnClick(new EventArgs());
            }
        }
        public void PerformClick()
        {
            // Raises Click the same way the Enter and Space key path does.
            OnClick(new EventArgs());
        }
    }
}
