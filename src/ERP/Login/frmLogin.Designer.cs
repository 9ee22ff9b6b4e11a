using System;
using System.Linq;
using System.Windows.Forms;
namespace ERP.Login
{
    public class frmLogin : SplashScreen
    {
        public static string cAppName = "GalroTiaV19";
        public static string cAppSection = "Excel";

        private string myAppName = "BAddIn";

        private System.Collections.Generic.Dictionary<Control, string> myOriginalStrings = new System.Collections.Generic.Dictionary<Control, string>();

        public string myLanguage;

        private string empresa = string.Empty;
        private string exercicio = string.Empty;
        private string sistema = string.Empty;
        private string dbServerName = string.Empty;

        public frmLogin()
        {

            InitializeComponent();

            // Change values for the add in
            lblERPVersion.Text = "Business AddIn";
            Text = lblERPVersion.Text;

            lblAdmin.Visible = false;
            chkOcultarConfigs.Visible = false;

            Ok.Click -= OK_Click;
            Ok.Click += Ok_Click_AddIn;

        }

        public frmLogin(Eticadata.ERP.EtiAplicacao etiApp):this()
        {
            GalroTia.MyRibbon.myEtiApp = etiApp;
        }

        private void Ok_Click_AddIn(object sender, System.EventArgs e)
        {
            bool blnOk = false;
            string sqlLogin = String.Empty;
            string sqlPwd = String.Empty;

            try
            {
                if (ValidateInfo())
                {
                    GetSQLLoginAndPassWord(ref sqlLogin, ref sqlPwd);

                    if (GalroTia.MyRibbon.myEtiApp.InitializeEtiApp(myAppName, cbSqlServerName.SelectedItem.ToString(),
                                                                cbSistemName.SelectedItem.ToString(), sqlLogin, sqlPwd,
                                                                String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, false, string.Empty))
                    {
                        // Atualiza os botoes do utilizador com a lingua do login
                        GalroTia.MyRibbon.TranslationBuild(GalroTia.MyRibbon.culture.Code);

                        switch (GalroTia.MyRibbon.myEtiApp.Login(UsernameTextBox.Text, PasswordTextBox.Text))
                        {
                            case Eticadata.ERP.EtiAplicacao.LoginResult.InvalidLogin:
                                MessageBox.Show(GalroTia.MyRibbon.myEtiApp.Resources.GetMsg(Eticadata.ERP.Resources.enumMSGETI.TMETIN_LOGINERRO), this.Text);
                                this.ActiveControl = UsernameTextBox;
                                UsernameTextBox.SelectAll();
                                blnOk = false;
                                break;
                            case Eticadata.ERP.EtiAplicacao.LoginResult.UserGroupBlocked:
                                MessageBox.Show(GalroTia.MyRibbon.myEtiApp.Resources.GetMsg(Eticadata.ERP.Resources.enumMSGETI.ETIUM_PASSEXP), this.Text);
                                this.ActiveControl = PasswordTextBox;
                                PasswordTextBox.SelectAll();
                                blnOk = false;
                                break;
                            case Eticadata.ERP.EtiAplicacao.LoginResult.Autenticado:
                                blnOk = true;
                                break;
                        }
                    }
                    else
                    {
                        MessageBox.Show(GalroTia.MyRibbon.myEtiApp.Resources.GetMsg(Eticadata.ERP.Resources.enumMSGETI.ETIEXC_INICIALIZA), this.Text);
                    }
                    if (blnOk)
                    {
                        try
                        {
                            GalroTia.MyRibbon.myEtiApp.OpenEmpresa(GalroTia.MyRibbon.defaultEmpresa);
                            GalroTia.MyRibbon.myEtiApp.OpenExercicio(GalroTia.MyRibbon.defaultExercicio);
                        }
                        catch (System.Exception ex)
                        {

                            MessageBox.Show(GalroTia.MyRibbon.myEtiApp.Resources.GetMsg(Eticadata.ERP.Resources.enumMSGETI.ETIERR_BAOPEMPRESA) + ex.Message, this.Text);
                        }
                        finally
                        {
                            blnOk = true;
                        }
                    }
                    if (blnOk)
                    {
                        
                        if (GalroTia.MyRibbon.myEtiApp.ActiveLicenca.IsNew || GalroTia.MyRibbon.myEtiApp.ActiveLicenca.blnErrLicenca)
                        {
                            System.Windows.Forms.MessageBox.Show(GalroTia.MyRibbon.myEtiApp.Resources.GetMsg(Eticadata.ERP.Resources.enumMSGETI.TMETIN_ERRLINCENCA), this.Text);
                            blnOk = false;
                        }
                        else if (GalroTia.MyRibbon.myEtiApp.ActiveLicenca.IsDemonstrativa)
                        {
                            var movCteTest = new Eticadata.ERP.MovCte(GalroTia.MyRibbon.myEtiApp);
                            Eticadata.ERP.EtiConnNetBD rdr = GalroTia.MyRibbon.myEtiApp.ActiveEmpresa.GetConnectionBD();
                            bool blnRegessosAtingido = GalroTia.MyRibbon.myEtiApp.ActiveEmpresa.LimiteRegistosNet(rdr, movCteTest);
                            rdr.Connection().Close();
                            if (blnRegessosAtingido)
                            {
                                MessageBox.Show(GalroTia.MyRibbon.myEtiApp.Resources.GetMsg(Eticadata.ERP.Resources.enumMSGETI.ETIERRLICENLIMIT), this.Text, MessageBoxButtons.OK, MessageBoxIcon.Error);
                                blnOk = false;
                            }
                            else
                            {
                                string licLimiteMsg = GalroTia.MyRibbon.myEtiApp.ActiveLicenca.GetMensagem();
                                if (!string.IsNullOrEmpty(licLimiteMsg))
                                {
                                    GalroTia.AvisoLicenca frm = new GalroTia.AvisoLicenca();
                                    frm.Initialize(licLimiteMsg);
                                    frm.ShowDialog();

                                }
                            }

                        }
                        else if (!GalroTia.MyRibbon.myEtiApp.ActiveLicenca.get_TemModulo(Eticadata.ERP.EtiEnums.etiModulos.EtiBackOffice))
                        {
                            MessageBox.Show(GalroTia.MyRibbon.myEtiApp.Resources.GetMsg(Eticadata.ERP.Resources.enumMSGETI.TMETIN_ERRLINCENCA) + "\r\n" + GalroTia.MyRibbon.myEtiApp.ActiveLicenca.strLastMsgErr(), this.Text, MessageBoxButtons.OK, MessageBoxIcon.Error);
                        }
                    }

                    if (blnOk)
                    {
                        WriteSettings();
                        this.DialogResult = DialogResult.OK;
                        Close();
                        return;
                    }
                }
                else
                {
                    MessageBox.Show(GalroTia.MyRibbon.myEtiApp.Resources.GetMsg(Eticadata.ERP.Resources.enumMSGETI.TMETIN_PREENCHER_DADOS), Text, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            catch (System.Exception ex)
            {
			    if (ex.Message == "ETIERRO_SERVIDOR_INDISPONIVEL")
                    MessageBox.Show(GalroTia.MyRibbon.myEtiApp.Resources.GetMsg(Eticadata.ERP.Resources.enumMSGETI.ETIEXC_INICIALIZA), this.Text);
                else
                    MessageBox.Show(ex.Message, this.Text);
            }
        }

        protected override void LoadSettings()
        {
            ChkIntegrado.Checked = false;
            ChkIntegrado.Visible = false;

            txtURL.Text = GetSetting(cAppName, cAppSection, "SrvUrl", String.Empty);
            string myConfigNet = GetSetting(cAppName, cAppSection, "ConfigNet", String.Empty);
            if (myConfigNet.Length - 2 > 0)
            {
                myLoginInfo = myConfigNet.Substring(1, myConfigNet.Length - 2);
                string login = String.Empty;
                string pwd = String.Empty;
                GetSQLLoginAndPassWord(ref login, ref pwd);

                dbServerName = GetSetting(cAppName, cAppSection, "dbName", String.Empty);

                empresa = GetSetting(cAppName, cAppSection, "Empresa", String.Empty);
                exercicio = GetSetting(cAppName, cAppSection, "Exercicio", String.Empty);
                sistema = GetSetting(cAppName, cAppSection, "Sistema", String.Empty);

                if (ValidateUrl(txtURL.Text))
                {
                    myLastServerName = dbServerName;
                    myLastDbName = sistema;
                    if (string.IsNullOrEmpty(myLanguage))
                    {
                        myLanguage = Eticadata.CultureLang.GetCultureLang();
                    }
                }
            }

            SetUrl(txtURL.Text);

            ChkIntegrado.Checked = false;
            chkOcultarConfigs.Checked = false;
            myLanguageIni = (myLanguage ?? Eticadata.CultureLang.GetCultureLang()).ToLower();

            if (!string.IsNullOrEmpty(txtURL.Text))
            {
                ChangeControlState(false);
                lblStatus.Text = String.Format("Contacting {0} ...", txtURL.Text);
            }

            Refresh();

            FillsSqlServersAndLangs();

            ChangeControlState(true);

            SetIntegratedMode(ChkIntegrado.Checked);

            lblStatus.Text = String.Empty;
            SetFormState(FormState.Shrinked);
            SetFormState(FormState.Expanded);
            UsernameTextBox.Focus();
        }

        private void WriteSettings()
        {
            SaveSetting(cAppName, cAppSection, "SrvUrl", txtURL.Text);

            SaveSetting(cAppName, cAppSection, "dbName", cbSqlServerName.Text);

            string myConfigNet = "#" + Eticadata.ERP.Encriptacoes.EncriptaConfigSrv(this.UsernameTextBox.Text + "|", false) + "#";

            SaveSetting(cAppName, cAppSection, "ConfigNet", myConfigNet);

            SaveSetting(cAppName, cAppSection, "Sistema", cbSistemName.Text);

            SaveSetting(cAppName, cAppSection, "UseWindowsLogin", ChkIntegrado.Checked.ToString());
        }

        private bool ValidateInfo()
        {
            bool valid = (ChkIntegrado.Checked == false ? (!String.IsNullOrEmpty(UsernameTextBox.Text) && !String.IsNullOrEmpty(PasswordTextBox.Text)) : !String.IsNullOrEmpty(UsernameTextBox.Text));
            if (!String.IsNullOrEmpty(txtURL.Text) && valid && cbSqlServerName.SelectedItem != null && cbSistemName.SelectedItem != null)
            {
                string dbServer = cbSqlServerName.SelectedItem.ToString();
                string dbName = cbSistemName.SelectedItem.ToString();

                Guid sessionKey = Guid.NewGuid();

                string myAuthentication;

                myAuthentication = Eticadata.LoginData.GetCustomData(dbServer, dbName, sessionKey.ToString(), !this.ChkIntegrado.Checked, false, myLanguage, "");



                ERP.Login.Authentication.AuthenticationServicesoapClient aServiceClient = GetAuthServiceClient(txtURL.Text);

                System.ServiceModel.OperationContextScope ocs = new System.ServiceModel.OperationContextScope(aServiceClient.InnerChannel);

                ERP.Login.Authentication.QueryResultOfEtiUser resEtiUsr = aServiceClient.Login(UsernameTextBox.Text, PasswordTextBox.Text, false, myAuthentication);

                if (resEtiUsr.RootResults != null && resEtiUsr.RootResults[0].loginResult == 0)
                {
                    ERP.Login.AuthenticationHelper.AuthenticationHelperServicesoapClient helperClient = GetServiceClient(txtURL.Text);
                    myLoginInfo = helperClient.GetSystemInfo(dbServer);
                    helperClient.Close();
                    GalroTia.MyRibbon.ConnectOrganization = GetAuthServiceOpenEmpresa(txtURL.Text);

                    if (dbServer == dbServerName && dbName == sistema)
                    {
                        GalroTia.MyRibbon.defaultEmpresa = string.IsNullOrEmpty(empresa) ? resEtiUsr.RootResults[0].defaultEmpresa : empresa;
                        GalroTia.MyRibbon.defaultExercicio = string.IsNullOrEmpty(exercicio) ? resEtiUsr.RootResults[0].defaultExercicio : exercicio;
                    }
                    else
                    {
                        GalroTia.MyRibbon.defaultEmpresa = resEtiUsr.RootResults[0].defaultEmpresa;
                        GalroTia.MyRibbon.defaultExercicio = resEtiUsr.RootResults[0].defaultExercicio;
                    }
                    try
                    {
                        ERP.Login.OpenEmpresa.OpenEmpresaServicesoapClient empresasClient = GetAuthServiceOpenEmpresa(txtURL.Text);
                        GalroTia.MyRibbon.lstEmpresas = empresasClient.GetEmpresas().RootResults.Select(f => f.Codigo).ToList();
                        try
                        {
                            GalroTia.MyRibbon.lstExercicios = empresasClient.GetCodigosExercicios(GalroTia.MyRibbon.defaultEmpresa);

                        }
                        catch (System.Exception)
                        {
                        }
                        empresasClient.Close();

                    }
                    catch (System.Exception)
                    {
                    }
                    GalroTia.MyRibbon.urlServidor = txtURL.Text;
                    GalroTia.MyRibbon.ReloadConfig();
                    
                }
                else
                {
                    ocs.Dispose();
                    aServiceClient.Close();
                    return false;
                }
                ocs.Dispose();
                aServiceClient.Close();
                return true;    
            }
            return false;
        }

        private ERP.Login.OpenEmpresa.OpenEmpresaServicesoapClient GetAuthServiceOpenEmpresa(string baseUrl)
        {
            string serviceUrl = System.IO.Path.Combine(baseUrl, "Services/Eticadata-RiaServices-Startup-Services-OpenEmpresaService.svc/soap");

            if (serviceUrl.ToLower().StartsWith("https"))
            {
                return new OpenEmpresa.OpenEmpresaServicesoapClient("HttpsBinding_OpenEmpresaServicesoap", new System.ServiceModel.EndpointAddress(serviceUrl));
            }
            else
            {
                return new OpenEmpresa.OpenEmpresaServicesoapClient("BasicHttpBinding_OpenEmpresaServicesoap", new System.ServiceModel.EndpointAddress(serviceUrl));
            }
        }


        private void GetSQLLoginAndPassWord(ref string sqlLogin, ref string sqlPwd)
        {
            sqlLogin = String.Empty;
            sqlPwd = String.Empty;
            if (!String.IsNullOrEmpty(myLoginInfo))
            {
                if (myLoginInfo.StartsWith("#"))
                {
                    myLoginInfo = myLoginInfo.Substring(1, myLoginInfo.Length - 2);
                }

                string myLogin = Eticadata.ERP.Encriptacoes.EncriptaConfigSrv(myLoginInfo, true);
                string[] myLogins = myLogin.Split('|');
                if (myLogins.Length > 1)
                {
                    sqlLogin = myLogins[0];
                    sqlPwd = myLogins[1];
                }
            }
        }

        public Eticadata.ERP.EtiAplicacao RetrieveValues()
        {
            return GalroTia.MyRibbon.myEtiApp;
        }

        /// <summary>
        /// Tests if an url is valid
        /// </summary>
        /// <param name="url">The url</param>
        /// <returns>true is the url is valid, false otherwise</returns>
        private bool ValidateUrl(string url)
        {
            if (String.IsNullOrEmpty(url))
                return false;
            try
            {
                System.Net.WebRequest.Create(url).GetResponse().Close();
            }
            catch
            {
                return false;
            }

            return true;
        }

        public static string GetSetting(string applicationName, string sectionName, string key, string defaultValue)
        {
            System.Text.StringBuilder _sb = new System.Text.StringBuilder("Software\\VB and VBA Program Settings");
            if (!String.IsNullOrEmpty(applicationName))
            {
                _sb.Append("\\" + applicationName);
                if (!String.IsNullOrEmpty(sectionName))
                    _sb.Append("\\" + sectionName);
            }

            Microsoft.Win32.RegistryKey rk = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(_sb.ToString());
            if (rk == null)
                return defaultValue;

            using (rk) return (string)rk.GetValue(key, defaultValue);
        }

        public static string GetSetting(string applicationName, string sectionName, string key)
        {
            return GetSetting(applicationName, sectionName, key, null);
        }


        public static void SaveSetting(string applicationName, string sectionName, string key, string value)
        {
            System.Text.StringBuilder _sb = new System.Text.StringBuilder("Software\\VB and VBA Program Settings");
            if (!String.IsNullOrEmpty(applicationName))
            {
                _sb.Append("\\" + applicationName);
                if (!String.IsNullOrEmpty(sectionName))
                    _sb.Append("\\" + sectionName);
            }

            Microsoft.Win32.RegistryKey rk = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(_sb.ToString(), true);
            if (rk == null)
            {
                rk = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(_sb.ToString());
                using (rk) rk.SetValue(key, value);
                return;
            }
            using (rk) rk.SetValue(key, value);
        }

        #region Windows Form Designer generated code

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }


        /// <summary> 
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// Required method for Designer support - do not modify 
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.SuspendLayout();
            // 
            // frmLogin
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(601, 421);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.Name = "frmLogin";
            this.Text = "frmLogin";
            this.ResumeLayout(false);

        }
        #endregion

    }
}
