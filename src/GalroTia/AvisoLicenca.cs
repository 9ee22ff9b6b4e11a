/*
 * A fixed-size dialog, centred on screen and titled MyRibbon.CaptionTitle, that shows the text
 * given to Initialize and closes with OK on its button or on Enter.
 */
using System.Drawing;
using System.Windows.Forms;

namespace GalroTia
{
    /// <summary>
    /// Aviso da licença: mostra a mensagem dada em Initialize até o utilizador carregar em OK.
    /// </summary>
    public class AvisoLicenca : Form
    {
        private Label lblMensagem;
        private Button btnOk;

        public AvisoLicenca()
        {
            InitializeComponent();
        }

        public void Initialize(string msg)
        {
            lblMensagem.Text = msg;
        }

        private void InitializeComponent()
        {
            this.lblMensagem = new Label();
            this.btnOk = new Button();
            this.SuspendLayout();
            this.lblMensagem.Location = new Point(12, 12);
            this.lblMensagem.Size = new Size(360, 90);
            this.btnOk.DialogResult = DialogResult.OK;
            this.btnOk.Location = new Point(297, 110);
            this.btnOk.Text = "OK";
            this.AcceptButton = this.btnOk;
            this.ClientSize = new Size(384, 145);
            this.Controls.Add(this.lblMensagem);
            this.Controls.Add(this.btnOk);
            this.FormBorderStyle = FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.StartPosition = FormStartPosition.CenterScreen;
            this.Text = MyRibbon.CaptionTitle;
            this.ResumeLayout(false);
        }
    }
}
