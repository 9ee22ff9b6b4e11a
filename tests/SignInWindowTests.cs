/*
 * Opens the sign-in windows modally through SignInWindow.Open and checks what they load from the
 * service at SignInWindow.Url. The checks cover the server, system and language lists, label
 * translation, sign-in outcomes and saved settings. Each test's constructor points the saved
 * service address at that URL. Dispose then restores the registry settings that SavedSettings
 * captured before the test changed them.
 */
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using ERP.Login;
using GalroTia;
using Xunit;

namespace Tests
{
    /// <summary>The sign-in window against the web-service stand-in and the ERP stand-in (data/).</summary>
    public class SignInWindowTests : System.IDisposable
    {
        /// <summary>
        /// Field initializers run before the constructor body, so the settings are captured before
        /// SaveAddress overwrites them.
        /// </summary>
        readonly SavedSettings saved = new SavedSettings();

        public SignInWindowTests()
        {
            SignInWindow.SaveAddress(SignInWindow.Url);
        }

        public void Dispose()
        {
            saved.Dispose();
        }

        [Fact]
        public void ListsComeFromTheService()
        {
            SignInWindow.Open(form =>
            {
                var servers = SignInWindow.Control<ComboBox>(form, "cbSqlServerName");
                // The servers are expected in this order, with SRV2 first.
                Assert.Equal(new[] { "SRV2", "SRV\\SQL" }, servers.Items.Cast<string>());
                Assert.Equal("pt-PT es-ES en-GB fr-FR", string.Join(" ", SignInWindow.Control<ComboBox>(form, "cbDefaultLang").Items.Cast<System.Collections.Generic.KeyValuePair<string, string>>().Select(l => l.Key)));
                // Selecting a server fills the system list, so the system assertion has to come
                // after this line.
                servers.SelectedItem = "SRV\\SQL";
                Assert.Equal(new[] { "TESTE" }, SignInWindow.Control<ComboBox>(form, "cbSistemName").Items.Cast<string>());
            });
        }

        [Fact]
        public void LanguageChangeTranslatesTheLabels()
        {
            SignInWindow.Open(form =>
            {
                // Index 2 is the third language listed above, en-GB, whose labels are in English.
                SignInWindow.Control<ComboBox>(form, "cbDefaultLang").SelectedIndex = 2;
                Assert.Equal("SERVICE ADDRESS", SignInWindow.Control<Label>(form, "lblService").Text);
            });
        }

        [Fact]
        public void TheLanguageListStartsOnTheUsersLanguage()
        {
            var ui = System.Threading.Thread.CurrentThread.CurrentUICulture;
            // With an en-GB UI culture, the window opens with English labels without any selection
            // being made.
            System.Threading.Thread.CurrentThread.CurrentUICulture = new System.Globalization.CultureInfo("en-GB");
            try
            {
                SignInWindow.Open(form => Assert.Equal("SERVICE ADDRESS", SignInWindow.Control<Label>(form, "lblService").Text));
            }
            finally
            {
                System.Threading.Thread.CurrentThread.CurrentUICulture = ui;
            }
        }

        [Fact]
        public void GoodSignInOpensCompanyAndYearAndStopsAtTheLicence()
        {
            SignInWindow.Open(form =>
            {
                // The only message is the licence error, so the credentials were accepted, and the
                // window does not close with OK.
                Assert.Equal(new[] { "Erro na licença." }, SignInWindow.SignIn(form, "SRV\\SQL", "TESTE", "ana", "pw1"));
                Assert.NotEqual(DialogResult.OK, form.DialogResult);
            });
            // The sign-in sets these even though it stopped at the licence: company E1, active
            // year 2025, and all three years listed.
            Assert.Equal("E1", MyRibbon.defaultEmpresa);
            Assert.Equal("2025", MyRibbon.myEtiApp.ActiveExercicio.Codigo);
            Assert.Equal(new[] { "2023", "2024", "2025" }, MyRibbon.lstExercicios);
            Assert.Equal(SignInWindow.Url, frmLogin.GetSetting(frmLogin.cAppName, frmLogin.cAppSection, "SrvUrl"));
            // After sign-in, only the service address is saved; no ConfigNet value is written.
            Assert.Null(frmLogin.GetSetting(frmLogin.cAppName, frmLogin.cAppSection, "ConfigNet"));
        }

        [Fact]
        public void WrongPasswordAndEmptyFieldGiveTheirMessage()
        {
            SignInWindow.Open(form =>
            {
                Assert.Equal(new[] { "Preencha corretamente os dados de acesso." }, SignInWindow.SignIn(form, "SRV\\SQL", "TESTE", "ana", "errada"));
                // An empty password gives the same message as a wrong one.
                Assert.Equal(new[] { "Preencha corretamente os dados de acesso." }, SignInWindow.SignIn(form, "SRV\\SQL", "TESTE", "ana", ""));
            });
        }

        [Fact]
        public void AServerThatDoesNotAnswerLeavesTheListsEmpty()
        {
            // FreePort stops its listener before returning, so nothing answers at this address;
            // the window leaves the server list empty and colours the address red.
            SignInWindow.SaveAddress("http://127.0.0.1:" + SignInWindow.FreePort() + "/");
            SignInWindow.Open(form =>
            {
                Assert.Empty(SignInWindow.Control<ComboBox>(form, "cbSqlServerName").Items);
                Assert.Equal(Color.Red, SignInWindow.Control<TextBox>(form, "txtURL").ForeColor);
            });
        }
    
        [Fact]
        public void TheOlderVisualBasicWindowReachesTheSameServices()
        {
            // The older window reads its address under its own app name, so the address is saved
            // there as well; SavedSettings restores both apps.
            frmLogin.SaveSetting(GalroTia.FrmLogin.cAppName, GalroTia.FrmLogin.cAppSection, "SrvUrl", SignInWindow.Url);
            var etiApp = MyRibbon.myEtiApp;
            SignInWindow.Open(new GalroTia.FrmLogin(ref etiApp), form =>
            {
                Assert.Equal(new[] { "SRV2", "SRV\\SQL" }, (string[])SignInWindow.Control<ComboBox>(form, "DbComboBox").DataSource);
                // For the same service, the older window is expected to list the system OUTRO.
                Assert.Equal(new[] { "OUTRO" }, (string[])SignInWindow.Control<ComboBox>(form, "cbSistemas").DataSource);
                // Four languages, the same count as the four codes the newer window lists.
                Assert.Equal(4, SignInWindow.Control<ComboBox>(form, "cbIdioma").Items.Count);
            });
        }
    }
}
