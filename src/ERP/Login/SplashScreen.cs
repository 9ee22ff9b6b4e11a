using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.IO;
using System.Net;
using System.Linq;
using System.Threading;
using ERP.Login.AuthenticationHelper;
using ERP.Login.Authentication;
using System.Diagnostics;
using Telmebex.Common;
using System.Drawing;
using System.ComponentModel;
using Telmebex.Infrastruct;

namespace ERP.Login
{
    /// <summary>
    /// Sign-in window. It loads saved choices and lists servers, databases and languages from the
    /// service. It then checks the credentials and any required update and fills Info for the
    /// startup assembly.
    /// </summary>
    public class SplashScreen : System.Windows.Forms.Form
    {
        #region Variáveis gerais

        private FormState currentState;

        protected bool myIntegratedLogin;
        private string mySetupVersion;
        private SizeF myScaleFactor;
        private string myUserDataPath;
        private bool myOcultarREfTelmebex;

        //externas
        public const int WM_NCLBUTTONDOWN = 0xA1;
        public const int HT_CAPTION = 0x2;

        [System.Runtime.InteropServices.DllImport("user32.dll")]
        public static extern int SendMessage(IntPtr hWnd, int Msg, int wParam, int lParam);

        [System.Runtime.InteropServices.DllImport("user32.dll")]
        public static extern bool ReleaseCapture();

        /// <summary>
        /// Filled only when sign-in succeeds, just before DialogResult becomes OK and the window
        /// closes.
        /// </summary>
        internal BootInfo Info { get; private set; }
        #endregion

        private bool WithoutTransparency()
        {
            if (!myWithoutTransparency.HasValue)
            {
                // Read once and cached in myWithoutTransparency.
                myWithoutTransparency = Environment.GetCommandLineArgs().Contains("-t");
            }
            return myWithoutTransparency.Value;
        }

        //local
        private string myDirectoriaSysTools = string.Empty;
        protected string myLastServerName = string.Empty;
        protected string myLanguageFile = string.Empty;
        protected string myLanguageIni = string.Empty;
        protected string myLastDbName = string.Empty;
        /// <summary>
        /// Set by GetSystemInfo after a successful normal login and passed on as Info.SqlLoginInfo.
        /// </summary>
        internal string myLoginInfo = string.Empty;

        private string strLastUrl = "";
        private int cLineBreak = 80;

        private Nullable<bool> myWithoutTransparency;

        #region Construtor

        public SplashScreen() {
            // InitializeComponent later resets BackColor to White, so only TransparencyKey keeps
            // this colour. Pixels of exactly this colour in the background image are drawn
            // transparent. The "-t" argument skips this.
            if (!WithoutTransparency()) {
                BackColor = Color.FromArgb(238, 243, 250);
                TransparencyKey = BackColor;
            }

            InitializeComponent();

            Text = System.Windows.Forms.Application.ProductName;
            this.Icon = ERP.Login.Properties.Resources.erp_e_exe;
            // Hidden in the window; its Checked value comes from the ini in LoadSettings.
            ChkIntegrado.Visible = false;

            if (Telmebex.SaasSuport.LoginSaaS.IsDesktopAppSaas() && Telmebex.SaasSuport.LoginSaaS.GetDesktopAppSaasMode() == Telmebex.SaasSuport.SaasMode.OnPremisses) {
                // On-premises SaaS signs in with the Windows user name, which cannot be edited.
                string userName = Environment.UserName;
                UsernameTextBox.Text = userName;
                UsernameTextBox.Enabled = false;

                prepareLangsSaas();
            }

            Info = new BootInfo();

            // Starts with both panels hidden until LoadSettings decides which state to show.
            this.SetFormState(FormState.Info);
            SetFormBackgroundImage();
            Ok.DefaultImage = ERP.Login.Properties.Resources.GoLogin;
            Ok.SelectedImage = ERP.Login.Properties.Resources.GoLogin_Selected;
            Ok.HouverImage = ERP.Login.Properties.Resources.GoLogin_Bright;
        }

        private void prepareLangsSaas() {
            // colocar lingaruens definidas
            cbDefaultLang.Items.Clear();
            cbDefaultLang.Items.Add(new KeyValuePair<string, string>("pt-PT", "Português"));
            cbDefaultLang.Items.Add(new KeyValuePair<string, string>("pt-AO", "Português (Angola)"));
            cbDefaultLang.Items.Add(new KeyValuePair<string, string>("pt-MZ", "Português (Moçambique)"));
            cbDefaultLang.Items.Add(new KeyValuePair<string, string>("pt-GW", "Português (Guiné-Bissau)"));
            cbDefaultLang.Items.Add(new KeyValuePair<string, string>("en-GB", "English"));
            cbDefaultLang.Items.Add(new KeyValuePair<string, string>("es-ES", "Español"));
            cbDefaultLang.Items.Add(new KeyValuePair<string, string>("es-CL", "Español (Chile)"));
            cbDefaultLang.Items.Add(new KeyValuePair<string, string>("es-PE", "Español (Peru)"));
            cbDefaultLang.Items.Add(new KeyValuePair<string, string>("es-419", "Español (Latino America)"));
            cbDefaultLang.Items.Add(new KeyValuePair<string, string>("fr-FR", "Français"));

            cbDefaultLang.DisplayMember = "value";
            cbDefaultLang.ValueMember = "key";

            // encontrar lingua online
            string cultureLang = Eticadata.CultureLang.GetCultureLang();

            // Falls back to the first entry, pt-PT, when the culture language is not in the list.
            cbDefaultLang.SelectedIndex = this.GetComboIndex(cultureLang);

            //reposicionar
            this.Controls.Add(cbDefaultLang);
            this.Controls.Add(lblLang);
            // Moves the login fields to make room for the language combo below the password.
            this.UserNameLabel.Top = 220;
            this.UsernameTextBox.Top = 237;
            this.PasswordLabel.Top = 265;
            this.PasswordTextBox.Top = 282;

            this.lblLang.Top = 310;
            this.lblLang.Left = this.UserNameLabel.Left;
            this.cbDefaultLang.Top = 327;
            this.cbDefaultLang.Left = this.UsernameTextBox.Left;
            this.cbDefaultLang.TabStop = false;
            this.cbDefaultLang.Width = this.UsernameTextBox.Width;
        }


        #region Scaling

        protected override void ScaleControl(SizeF factor, BoundsSpecified specified) {
            myScaleFactor = factor;

            // A zero factor is stored as 1 so the "!= 1" checks treat that axis as unscaled. The
            // base class still receives the original factor. Until ScaleControl runs, both sides
            // of myScaleFactor stay 0.
            if (myScaleFactor.Height == 0) myScaleFactor.Height = 1;
            if (myScaleFactor.Width == 0)  myScaleFactor.Width = 1;

            base.ScaleControl(factor, specified);
        }

        #endregion

        private void SetFormBackgroundImage() {
            if (Telmebex.SaasSuport.LoginSaaS.IsDesktopAppSaas()) {
                this.BackgroundImage = ERP.Login.Properties.Resources.LoginSaas;
                return;
            }

            this.BackgroundImage = ERP.Login.Properties.Resources.Login;
        }

        protected void SetFormState(FormState state) {
            SuspendLayout();
            if (state == FormState.Expanded) {
                panelButColapsed.BackgroundImage = ERP.Login.Properties.Resources.ExtendInfo_Hide;
                Panel1.Visible = true;
                this.lblWellcome.Top = 32;
                this.lblWellcome.Left = 295;
                this.lblWellcome.Font = new Font("Calibri", 14F);
                this.lblERPVersion.Top = 58;
                this.lblERPVersion.Left = 295;
                this.lblERPVersion.Font = new Font("Arial", 14F, FontStyle.Bold);
            }
            else if (state == FormState.Shrinked) {
                panelButColapsed.BackgroundImage = ERP.Login.Properties.Resources.ExtendInfo_Show;
                panelButColapsed.Visible = true;
                Panel1.Visible = false;
                this.lblWellcome.Top = 130;
                this.lblWellcome.Left = 303;
                this.lblWellcome.Font = new Font("Calibri", 20.25F);
                this.lblERPVersion.Top = 161;
                this.lblERPVersion.Left = 303;
                this.lblERPVersion.Font = new Font("Calibri", 20F, FontStyle.Bold);
                this.lblWellcome.Visible = true;
                this.lblERPVersion.Visible = true;
            }
            else {
                // Info leaves the welcome labels as they are.
                panelButColapsed.Visible = false;
                Panel1.Visible = false;
            }
            Ok.BackgroundImage = ERP.Login.Properties.Resources.GoLogin;
            panel2.BackgroundImage = ERP.Login.Properties.Resources.Close;

            //Resizing
            if (myScaleFactor.Height != 1) {
                Ok.BackgroundImageLayout = ImageLayout.Stretch;
            }
            ResumeLayout();
            // The hover handlers pick the expand or collapse image from this value.
            currentState = state;
        }

        protected void ChangeControlState(bool state) {
            UserNameLabel.Visible = state;
            UsernameTextBox.Visible = state;
            PasswordLabel.Visible = state;
            PasswordTextBox.Visible = state;
            Ok.Visible = state;
            lblStatus.Visible = !state;
        }

        protected AuthenticationHelperServicesoapClient GetServiceClient(string baseUrl) {
            // Path.Combine adds no separator because baseUrl ends with "/". Without the slash it
            // would insert a backslash before "Services".
            string ServiceUrl = Path.Combine(baseUrl, @"Services/Eticadata-RiaServices-Startup-Services-AuthenticationHelperService.svc/soap");

            // Com port
            if (ServiceUrl.ToLower().StartsWith("https")) {
                return new AuthenticationHelperServicesoapClient(
                    "HttpsBinding_AuthenticationHelperServicesoap",
                    new System.ServiceModel.EndpointAddress(ServiceUrl)
                );
            }
            else {
                return new AuthenticationHelperServicesoapClient(
                    "BasicHttpBinding_AuthenticationHelperServicesoap",
                    new System.ServiceModel.EndpointAddress(ServiceUrl)
                );
            }
        }

        protected AuthenticationServicesoapClient GetAuthServiceClient(string baseUrl) {
            string ServiceUrl = Path.Combine(baseUrl, @"Services/Eticadata-RiaServices-AuthenticationService.svc/soap");

            // com port
            if (ServiceUrl.ToLower().StartsWith("https")) {
                return new AuthenticationServicesoapClient(
                    "HttpsBinding_AuthenticationServicesoap",
                    new System.ServiceModel.EndpointAddress(ServiceUrl)
                );
            }
            else {
                return new AuthenticationServicesoapClient(
                    "BasicHttpBinding_AuthenticationServicesoap",
                    new System.ServiceModel.EndpointAddress(ServiceUrl)
                );
            }
        }

        protected void FillsSqlServersAndLangs() {
            if (!string.IsNullOrEmpty(txtURL.Text)) {
                try {
                    toolTip1.SetToolTip(txtURL, string.Empty);
                    txtURL.ForeColor = Color.FromKnownColor(KnownColor.WindowText);

                    if (!WebSiteIsAvailable(txtURL.Text)) {
                        // An unreachable address goes to the catch, so the lists are cleared and
                        // the address box turns red.
                        throw new Exception();
                    }

                    string[] arrSqlServers = GetSqlServers(txtURL.Text).Split('§');
                    string[] arrLangs = GetLangs(txtURL.Text).Split('§');

                    cbSqlServerName.Items.Clear();
                    foreach (string sql in arrSqlServers) {
                        // Server names arrive with doubled backslashes. Example: a response of
                        // "SRV\\SQLEXPRESS§SRV2" gives the entries SRV\SQLEXPRESS and SRV2.
                        if (sql != string.Empty) 
                            cbSqlServerName.Items.Add(sql.Replace("\\\\", "\\")); 
                    }

                    cbSqlServerName.Enabled = true;

                    cbDefaultLang.Items.Clear();
                    foreach (string l in arrLangs) {
                        if (l != string.Empty) {
                            // Each entry is "key, name". Example: "pt-PT, Português" becomes key
                            // pt-PT, shown as Português. An entry without a comma throws, which
                            // lands in the catch and marks the address as failing.
                            KeyValuePair<string, string> lvalue = new KeyValuePair<string, string>(l.Split(',')[0].Trim(), l.Split(',')[1].Trim());
                            cbDefaultLang.Items.Add(lvalue);
                        }
                    }

                    cbDefaultLang.DisplayMember = "value";
                    cbDefaultLang.ValueMember = "key";

                    cbDefaultLang.SelectedIndex = GetComboIndex(myLanguageIni);

                    lblAdmin.Enabled = true;
                }
                catch (Exception ex) {
                    // The tooltip carries the translated address message plus the exception text
                    // wrapped by GetFormatedExceptionText.
                    toolTip1.SetToolTip(txtURL, string.Format("{0}\n\n{1}", Telmebex.LoginMessages.GetTranlatedMessage(Telmebex.LoginMessages.enumMSGETI.ENDERECOSERIVCO, GetSelectedLanguage()), GetFormatedExceptionText(ex)));
                    txtURL.ForeColor = Color.Red;

                    cbSistemName.Items.Clear();
                    cbSistemName.Enabled = false;
                    cbSqlServerName.Items.Clear();
                    cbSqlServerName.Enabled = false;
                    lblAdmin.Enabled = false;
                }
                finally {
                    // Runs on success and failure alike; after a failure the list is empty and
                    // nothing is selected. Setting SelectedIndex raises
                    // cbSqlServerName_SelectedIndexChanged, which loads the system databases. The
                    // match is case-insensitive, so myLastServerName takes the list's spelling.
                    int index = GetIndexOf(myLastServerName, cbSqlServerName.Items);
                    if (index != -1) {
                        cbSqlServerName.SelectedIndex = index;
                        myLastServerName = cbSqlServerName.Text;
                    }
                }
            }
            else {
                lblAdmin.Enabled = false;
                cbSqlServerName.Items.Clear();
                cbSqlServerName.Enabled = false;
                cbSistemName.Items.Clear();
                cbSistemName.Enabled = false;
            }
        }

        // obtem lista de sqlServers com o URL e associa à combo
        private string GetSqlServers(string mURL) {
            // Relies on mURL ending with "/", which SetUrl ensures for the address box.
            HttpWebRequest myReq = (HttpWebRequest)WebRequest.Create(mURL + "api/Shell/GetSqlServers");
            myReq.UseDefaultCredentials = true;
            // Shares the cookie container of CookieManagerMessageInspector.Instance, so cookies
            // received here travel with later requests that use it.
            myReq.CookieContainer = CookieManagerMessageInspector.Instance.SharedCookieContainer;
            StreamReader sr = new StreamReader(((HttpWebResponse)myReq.GetResponse()).GetResponseStream());
            // Only the first line of the body is read, and all double quotes are removed before
            // the caller splits on '§'.
            string result = sr.ReadLine().Replace("\"", "");

            sr.Close();
            sr.Dispose();
            return result;
        }

        // obtém lista de idiomas
        private string GetLangs(string mURL) {
            HttpWebRequest myReq = (HttpWebRequest)WebRequest.Create(mURL + "api/Shell/GetLangs");
            myReq.UseDefaultCredentials = true;
            myReq.CookieContainer = CookieManagerMessageInspector.Instance.SharedCookieContainer;
            StreamReader sr = new StreamReader(((HttpWebResponse)myReq.GetResponse()).GetResponseStream());
            string result = sr.ReadLine().Replace("\"", "");

            sr.Close();
            sr.Dispose();
            return result;
        }

        private string GetSystemDB(string pURL, string pSqlServer) {
            // Backslashes in the instance name are sent as '§' so the name stays a single path
            // segment; Uri would otherwise turn them into slashes. Example: SRV\SQLEXPRESS is
            // requested as .../GetSystemDB/SRV§SQLEXPRESS.
            HttpWebRequest myReq = (HttpWebRequest)WebRequest.Create(pURL + "api/Shell/GetSystemDB/" + pSqlServer.Replace("\\", "§"));
            myReq.UseDefaultCredentials = true;
            myReq.CookieContainer = CookieManagerMessageInspector.Instance.SharedCookieContainer;
            StreamReader sr = new StreamReader(((HttpWebResponse)myReq.GetResponse()).GetResponseStream());
            string result = sr.ReadLine().Replace("\"", "");

            sr.Close();
            sr.Dispose();
            return result;
        }

        private string GetFormatedExceptionText(Exception ex) {
            string remainingText = ex.Message;
            List<string> lines = new List<string>();

            // Wraps the message at cLineBreak characters. It breaks at the last space at or before
            // that position and drops that space; a run with no space is cut hard. Example with
            // 80: a 100-character message without spaces gives lines of 80 and 20. With a space at
            // index 75, the first line has 75 characters and the next starts at index 76.
            while (remainingText.Length > cLineBreak) {
                int breakPoint = remainingText.LastIndexOf(' ', cLineBreak);

                // não há espaços, corta
                if (breakPoint == -1) {
                    lines.Add(remainingText.Substring(0, cLineBreak));
                    remainingText = remainingText.Substring(cLineBreak, remainingText.Length - cLineBreak);
                }
                // corta no espaço
                else {
                    lines.Add(remainingText.Substring(0, breakPoint));
                    remainingText = remainingText.Substring(breakPoint + 1, remainingText.Length - (breakPoint + 1));
                }
            }

            lines.Add(remainingText);

            return string.Join("\n", lines.ToArray());
        }

        private int GetIndexOf(string value, ComboBox.ObjectCollection objectCollection) {
            for (int i = 0; i < objectCollection.Count; i++) {
                if (string.Compare(value, objectCollection[i].ToString(), true) == 0)
                    return i;
            }

            return -1;
        }

        /// <summary>
        /// Returns the index of the first item whose key equals pKey, ignoring case (callers pass
        /// lowercased languages). Returns 0 when none matches, including when the list is empty.
        /// </summary>
        private int GetComboIndex(string pKey) {
            int index = 0;

            for (int i = 0; i < cbDefaultLang.Items.Count; i++) {
                if (string.Compare(((KeyValuePair<string, string>)cbDefaultLang.Items[i]).Key, pKey, true) == 0) {
                    index = i;
                    // Setting i to Count ends the loop at the first match.
                    i = cbDefaultLang.Items.Count;
                }
            }
            return index;
        }

        /// <summary>
        /// idx must be a valid index; a SelectedIndex of -1 throws.
        /// </summary>
        protected string GetIndexToLang(int idx) {
            return ((KeyValuePair<string, string>)cbDefaultLang.Items[idx]).Key;
        }

        //Faz a chamada ao Web Service para validar a conta do utilizador autenticação Normal
        private QueryResultOfEtiUser GetLoginAndPasswordFromServer() {
            string defaultLang = this.GetIndexToLang(cbDefaultLang.SelectedIndex);
            QueryResultOfEtiUser result = GetLoginFromServer(txtURL.Text, cbSqlServerName.Text, cbSistemName.Text, defaultLang);
            // GetSystemInfo is called only when the first result's loginResult is 0. Its text is
            // kept in myLoginInfo and becomes Info.SqlLoginInfo.
            if (result != null && result.RootResults != null && result.RootResults[0].loginResult == 0) {
                AuthenticationHelperServicesoapClient client = GetServiceClient(txtURL.Text);
                myLoginInfo = client.GetSystemInfo(cbSqlServerName.Text);
                client.Close();
            }
            return result;
        }

        /// <summary>
        /// Only the third value filled by DaNomeMaquina is used.
        /// </summary>
        private string GetMachineName() {
            int iidMaquina = 0;
            string nomeDaMaquina2= string.Empty;
            string nomeDaMaquina = string.Empty;

            Eticadata.ERP.modGeral.DaNomeMaquina(ref iidMaquina, ref nomeDaMaquina2, ref nomeDaMaquina);
            return nomeDaMaquina;
        }
        //Vai buscar a informacao ao WebService, para autenticar o utilizador, chama o método Login
        private QueryResultOfEtiUser GetLoginFromServer(string baseUrl, string server, string system, string defaultLang) {
            AuthenticationServicesoapClient client = GetAuthServiceClient(baseUrl);
            QueryResultOfEtiUser result = null;

            string customData;
            // An empty server name, as passed from MakeLoginSaas, switches to the SaaS custom data
            // built from the current SaaS mode.
            if (!string.IsNullOrWhiteSpace(server))
                customData = Eticadata.LoginData.GetCustomData(
                    server,
                    system,
                    string.Empty,
                    !myIntegratedLogin,
                    true,
                    defaultLang,
                    GetMachineName()
                );
            else
                customData = Eticadata.LoginData.GetCustomDataSaaS(
                    (short)Telmebex.SaasSuport.LoginSaaS.GetDesktopAppSaasMode(),
                    true,
                    defaultLang
                );

            try {
                result = client.Login(UsernameTextBox.Text, PasswordTextBox.Text, false, customData);
            }
            catch (Exception ex) {
                // Any failure of the call leaves result null, which the caller reports. A message
                // containing "Invalid column name" after its first character also produces a dialog.
                if (ex.Message.IndexOf("Invalid column name") > 0) {
                    MsgBoxEtiErroTraduzida(Telmebex.LoginMessages.enumMSGETI.NOMEFICHEIROIDIOMAINVALIDO, this.Text);
                }
            }
            finally {
                client.Close();
            }
            return result;
        }

        protected void SetIntegratedMode(bool value) {
            myIntegratedLogin = value;
            if (myIntegratedLogin)
            {
                PasswordLabel.Visible = false;
                PasswordTextBox.Visible = false;
                UsernameTextBox.ReadOnly = true;
                UsernameTextBox.Text = Environment.UserDomainName + "\\" + Environment.UserName;
            }
            else
            {
                PasswordLabel.Visible = true;
                PasswordTextBox.Visible = true;
                UsernameTextBox.ReadOnly = false;
                UsernameTextBox.Text = string.Empty;
                PasswordTextBox.Text = string.Empty;
            }
        }

        /// <summary>
        /// Returns false for a success status other than OK and for a WebException, which
        /// HttpWebRequest raises for error statuses and unreachable hosts. Other exceptions, such
        /// as a malformed address, propagate.
        /// </summary>
        public bool WebSiteIsAvailable(string Url)
        {
            try
            {
                HttpWebRequest webRequest = (HttpWebRequest)WebRequest.Create(Url);
                webRequest.CookieContainer = Telmebex.Infrastruct.CookieManagerMessageInspector.Instance.SharedCookieContainer;
                webRequest.Method = "GET";
                webRequest.AuthenticationLevel = System.Net.Security.AuthenticationLevel.MutualAuthRequested;
                webRequest.UseDefaultCredentials = true;

                using (HttpWebResponse webResponse = (HttpWebResponse)webRequest.GetResponse())
                if (webResponse.StatusCode == HttpStatusCode.OK)
                    return true;
                else
                    return false;
            }
            catch (WebException)
            {
                return false;
            }
        }
        #endregion

        #region Eventos

        /// <summary>
        /// This hides Form.Dispose() rather than overriding it. Only calls made through a
        /// SplashScreen reference dispose the icon first.
        /// </summary>
        public void Dispose() {
            Icon.Dispose();
            Icon = null;
            base.Dispose();
        }

        // configuração do posicionamento da Janela e Eventos
        private void SplashScreen_Load(object sender, EventArgs e) {
            SetColors();
            LoadSettings();
        }

        // método para permitir movimentar o form sem barra de pois titulo
        private void SplashScreen_MouseDown(object sender, MouseEventArgs e) {
            if (e.Button == MouseButtons.Left) {
                ReleaseCapture();
                // Releasing the mouse capture and sending a non-client button-down on the caption
                // makes Windows move the borderless form as if its title bar were dragged.
                SendMessage(Handle, WM_NCLBUTTONDOWN, HT_CAPTION, 0);
            }
        }

        // processa as teclas Enter e Escape
        private void SplashScreen_KeyDown(object sender, KeyEventArgs e) {

            if (e.KeyCode == Keys.F1) {

            }
            else {

                if ((e.KeyCode == Keys.Enter || e.KeyCode == Keys.Return)) {
                    // Enter submits only from the password box with both fields filled; elsewhere
                    // it moves to the next control. KeyPreview lets the form see these keys before
                    // the focused control.
                    if (ActiveControl == PasswordTextBox && !string.IsNullOrEmpty(UsernameTextBox.Text) && !string.IsNullOrEmpty(PasswordTextBox.Text)) {
                        e.SuppressKeyPress = true;
                        e.Handled = true;
                        Ok.PerformClick();
                    }
                    else {
                        e.SuppressKeyPress = true;
                        e.Handled = true;
                        System.Windows.Forms.SendKeys.Send("{TAB}");
                    }
                }
                else if (e.KeyCode == Keys.Escape) {
                    // Escape moves focus to the previous control instead of closing the window.
                    e.SuppressKeyPress = true;
                    e.Handled = true;
                    System.Windows.Forms.SendKeys.Send("+{TAB}");
                }
            }
        }

        protected void SetUrl(string strUrl) {
            if (!strUrl.EndsWith("/")) {
                strUrl = strUrl + "/";
            }
            strLastUrl = strUrl;
            txtURL.Text = strUrl;
        }

        private void txtURL_Validated(object sender, EventArgs e) {

            if (!this.txtURL.Text.EndsWith("/"))
                this.txtURL.Text += "/";

            // Lists are reloaded only when the address differs from the one last set.
            if (strLastUrl != txtURL.Text)
                FillsSqlServersAndLangs();

            SetUrl(this.txtURL.Text);
        }

        private void cbSqlServerName_SelectedIndexChanged(object sender, EventArgs e) {
            // Clearing the list raises this event with index -1; the guard skips that case.
            if (cbSqlServerName.SelectedIndex >= 0) {
                try {
                    cbSistemName.Items.Clear();
                    string[] lArr = GetSystemDB(txtURL.Text, cbSqlServerName.Text).Split('§');
                    foreach (var s in lArr) {
                        if (!string.IsNullOrEmpty(s))
                            cbSistemName.Items.Add(s);
                    }
                    cbSistemName.Enabled = true;
                }
                catch {
                    cbSistemName.Items.Clear();
                    cbSistemName.Enabled = false;
                }
                finally {
                    // Reselects the last used database, compared case-insensitively. After a
                    // failure the list is empty and nothing is selected.
                    int index = GetIndexOf(myLastDbName, cbSistemName.Items);
                    if (index != -1)
                        cbSistemName.SelectedIndex = index;
                }
            }
        }

        #region Evento do Botão OK
        protected void OK_Click(object sender, EventArgs e) {
            if (Telmebex.SaasSuport.LoginSaaS.IsDesktopAppSaas()) {
                MakeLoginSaas();
                return;
            }
            MakeLoginNoSaas();
        }

        private void MakeLoginSaas() {
            if (UsernameTextBox.Text.Trim().Length == 0) {
                MsgBoxEtiInfoTraduzida(Telmebex.LoginMessages.enumMSGETI.LOGINVAZIO, this.Text);
                ActiveControl = UsernameTextBox;
                UsernameTextBox.SelectAll();
                return;
            }

            try {
                var makeLoginResult = Telmebex.SaasSuport.LoginSaaS.MakeLogin(UsernameTextBox.Text, PasswordTextBox.Text, Telmebex.SaasSuport.LoginSaaS.GetDesktopAppSaasMode());

                if (makeLoginResult.Url != null) {
                    // obtem USer
                    var result = GetLoginFromServer(makeLoginResult.Url, string.Empty, string.Empty, GetIndexToLang(cbDefaultLang.SelectedIndex));

                    // Startup data is filled only when the SaaS login returned a database server
                    // and the service returned results.
                    if (!string.IsNullOrEmpty(makeLoginResult.DBServer) && result != null && result.RootResults != null) {
                        // finalmente temos tudo para chamar o desktop
                        if (Telmebex.SaasSuport.LoginSaaS.GetDesktopAppSaasMode() != Telmebex.SaasSuport.SaasMode.LocalApp) {
                            // Outside LocalApp mode the startup assembly is loaded from the bin
                            // subfolder.
                            Info.BaseDll = @"bin\Telmebex.Desktop.Startup.dll";
                        }
                        else {
                            Info.BaseDll = @"Telmebex.Desktop.Startup.dll";
                        }
                        Info.BaseClass = "Telmebex.Desktop.Startup.StartUp";
                        Info.BaseMethod = "Startup";
                        Info.DirectoriaSysTools = string.Empty;
                        // The SaaS database credentials are passed as "login|password".
                        Info.SqlLoginInfo = makeLoginResult.DBServerLogin + "|" + makeLoginResult.DBServerPwd;
                        Info.OcultarRefTelmebex = false;
                        Info.ServerURL = makeLoginResult.Url;
                        Info.SqlServerName = makeLoginResult.DBServer;
                        Info.SystemDbName = makeLoginResult.DBSystem;
                        Info.Login = UsernameTextBox.Text;
                        Info.Pwd = PasswordTextBox.Text;
                        Info.IsLoginDomain = false;
                        Info.Language = GetIndexToLang(cbDefaultLang.SelectedIndex);
                        Info.ScaleFactor = myScaleFactor;
                        // The SaaS user data folder is fixed under the common application data
                        // folder instead of the ini-based path.
                        Info.UserDataPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "Telmebex Software - Erp SaaS");

                        //Saas
                        Info.IsSaas = true;
                        Info.SaasSpecificPath = makeLoginResult.SpecificPath;
                        Info.CurrentSaasMode = Telmebex.SaasSuport.LoginSaaS.GetDesktopAppSaasMode();

                        DialogResult = System.Windows.Forms.DialogResult.OK;

                        Info.ConnectionStringComplement = result.RootResults.First().ConnectionStringComplement;
                        Info.SessionId = result.RootResults.First().SessionId;

                        this.Close();
                    }
                    else {
                        MsgBoxEtiErroTraduzida(Telmebex.LoginMessages.enumMSGETI.ENDPOINTINDISPONIVEL, this.Text);
                    }
                }
                else {
                    MsgBoxEtiErroTraduzida(Telmebex.LoginMessages.enumMSGETI.ENDPOINTINDISPONIVEL, this.Text);
                }
            }
            catch (Exception Ex) {
                // Shows the stack trace alongside the message for any failure during SaaS login.
                MsgBoxEtiErro(Ex.Message + Environment.NewLine + Ex.StackTrace, this.Text);
            }

        }

        private void MakeLoginNoSaas() {
            try {
                if (string.IsNullOrEmpty(txtURL.Text)) {
                    MsgBoxEtiInfoTraduzida(Telmebex.LoginMessages.enumMSGETI.ENDERECOSERIVCO, this.Text);
                    ActiveControl = txtURL;
                    return;
                }
                else if (UsernameTextBox.Text.Trim().Length == 0) {
                    MsgBoxEtiInfoTraduzida(Telmebex.LoginMessages.enumMSGETI.LOGINVAZIO, this.Text);
                    ActiveControl = UsernameTextBox;
                    UsernameTextBox.SelectAll();
                    return;
                }
                else if ((cbSistemName.Text.Length == 0) || (cbSqlServerName.Text.Length == 0)) {
                    if (cbSqlServerName.Text.Length == 0) {
                        MsgBoxEtiInfoTraduzida(Telmebex.LoginMessages.enumMSGETI.NOMECONTROLADOR, this.Text);
                        ActiveControl = cbSqlServerName;
                    }
                    else {
                        MsgBoxEtiInfoTraduzida(Telmebex.LoginMessages.enumMSGETI.NOMEBASEDADOS, this.Text);
                        // Expandir só para saber o que se passa
                        Panel1.Visible = true;
                    }
                    return;
                }

                //Valida o login; retorna o booleano e as propriedades do utilizador
                QueryResultOfEtiUser result = GetLoginAndPasswordFromServer();
                if (result != null && result.RootResults != null) {
                    switch (result.RootResults[0].loginResult) {
                        case (int)Telmebex.Common.LoginUtil.LoginResults.Ok:
                            // Settings are saved before the update check, so the chosen server,
                            // database and language persist even when an update closes the window.
                            SaveSettings();
                            SetFormState(FormState.Info);
                            // Hides the login fields and shows lblStatus while the update is
                            // checked.
                            ChangeControlState(false);
                            // Validação de update
                            string serverSetupVer = string.Empty;
                            Telmebex.Common.UpdateManager.UpdType tipoUpd = Telmebex.Common.UpdateManager.UpdType.NaoDefinido;
                            // ValidateServerUpdate returns true when no update is required; only
                            // then is the startup data filled.
                            if (!ValidateServerUpdate(txtURL.Text, mySetupVersion, ref tipoUpd, ref serverSetupVer))
                            {
                                if (tipoUpd == Telmebex.Common.UpdateManager.UpdType.Obrigatoria) {
                                    MsgBoxEtiInfoTraduzida(Telmebex.LoginMessages.enumMSGETI.UPDATEOBRIGATORIO, this.Text, new string[] { mySetupVersion, serverSetupVer });
                                    Telmebex.Common.UpdateManager.StartSetupExe(txtURL.Text);
                                    DialogResult = System.Windows.Forms.DialogResult.Cancel;
                                    Close();
                                }
                                else if (tipoUpd == Telmebex.Common.UpdateManager.UpdType.NaoCompativel) {
                                    MsgBoxEtiInfoTraduzida(Telmebex.LoginMessages.enumMSGETI.UPDATENAOCOMPATIVEL, this.Text, new string[] { Telmebex.AppVersion.GetVersionAssembly(), serverSetupVer });
                                    DialogResult = System.Windows.Forms.DialogResult.Cancel;
                                    Close();
                                }
                                else if (MsgBoxEtiInfoTraduzidaOkCancel(Telmebex.LoginMessages.enumMSGETI.UPDATEOPCIONAL, this.Text) == DialogResult.OK) {
                                    Telmebex.Common.UpdateManager.StartUpdateExe(txtURL.Text, myUserDataPath);
                                    DialogResult = System.Windows.Forms.DialogResult.Cancel;
                                    Close();
                                }
                                else {
                                    // Retry is returned only when the user declines an optional
                                    // update. Mandatory, incompatible and accepted updates all
                                    // return Cancel.
                                    DialogResult = System.Windows.Forms.DialogResult.Retry;
                                    Close();
                                }
                                return;
                            }

                            Info.BaseDll = @"bin\Telmebex.Desktop.Startup.dll";
                            Info.BaseClass = "Telmebex.Desktop.Startup.StartUp";
                            Info.BaseMethod = "Startup";
                            Info.DirectoriaSysTools = myDirectoriaSysTools;
                            Info.SqlLoginInfo = myLoginInfo;
                            Info.OcultarRefTelmebex = myOcultarREfTelmebex;
                            Info.ServerURL = txtURL.Text;
                            Info.SqlServerName = cbSqlServerName.Text;
                            Info.SystemDbName = cbSistemName.Text;
                            Info.Login = UsernameTextBox.Text;
                            Info.Pwd = PasswordTextBox.Text;
                            Info.IsLoginDomain = ChkIntegrado.Checked;
                            Info.Language = GetIndexToLang(cbDefaultLang.SelectedIndex);
                            Info.ScaleFactor = myScaleFactor;
                            Info.UserDataPath = myUserDataPath;

                            Info.ConnectionStringComplement = result.RootResults.First().ConnectionStringComplement;
                            Info.SessionId = result.RootResults.First().SessionId;

                            DialogResult = System.Windows.Forms.DialogResult.OK;
                            Close();
                            break;

                        case (int)Telmebex.Common.LoginUtil.LoginResults.UnixDateError:
                            MsgBoxEtiErroTraduzida(Telmebex.LoginMessages.enumMSGETI.ERRODATASYSTEMA, this.Text); //relogioSistema
                            break;

                        case (int)Telmebex.Common.LoginUtil.LoginResults.LicenseExpired:
                            MsgBoxEtiErroTraduzida(Telmebex.LoginMessages.enumMSGETI.LICENCAEXPIRADA, this.Text);
                            break;

                        case (int)Telmebex.Common.LoginUtil.LoginResults.Catchall:
                            MsgBoxEtiErroTraduzida(Telmebex.LoginMessages.enumMSGETI.LOGINNAOIDENTIFICADO, this.Text);
                            break;
                    }
                }
                else {
                    MsgBoxEtiErroTraduzida(Telmebex.LoginMessages.enumMSGETI.ENDPOINTINDISPONIVEL, this.Text);
                }
            }
            catch (Exception Ex) {
                MsgBoxEtiErro(Ex.Message, this.Text);
                // Restores the inputs hidden by ChangeControlState(false) when the login or update
                // check throws.
                ChangeControlState(true);
            }
        }

        #endregion



        #region EventosButtons
        private void panel2_MouseEnter(object sender, EventArgs e) {
            Panel bt = (Panel)sender;
            bt.BackgroundImage = ERP.Login.Properties.Resources.Close_Bright;
            bt.BringToFront();
            if (myScaleFactor.Height != 1) bt.BackgroundImageLayout = ImageLayout.Stretch;
        }

        private void panel2_MouseLeave(object sender, EventArgs e) {
            Panel bt = (Panel)sender;
            bt.BackgroundImage = ERP.Login.Properties.Resources.Close;
            bt.BringToFront();
            if (myScaleFactor.Height != 1) bt.BackgroundImageLayout = ImageLayout.Stretch;
        }

        private void panelButExpanded_MouseEnter(object sender, EventArgs e) {
            Panel bt = (Panel)sender;
            bt.BackgroundImage = ERP.Login.Properties.Resources.ExtendInfo_Hide_Bright;
            bt.BringToFront();
            if (myScaleFactor.Height != 1) bt.BackgroundImageLayout = ImageLayout.Stretch;
        }

        private void panelButExpanded_MouseLeave(object sender, EventArgs e) {
            Panel bt = (Panel)sender;
            bt.BackgroundImage = ERP.Login.Properties.Resources.ExtendInfo_Hide;
            bt.BringToFront();
            if (myScaleFactor.Height != 1) bt.BackgroundImageLayout = ImageLayout.Stretch;
        }

        private void panelButColapsed_MouseEnter(object sender, EventArgs e) {
            Panel bt = (Panel)sender;
            if (currentState == FormState.Shrinked) {
                bt.BackgroundImage = ERP.Login.Properties.Resources.ExtendInfo_Show_Bright;
                bt.BringToFront();
            }
            else {
                bt.BackgroundImage = ERP.Login.Properties.Resources.ExtendInfo_Hide_Bright;
                bt.BringToFront();
            }
            if (myScaleFactor.Height != 1) bt.BackgroundImageLayout = ImageLayout.Stretch;
        }

        private void panelButColapsed_MouseLeave(object sender, EventArgs e) {
            Panel bt = (Panel)sender;
            if (currentState == FormState.Shrinked) {
                bt.BackgroundImage = ERP.Login.Properties.Resources.ExtendInfo_Show;
                bt.BringToFront();
            }
            else {
                bt.BackgroundImage = ERP.Login.Properties.Resources.ExtendInfo_Hide;
                bt.BringToFront();
            }
            if (myScaleFactor.Height != 1) bt.BackgroundImageLayout = ImageLayout.Stretch;
        }
        #endregion


        private void chkOcultarConfigs_CheckedChanged(object sender, EventArgs e) {
        }

        /// <summary>
        /// Same switch as SetIntegratedMode, except the password box is not cleared when integrated
        /// login is turned off.
        /// </summary>
        private void ChkIntegrado_CheckedChanged(object sender, EventArgs e) {
            if (ChkIntegrado.Checked)
            {
                myIntegratedLogin = true;
                PasswordLabel.Visible = false;
                PasswordTextBox.Visible = false;
                UsernameTextBox.ReadOnly = true;
                UsernameTextBox.Text = Environment.UserDomainName + "\\" + Environment.UserName;
            }

            else
            {
                myIntegratedLogin = false;
                PasswordLabel.Visible = true;
                PasswordTextBox.Visible = true;
                UsernameTextBox.ReadOnly = false;
                UsernameTextBox.Text = string.Empty;
            }
        }


        #region Eventos dos Buttons
        private void panel2_Click(object sender, EventArgs e) {
            DialogResult = DialogResult.Cancel;
            this.Close();
        }

        private void panel3_Click(object sender, EventArgs e) {
            if (currentState == FormState.Expanded)
                SetFormState(FormState.Shrinked);
            else
                SetFormState(FormState.Expanded);
        }
        #endregion

        //Link do Admin do respectivo Web Service
        private void lblAdmin_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e) {
            // Altera o nome da máquina para "127.0.0.1"
            string machineName = Environment.MachineName.ToLower();
            string url = null;

            if (Uri.IsWellFormedUriString(this.txtURL.Text, UriKind.Absolute)) {
                Uri oldUri = new Uri(this.txtURL.Text);
                UriBuilder uribuilder = new UriBuilder(oldUri.Scheme,
                    oldUri.Host.ToLower().Replace(machineName, "127.0.0.1").Replace("localhost", "127.0.0.1")
                    , oldUri.Port, oldUri.LocalPath);
                url = uribuilder.Uri.ToString();
            }
            else {
                url = txtURL.Text.ToLower().Replace(machineName, "127.0.0.1");
                url = url.ToLower().Replace("localhost", "127.0.0.1");
            }

            //Abre o endereco no admin
            System.Diagnostics.Process.Start(url + "Admin/");
        }

        private void SetColors() {
            UserNameLabel.ForeColor = System.Drawing.Color.DimGray;
            PasswordLabel.ForeColor = System.Drawing.Color.DimGray;
        }
        #endregion

        #region Helpers

        private string GetSelectedLanguage() {
            var language = string.Empty;
            if (cbDefaultLang.SelectedItem != null) {
                // Empty when nothing is selected; the key is lowercased before the translation
                // lookup.
                language = ((KeyValuePair<string, string>)cbDefaultLang.SelectedItem).Key.ToLower();
            }
            return language;
        }

        private DialogResult MsgBoxEtiInfoTraduzidaOkCancel(Telmebex.LoginMessages.enumMSGETI message, string caption) {
            return MessageBox.Show(Telmebex.LoginMessages.GetTranlatedMessage(message, GetSelectedLanguage()), caption, MessageBoxButtons.OKCancel, MessageBoxIcon.Information);
        }

        private void MsgBoxEtiInfoTraduzida(Telmebex.LoginMessages.enumMSGETI message, string caption) {
            MessageBox.Show(Telmebex.LoginMessages.GetTranlatedMessage(message, GetSelectedLanguage()), caption, MessageBoxButtons.OK, MessageBoxIcon.Information);
        }

        private void MsgBoxEtiInfoTraduzida(Telmebex.LoginMessages.enumMSGETI message, string caption, string[] args) {
            MessageBox.Show(Telmebex.LoginMessages.GetTranlatedMessage(message, GetSelectedLanguage(), args), caption, MessageBoxButtons.OK, MessageBoxIcon.Information);
        }

        private void MsgBoxEtiErroTraduzida(Telmebex.LoginMessages.enumMSGETI message, string caption) {
            MessageBox.Show(Telmebex.LoginMessages.GetTranlatedMessage(message, GetSelectedLanguage()), caption, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }

        private void MsgBoxEtiErro(string message, string caption) {
            MessageBox.Show(message, caption, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }

        #endregion

        #region Idioma
        private void TranslateMe() {
            // Called on every language change and assumes an item is selected.
            string myCurrentLang = ((KeyValuePair<string, string>)cbDefaultLang.SelectedItem).Key.ToLower();

            // Prefix matching sends every es-* and en-* culture to one text set. Anything not es,
            // en or fr gets Portuguese.
            if (myCurrentLang.StartsWith("es")) {
                lblWellcome.Text = "Bienvenido a";
                lblService.Text = "DIRECCIÓN DEL SERVICIO";
                lblSystem.Text = "NOMBRE DEL SQL SERVER";
                lblDB.Text = "BASE DE DATOS DEL SISTEMA";
                lblLang.Text = "IDIOMA PREDETERMINADO";
                ChkIntegrado.Text = "Usuario de Windows";
                chkOcultarConfigs.Text = "Ocultar ajustes";
                Ok.Text = "ACCESSO";

            }
            else if (myCurrentLang.StartsWith("en")) {
                lblWellcome.Text = "Welcome to";
                lblService.Text = "SERVICE ADDRESS";
                lblSystem.Text = "SQL SERVER NAME";
                lblDB.Text = "SYSTEM DATABASE";
                lblLang.Text = "DEFAULT LANGUAGE";
                ChkIntegrado.Text = "Integrated Login";
                chkOcultarConfigs.Text = "Hide configurations";
                Ok.Text = "ACCESS";

            }
            else if (myCurrentLang.StartsWith("fr")) {
                lblWellcome.Text = "Bienvenue à";
                lblService.Text = "ADRESSE DU SERVICE";
                lblSystem.Text = "NOM DU SERVEUR SQL";
                lblDB.Text = "BASE DE DONNÉES DU SYSTÈME";
                lblLang.Text = "LANGUE PAR DÉFAUT";
                ChkIntegrado.Text = "Utilisateur Windows";
                chkOcultarConfigs.Text = "Masquer configurations";
                Ok.Text = "ACCÉDER";
            }
            else {
                lblWellcome.Text = "Bem-vindo ao";
                lblService.Text = "ENDEREÇO DO SERVIÇO";
                lblSystem.Text = "NOME DO SERVIDOR SQL";
                lblDB.Text = "BASE DE DADOS DE SISTEMA";
                lblLang.Text = "IDIOMA POR DEFEITO";
                ChkIntegrado.Text = "Utilizador Windows";
                chkOcultarConfigs.Text = "Ocultar configurações";
                Ok.Text = "ACEDER";

            }
        }
        #endregion

        #region Settings

        protected virtual void LoadSettings() {
            // SaaS sign-in keeps no ini; only the close button is needed.
            if (Telmebex.SaasSuport.LoginSaaS.IsDesktopAppSaas()) {
                panel2.Visible = true;
                return;
            }

            // Reading the ini runs off the UI thread so the window can show while the file is
            // read.
            Thread stt = new Thread(() => {
                IniFile ini = new IniFile(GetIniFilePath(true), true);

                myDirectoriaSysTools = ini.ReadValue("CounterTerminalPath", "Geral", string.Empty);
                myLastServerName = ini.ReadValue("SqlServer", "Geral", string.Empty);
                myLastDbName = ini.ReadValue("SqlDb", "Geral", string.Empty);
                // Convert.ToBoolean accepts only "True" or "False", in any case; other text
                // throws.
                myOcultarREfTelmebex = Convert.ToBoolean(ini.ReadValue("HideRefTelmebex", "Geral", bool.FalseString));
                mySetupVersion = ini.ReadValue("SetupVersion", "Geral", string.Empty);

                // An empty Language entry falls back to the culture language.
                string myLanguage = ini.ReadValue("Language", "Geral", "");
                if (myLanguage == "") {
                    myLanguage = Eticadata.CultureLang.GetCultureLang();
                }

                // The ini values above are read on the worker thread. Every control access is
                // marshalled to the UI thread here, so FillsSqlServersAndLangs and its HTTP calls
                // also run on the UI thread and block it until they return.
                this.Invoke(new MethodInvoker(() => {
                    // SetUrl appends "/" and records strLastUrl, so a later Validated event does
                    // not refetch the same address.
                    SetUrl(ini.ReadValue("ServerUrl", "Geral", string.Empty));
                    // Changing Checked raises ChkIntegrado_CheckedChanged, which switches the
                    // login fields.
                    ChkIntegrado.Checked = Convert.ToBoolean(ini.ReadValue("UseWindowsLogin", "Geral", bool.FalseString));
                    chkOcultarConfigs.Checked = Convert.ToBoolean(ini.ReadValue("HideConfigs", "Geral", bool.FalseString));

                    // Must be set before FillsSqlServersAndLangs, which selects the language entry
                    // from myLanguageIni.
                    myLanguageIni = myLanguage.ToLower();                    

                    if (!string.IsNullOrEmpty(txtURL.Text)) {
                        ChangeControlState(false);
                        lblStatus.Text = string.Format("Contacting {0} ...", txtURL.Text);
                    }
                    // Forces the "Contacting" status to paint before the blocking requests in
                    // FillsSqlServersAndLangs start. Without it the label would not appear until
                    // they finished.
                    this.Refresh();
                    FillsSqlServersAndLangs();
                    ChangeControlState(true);
                    // Reapplies the login mode; for a non-integrated login this clears the
                    // username and password.
                    SetIntegratedMode(ChkIntegrado.Checked);
                    lblStatus.Text = string.Empty;

                    //Expande automaticamente caso nao haja servidor\ Master\ Estabelecimento associado
                    if (!string.IsNullOrEmpty(txtURL.Text) && !string.IsNullOrEmpty(cbSqlServerName.Text) && !string.IsNullOrEmpty(cbSistemName.Text)) {
                        // Info alone only hides the panels and leaves the welcome labels
                        // untouched. Passing through Shrinked first makes lblWellcome and
                        // lblERPVersion visible and placed before the configuration is hidden.
                        SetFormState(FormState.Shrinked);
                        if (chkOcultarConfigs.Checked) SetFormState(FormState.Info);
                    }
                    else {
                        SetFormState(FormState.Expanded);
                    }

                    this.UsernameTextBox.Focus();
                }));
            });
            stt.Start();
        }

        private void SaveSettings() {

            // SaaS sign-in writes no ini.
            if (!Telmebex.SaasSuport.LoginSaaS.IsDesktopAppSaas()) {
                IniFile ini = new IniFile(GetIniFilePath(true), true);
                ini.ChangeValue("ServerUrl", "Geral", txtURL.Text);
                ini.ChangeValue("SqlServer", "Geral", cbSqlServerName.Text);
                ini.ChangeValue("SqlDb", "Geral", cbSistemName.Text);
                ini.ChangeValue("UseWindowsLogin", "Geral", ChkIntegrado.Checked.ToString());
                ini.ChangeValue("HideConfigs", "Geral", chkOcultarConfigs.Checked.ToString());
                ini.ChangeValue("Language", "Geral", GetIndexToLang(cbDefaultLang.SelectedIndex));
                // The values may have been read from the ini beside the executable, but they are
                // always written to the user data path.
                ini.Save(GetIniFilePath(false));
            }

        }

        internal string GetIniFilePath(bool forRead) {
            string appDir = System.IO.Path.GetDirectoryName(Application.ExecutablePath);
            // Side effect: myUserDataPath is set here, and ValidateServerUpdate and StartUpdateExe
            // read it. This method must therefore have run, from LoadSettings or SaveSettings,
            // before the update check.
            myUserDataPath = GetBasePath();

            string iniPath = Path.Combine(appDir, Path.GetFileNameWithoutExtension(Application.ExecutablePath) + "Inic.ini");
            string userIniPath = Path.Combine(myUserDataPath, Path.GetFileNameWithoutExtension(Application.ExecutablePath) + "Inic.ini");
            // For reading, this falls back to the ini beside the executable when the user copy is
            // missing. For writing, it first creates the user folder and seeds it with a copy of
            // that ini, so values SaveSettings does not change carry over. Example: for
            // C:\App\Erp.exe both files are named ErpInic.ini.
            if (!File.Exists(userIniPath)) {
                if (forRead) {
                    userIniPath = iniPath;
                }
                else {
                    if (!Directory.Exists(myUserDataPath)) Directory.CreateDirectory(myUserDataPath);
                    if (File.Exists(iniPath)) File.Copy(iniPath, userIniPath);
                }
            }

            return userIniPath;
        }

        internal string GetBasePath() {
            return IniFile.GetUserDataPath(Environment.GetCommandLineArgs(), Application.ExecutablePath);
        }

        private bool ValidateServerUpdate(string url, string localSetupVer, ref Telmebex.Common.UpdateManager.UpdType tipoUpd, ref string serverSetupVer) {
            return !new Telmebex.Common.UpdateManager(url, myUserDataPath).MustUpdate(localSetupVer, ref tipoUpd, ref serverSetupVer);
        }

        private void panelButExpanded_Click(object sender, EventArgs e) {
            if (currentState == FormState.Expanded)
                SetFormState(FormState.Shrinked);
            else
                SetFormState(FormState.Expanded);
        }

        private void panelButColapsed_Click(object sender, EventArgs e) {
            if (currentState == FormState.Expanded)
                SetFormState(FormState.Shrinked);
            else
                SetFormState(FormState.Expanded);
        }

        /// <summary>
        /// Expanded shows Panel1 with the smaller welcome text. Shrinked hides Panel1 and shows the
        /// larger welcome text with the expand button. Info hides both panels and the button.
        /// </summary>
        protected enum FormState {
            Shrinked,
            Expanded,
            Info
        }
        #endregion

        private void cbDefaultLang_SelectedIndexChanged(object sender, EventArgs e) {
            TranslateMe();
        }

        #region Windows Form Designer generated code

        private System.ComponentModel.IContainer components;
        internal System.Windows.Forms.Label PasswordLabel;
        internal System.Windows.Forms.Label UserNameLabel;
        protected EtiLoginText UsernameTextBox;
        internal UnfocusableControl Ok;
        protected EtiLoginText PasswordTextBox;
        internal System.Windows.Forms.Panel Panel1;
        internal System.Windows.Forms.Label lblService;
        protected System.Windows.Forms.TextBox txtURL;
        internal System.Windows.Forms.Label lblSystem;
        protected System.Windows.Forms.ComboBox cbSistemName;
        internal System.Windows.Forms.Label lblDB;
        protected System.Windows.Forms.CheckBox ChkIntegrado;
        protected System.Windows.Forms.CheckBox chkOcultarConfigs;
        protected System.Windows.Forms.ComboBox cbSqlServerName;
        private System.Windows.Forms.ToolTip toolTip1;
        protected System.Windows.Forms.Label lblStatus;
        protected System.Windows.Forms.Panel panel2;
        protected System.Windows.Forms.LinkLabel lblAdmin;
        private System.Windows.Forms.Panel panelButColapsed;
        internal System.Windows.Forms.ComboBox cbDefaultLang;
        internal System.Windows.Forms.Label lblLang;
        private System.Windows.Forms.BindingSource bindingSource1;
        private System.Windows.Forms.Label lblWellcome;
        protected System.Windows.Forms.Label lblERPVersion;

        protected override void Dispose(bool disposing) {
            if (disposing && (components != null)) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent() {
            this.components = new System.ComponentModel.Container();
            this.PasswordLabel = new System.Windows.Forms.Label();
            this.UserNameLabel = new System.Windows.Forms.Label();
            this.Panel1 = new System.Windows.Forms.Panel();
            this.lblLang = new System.Windows.Forms.Label();
            this.cbDefaultLang = new System.Windows.Forms.ComboBox();
            this.lblAdmin = new System.Windows.Forms.LinkLabel();
            this.lblService = new System.Windows.Forms.Label();
            this.txtURL = new System.Windows.Forms.TextBox();
            this.lblSystem = new System.Windows.Forms.Label();
            this.cbSistemName = new System.Windows.Forms.ComboBox();
            this.lblDB = new System.Windows.Forms.Label();
            this.chkOcultarConfigs = new System.Windows.Forms.CheckBox();
            this.cbSqlServerName = new System.Windows.Forms.ComboBox();
            this.panelButColapsed = new System.Windows.Forms.Panel();
            this.ChkIntegrado = new System.Windows.Forms.CheckBox();
            this.toolTip1 = new System.Windows.Forms.ToolTip(this.components);
            this.lblStatus = new System.Windows.Forms.Label();
            this.panel2 = new System.Windows.Forms.Panel();
            this.lblWellcome = new System.Windows.Forms.Label();
            this.lblERPVersion = new System.Windows.Forms.Label();
            this.bindingSource1 = new System.Windows.Forms.BindingSource(this.components);
            this.UsernameTextBox = new EtiLoginText();
            this.PasswordTextBox = new EtiLoginText();
            this.Ok = new UnfocusableControl();
            this.Panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.bindingSource1)).BeginInit();
            this.SuspendLayout();
            // 
            // PasswordLabel
            // 
            this.PasswordLabel.AutoSize = true;
            this.PasswordLabel.BackColor = System.Drawing.Color.Transparent;
            this.PasswordLabel.Font = new System.Drawing.Font("Trebuchet MS", 8.25F);
            this.PasswordLabel.ForeColor = System.Drawing.Color.Gray;
            this.PasswordLabel.Location = new System.Drawing.Point(44, 221);
            this.PasswordLabel.Name = "PasswordLabel";
            this.PasswordLabel.Size = new System.Drawing.Size(60, 16);
            this.PasswordLabel.TabIndex = 3;
            this.PasswordLabel.Text = "&PASSWORD";
            this.PasswordLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // UserNameLabel
            // 
            this.UserNameLabel.AutoSize = true;
            this.UserNameLabel.BackColor = System.Drawing.Color.Transparent;
            this.UserNameLabel.Font = new System.Drawing.Font("Trebuchet MS", 8.25F);
            this.UserNameLabel.ForeColor = System.Drawing.Color.Gray;
            this.UserNameLabel.Location = new System.Drawing.Point(44, 155);
            this.UserNameLabel.Name = "UserNameLabel";
            this.UserNameLabel.Size = new System.Drawing.Size(40, 16);
            this.UserNameLabel.TabIndex = 0;
            this.UserNameLabel.Text = "&LOGIN";
            this.UserNameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // Panel1
            // 
            this.Panel1.BackColor = System.Drawing.Color.Transparent;
            this.Panel1.Controls.Add(this.lblLang);
            this.Panel1.Controls.Add(this.cbDefaultLang);
            this.Panel1.Controls.Add(this.lblAdmin);
            this.Panel1.Controls.Add(this.lblService);
            this.Panel1.Controls.Add(this.txtURL);
            this.Panel1.Controls.Add(this.lblSystem);
            this.Panel1.Controls.Add(this.cbSistemName);
            this.Panel1.Controls.Add(this.lblDB);
            this.Panel1.Controls.Add(this.chkOcultarConfigs);
            this.Panel1.Controls.Add(this.cbSqlServerName);
            this.Panel1.Location = new System.Drawing.Point(301, 105);
            this.Panel1.Name = "Panel1";
            this.Panel1.Size = new System.Drawing.Size(213, 227);
            this.Panel1.TabIndex = 27;
            this.Panel1.Visible = false;
            // 
            // lblLang
            // 
            this.lblLang.AutoSize = true;
            this.lblLang.BackColor = System.Drawing.Color.Transparent;
            this.lblLang.Font = new System.Drawing.Font("Trebuchet MS", 7F);
            this.lblLang.ForeColor = System.Drawing.Color.Silver;
            this.lblLang.Location = new System.Drawing.Point(3, 133);
            this.lblLang.Name = "lblLang";
            this.lblLang.Size = new System.Drawing.Size(100, 15);
            this.lblLang.TabIndex = 12;
            this.lblLang.Text = "&IDIOMA POR DEFEITO";
            this.lblLang.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // cbDefaultLang
            // 
            this.cbDefaultLang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cbDefaultLang.FormattingEnabled = true;
            this.cbDefaultLang.Location = new System.Drawing.Point(6, 150);
            this.cbDefaultLang.Name = "cbDefaultLang";
            this.cbDefaultLang.Size = new System.Drawing.Size(198, 21);
            this.cbDefaultLang.TabIndex = 13;
            this.cbDefaultLang.SelectedIndexChanged += new System.EventHandler(this.cbDefaultLang_SelectedIndexChanged);
            // 
            // lblAdmin
            // 
            this.lblAdmin.ActiveLinkColor = System.Drawing.Color.White;
            this.lblAdmin.AutoSize = true;
            this.lblAdmin.DisabledLinkColor = System.Drawing.Color.Silver;
            this.lblAdmin.LinkColor = System.Drawing.Color.White;
            this.lblAdmin.Location = new System.Drawing.Point(162, 188);
            this.lblAdmin.Name = "lblAdmin";
            this.lblAdmin.Size = new System.Drawing.Size(42, 13);
            this.lblAdmin.TabIndex = 16;
            this.lblAdmin.TabStop = true;
            this.lblAdmin.Text = "ADMIN";
            this.lblAdmin.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.lblAdmin_LinkClicked);
            // 
            // lblService
            // 
            this.lblService.AutoSize = true;
            this.lblService.BackColor = System.Drawing.Color.Transparent;
            this.lblService.Font = new System.Drawing.Font("Trebuchet MS", 7F);
            this.lblService.ForeColor = System.Drawing.Color.Silver;
            this.lblService.Location = new System.Drawing.Point(3, 0);
            this.lblService.Name = "lblService";
            this.lblService.Size = new System.Drawing.Size(111, 15);
            this.lblService.TabIndex = 6;
            this.lblService.Text = "&ENDEREÇO DO SERVIÇO";
            this.lblService.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // txtURL
            // 
            this.txtURL.BackColor = System.Drawing.Color.WhiteSmoke;
            this.txtURL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txtURL.Location = new System.Drawing.Point(6, 19);
            this.txtURL.Name = "txtURL";
            this.txtURL.Size = new System.Drawing.Size(198, 20);
            this.txtURL.TabIndex = 7;
            this.txtURL.Validated += new System.EventHandler(this.txtURL_Validated);
            // 
            // lblSystem
            // 
            this.lblSystem.AutoSize = true;
            this.lblSystem.BackColor = System.Drawing.Color.Transparent;
            this.lblSystem.Font = new System.Drawing.Font("Trebuchet MS", 7F);
            this.lblSystem.ForeColor = System.Drawing.Color.Silver;
            this.lblSystem.Location = new System.Drawing.Point(3, 44);
            this.lblSystem.Name = "lblSystem";
            this.lblSystem.Size = new System.Drawing.Size(117, 15);
            this.lblSystem.TabIndex = 8;
            this.lblSystem.Text = "&NOME DO SERVIDOR SQL";
            this.lblSystem.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // cbSistemName
            // 
            this.cbSistemName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cbSistemName.Enabled = false;
            this.cbSistemName.FormattingEnabled = true;
            this.cbSistemName.Location = new System.Drawing.Point(6, 107);
            this.cbSistemName.Name = "cbSistemName";
            this.cbSistemName.Size = new System.Drawing.Size(198, 21);
            this.cbSistemName.TabIndex = 11;
            // 
            // lblDB
            // 
            this.lblDB.AutoSize = true;
            this.lblDB.BackColor = System.Drawing.Color.Transparent;
            this.lblDB.Font = new System.Drawing.Font("Trebuchet MS", 7F);
            this.lblDB.ForeColor = System.Drawing.Color.Silver;
            this.lblDB.Location = new System.Drawing.Point(3, 89);
            this.lblDB.Name = "lblDB";
            this.lblDB.Size = new System.Drawing.Size(131, 15);
            this.lblDB.TabIndex = 10;
            this.lblDB.Text = "&BASE DE DADOS DE SISTEMA";
            this.lblDB.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // chkOcultarConfigs
            // 
            this.chkOcultarConfigs.AutoSize = true;
            this.chkOcultarConfigs.CheckAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.chkOcultarConfigs.Font = new System.Drawing.Font("Trebuchet MS", 8.25F);
            this.chkOcultarConfigs.ForeColor = System.Drawing.Color.White;
            this.chkOcultarConfigs.Location = new System.Drawing.Point(6, 186);
            this.chkOcultarConfigs.Name = "chkOcultarConfigs";
            this.chkOcultarConfigs.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.chkOcultarConfigs.Size = new System.Drawing.Size(139, 20);
            this.chkOcultarConfigs.TabIndex = 13;
            this.chkOcultarConfigs.Text = "Ocultar configurações";
            this.chkOcultarConfigs.UseVisualStyleBackColor = true;
            this.chkOcultarConfigs.CheckedChanged += new System.EventHandler(this.chkOcultarConfigs_CheckedChanged);
            // 
            // cbSqlServerName
            // 
            this.cbSqlServerName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cbSqlServerName.Enabled = false;
            this.cbSqlServerName.FormattingEnabled = true;
            this.cbSqlServerName.Location = new System.Drawing.Point(6, 63);
            this.cbSqlServerName.Name = "cbSqlServerName";
            this.cbSqlServerName.Size = new System.Drawing.Size(198, 21);
            this.cbSqlServerName.TabIndex = 9;
            this.cbSqlServerName.SelectedIndexChanged += new System.EventHandler(this.cbSqlServerName_SelectedIndexChanged);
            // 
            // panelButColapsed
            // 
            this.panelButColapsed.BackColor = System.Drawing.Color.Transparent;
            this.panelButColapsed.BackgroundImage = ERP.Login.Properties.Resources.ExtendInfo_Show;
            this.panelButColapsed.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.panelButColapsed.Location = new System.Drawing.Point(301, 365);
            this.panelButColapsed.Name = "panelButColapsed";
            this.panelButColapsed.Size = new System.Drawing.Size(35, 35);
            this.panelButColapsed.TabIndex = 31;
            this.panelButColapsed.Click += new System.EventHandler(this.panelButColapsed_Click);
            this.panelButColapsed.MouseEnter += new System.EventHandler(this.panelButColapsed_MouseEnter);
            this.panelButColapsed.MouseLeave += new System.EventHandler(this.panelButColapsed_MouseLeave);
            // 
            // ChkIntegrado
            // 
            this.ChkIntegrado.AutoSize = true;
            this.ChkIntegrado.CheckAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.ChkIntegrado.Font = new System.Drawing.Font("Trebuchet MS", 8.25F);
            this.ChkIntegrado.ForeColor = System.Drawing.Color.Black;
            this.ChkIntegrado.Location = new System.Drawing.Point(16, 375);
            this.ChkIntegrado.Name = "ChkIntegrado";
            this.ChkIntegrado.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.ChkIntegrado.Size = new System.Drawing.Size(123, 20);
            this.ChkIntegrado.TabIndex = 12;
            this.ChkIntegrado.Text = "Utilizador Windows";
            this.ChkIntegrado.UseVisualStyleBackColor = true;
            this.ChkIntegrado.CheckedChanged += new System.EventHandler(this.ChkIntegrado_CheckedChanged);
            // 
            // lblStatus
            // 
            this.lblStatus.BackColor = System.Drawing.Color.Transparent;
            this.lblStatus.Font = new System.Drawing.Font("Courier New", 7F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblStatus.Location = new System.Drawing.Point(45, 345);
            this.lblStatus.Name = "lblStatus";
            this.lblStatus.Size = new System.Drawing.Size(204, 66);
            this.lblStatus.TabIndex = 29;
            this.lblStatus.Text = "123456789012345678901234567890123456789012345678901234567890";
            this.lblStatus.Visible = false;
            // 
            // panel2
            // 
            this.panel2.BackColor = System.Drawing.Color.Transparent;
            this.panel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.panel2.ForeColor = System.Drawing.SystemColors.ControlText;
            this.panel2.Location = new System.Drawing.Point(549, 22);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(35, 35);
            this.panel2.TabIndex = 30;
            this.panel2.Click += new System.EventHandler(this.panel2_Click);
            this.panel2.MouseEnter += new System.EventHandler(this.panel2_MouseEnter);
            this.panel2.MouseLeave += new System.EventHandler(this.panel2_MouseLeave);
            // 
            // lblWellcome
            // 
            this.lblWellcome.AutoSize = true;
            this.lblWellcome.BackColor = System.Drawing.Color.Transparent;
            this.lblWellcome.Font = new System.Drawing.Font("Calibri", 20.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblWellcome.ForeColor = System.Drawing.Color.White;
            this.lblWellcome.Location = new System.Drawing.Point(303, 130);
            this.lblWellcome.Name = "lblWellcome";
            this.lblWellcome.Size = new System.Drawing.Size(166, 33);
            this.lblWellcome.TabIndex = 32;
            this.lblWellcome.Text = "Bem-vindo ao";
            this.lblWellcome.Visible = false;
            // 
            // lblERPVersion
            // 
            this.lblERPVersion.AutoSize = true;
            this.lblERPVersion.BackColor = System.Drawing.Color.Transparent;
            this.lblERPVersion.Font = new System.Drawing.Font("Calibri", 20F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblERPVersion.ForeColor = System.Drawing.Color.White;
            this.lblERPVersion.Location = new System.Drawing.Point(303, 161);
            this.lblERPVersion.Name = "lblERPVersion";
            this.lblERPVersion.Size = new System.Drawing.Size(104, 33);
            this.lblERPVersion.TabIndex = 33;
            this.lblERPVersion.Text = "ERP v19";
            this.lblERPVersion.Visible = false;
            // 
            // UsernameTextBox
            // 
            this.UsernameTextBox.BackColor = System.Drawing.Color.White;
            this.UsernameTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.UsernameTextBox.Font = new System.Drawing.Font("Verdana", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.UsernameTextBox.ForeColor = System.Drawing.Color.Gray;
            this.UsernameTextBox.Location = new System.Drawing.Point(47, 173);
            this.UsernameTextBox.MaxLength = 50;
            this.UsernameTextBox.Name = "UsernameTextBox";
            this.UsernameTextBox.Size = new System.Drawing.Size(191, 22);
            this.UsernameTextBox.TabIndex = 1;
            // 
            // PasswordTextBox
            // 
            this.PasswordTextBox.BackColor = System.Drawing.Color.White;
            this.PasswordTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.PasswordTextBox.Font = new System.Drawing.Font("Verdana", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.PasswordTextBox.ForeColor = System.Drawing.Color.Gray;
            this.PasswordTextBox.Location = new System.Drawing.Point(47, 240);
            this.PasswordTextBox.MaxLength = 20;
            this.PasswordTextBox.Name = "PasswordTextBox";
            this.PasswordTextBox.PasswordChar = '*';
            this.PasswordTextBox.Size = new System.Drawing.Size(191, 22);
            this.PasswordTextBox.TabIndex = 4;
            this.PasswordTextBox.UseSystemPasswordChar = true;
            // 
            // Ok
            // 
            this.Ok.BackColor = System.Drawing.Color.White;
            this.Ok.BackgroundImage = ERP.Login.Properties.Resources.GoLogin;
            this.Ok.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.Ok.DefaultImage = null;
            this.Ok.Font = new System.Drawing.Font("Verdana", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Ok.HouverImage = null;
            this.Ok.Location = new System.Drawing.Point(147, 304);
            this.Ok.Name = "Ok";
            this.Ok.SelectedImage = null;
            this.Ok.Size = new System.Drawing.Size(89, 38);
            this.Ok.TabIndex = 5;
            this.Ok.Text = "ACEDER";
            this.Ok.Click += new System.EventHandler(this.OK_Click);
            // 
            // SplashScreen
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.White;
            this.BackgroundImage = ERP.Login.Properties.Resources.Login;
            this.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.ClientSize = new System.Drawing.Size(601, 421);
            this.Controls.Add(this.lblERPVersion);
            this.Controls.Add(this.lblWellcome);
            this.Controls.Add(this.panelButColapsed);
            this.Controls.Add(this.Panel1);
            this.Controls.Add(this.ChkIntegrado);
            this.Controls.Add(this.panel2);
            this.Controls.Add(this.UserNameLabel);
            this.Controls.Add(this.UsernameTextBox);
            this.Controls.Add(this.PasswordLabel);
            this.Controls.Add(this.PasswordTextBox);
            this.Controls.Add(this.Ok);
            this.Controls.Add(this.lblStatus);
            this.DoubleBuffered = true;
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.KeyPreview = true;
            this.Name = "SplashScreen";
            this.ShowIcon = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Form1";
            this.Load += new System.EventHandler(this.SplashScreen_Load);
            this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.SplashScreen_KeyDown);
            this.MouseDown += new System.Windows.Forms.MouseEventHandler(this.SplashScreen_MouseDown);
            this.Panel1.ResumeLayout(false);
            this.Panel1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.bindingSource1)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        #endregion

    }
}
