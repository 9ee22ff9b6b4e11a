/*
 * Drives the ribbon through ExcelHost's Excel class using text commands. "ribbon" lists one button
 * per line as name, tab and label, while "select", "press" and "show" act on cells and buttons.
 * Every test starts from an AutoOpen that raises no message and runs with no synchronization
 * context. The tests then check the labels by language, the Explode and Calculate commands, and
 * the sign-in button.
 */
using System.Globalization;
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using ExcelHost;
using GalroTia;
using Xunit;
using Funcoes = GalroTia.Eticadata;

namespace Tests
{
    /// <summary>The add-in's ribbon as the Excel stand-in shows it.</summary>
    public class RibbonTests
    {
        readonly Excel excel;

        public RibbonTests()
        {
            // An empty list means no error box was raised, so the functions start signed in.
            Assert.Empty(Erp.AutoOpen());
            SignInWindow.NoUiContext();
            excel = new Excel(typeof(Funcoes).Assembly);
        }

        string Labels()
        {
            // Carriage returns are stripped so the expectations can use plain \n line breaks.
            return excel.Command("ribbon").Replace("\r", "");
        }

        [Fact]
        public void LabelsFollowExcelsLanguageThenTheLanguageChosen()
        {
            CultureInfo ui = Thread.CurrentThread.CurrentUICulture;
            // The culture is changed only around excel.AutoOpen, so the first labels come from
            // French at load and the later calls choose a language explicitly.
            Thread.CurrentThread.CurrentUICulture = new CultureInfo("fr-FR");
            try
            {
                excel.AutoOpen();
            }
            finally
            {
                Thread.CurrentThread.CurrentUICulture = ui;
            }
            Assert.Equal("btnLogin\tConnexion\nbtnExplodir\tÉclater le Tableau\nbtnCalcular\tCalculer", Labels());
            MyRibbon.TranslateLabels("EN");
            Assert.Equal("btnLogin\tSign In\nbtnExplodir\tExplode Table\nbtnCalcular\tCalculate", Labels());
            MyRibbon.TranslateLabels("ES");
            Assert.Equal("btnLogin\tIniciar Sesión\nbtnExplodir\tExpandir Tabla\nbtnCalcular\tCalcular", Labels());
            // fr-CA goes through TranslationBuild and still yields the French sign-in label.
            MyRibbon.TranslationBuild("fr-CA");
            Assert.StartsWith("btnLogin\tConnexion", Labels());
            // For DE, the expected labels are the Portuguese set.
            MyRibbon.TranslateLabels("DE");
            Assert.Equal("btnLogin\tIniciar Sessão\nbtnExplodir\tExplodir Tabela\nbtnCalcular\tCalcular", Labels());
        }

        [Fact]
        public void ExplodeAndCalculateButtonsRunTheirCommands()
        {
            excel.AutoOpen();
            excel.Command("B2 =FromConsulta(\"Q1\", \"\", 0, \"2024\")");
            excel.Command("select B2");
            excel.Command("press btnExplodir");
            // After the formula in the selected cell B2 is exploded, cell B5 is expected to hold
            // 64.
            Assert.Equal("B5\t64", excel.Command("show B5"));

            excel.Command("select Folha2!A1");
            excel.Command("A1 =FromConsulta(\"Q1\", \"\", 0, \"2024\")");
            excel.Command("press btnCalcular");
            Assert.Equal("B4\t7", excel.Command("show B4"));
        }

        [Fact]
        public void SignInButtonWithTheWindowCancelledLeavesTheFunctionsNeutral()
        {
            excel.AutoOpen();
            // The flag is cleared after AutoOpen so that the check below shows the cancelled
            // window did not sign in.
            Funcoes.myIsInitialized = false;
            int opened = 0;
            // The timer closes each sign-in window as it appears and counts it; the press is
            // expected to block while the window is shown.
            var timer = new System.Windows.Forms.Timer { Interval = 50 };
            timer.Tick += (s, e) =>
            {
                foreach (ERP.Login.frmLogin form in Application.OpenForms.OfType<ERP.Login.frmLogin>().ToList())
                {
                    opened++;
                    form.Close();
                }
            };
            timer.Start();
            excel.Command("press btnLogin");
            timer.Dispose();

            Assert.Equal(1, opened);
            Assert.False(Funcoes.myIsInitialized);
            // Saldo falls back to 0 without a sign-in, whereas StartUpTests gets 40 for the same
            // arguments after a good sign-in.
            Assert.Equal(0, Funcoes.Saldo("62", 1, 3, 0, "2024"));
        }
    }
}
