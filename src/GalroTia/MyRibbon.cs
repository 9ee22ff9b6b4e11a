/*
 * Builds the add-in's ribbon and keeps the ERP session state in static fields that other code
 * reads. The host takes the XML from GetCustomUI, calls OnLoad, then calls GetLabel for each
 * button. OnLoad derives a language from Excel's interface LCID, and TranslateLabels stores it and
 * invalidates the ribbon so the labels are asked for again. OnLogin runs the sign-in dialog and,
 * only on OK, replaces the shared EtiAplicacao and marks Eticadata as initialized.
 */
using System.Collections.Generic;
using System.Globalization;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using ExcelDna.Integration.CustomUI;
using Eticadata.ERP;

namespace GalroTia
{
    /// <summary>
    /// O friso do add-in (login, explodir tabela, calcular) e o estado da sessão no ERP partilhado
    /// pelas janelas de login e pelas funções.
    /// </summary>
    [ComVisible(true)]
    public class MyRibbon : ExcelRibbon
    {
        public static EtiAplicacao myEtiApp = new EtiAplicacao();
        public static string CaptionTitle = "Business AddIn";
        // Cliente do serviço OpenEmpresa de quem fez o login (C# ou VB).
        public static object ConnectOrganization;
        public static string defaultEmpresa = string.Empty;
        public static string defaultExercicio = string.Empty;
        public static List<string> lstEmpresas = new List<string>();
        public static string[] lstExercicios = new string[0];
        public static string urlServidor = string.Empty;
        public static CultureInfoEti culture = new CultureInfoEti(global::Eticadata.CultureLang.GetCultureLang());

        private static IRibbonUI myRibbonUI;
        private static string myIdioma = "PT";

        // Textos dos botões por idioma (os nomes do Idioma de FrmLogin.vb).
        private static readonly Dictionary<string, Dictionary<string, string>> myLabels = new Dictionary<string, Dictionary<string, string>>
        {
            { "PT", new Dictionary<string, string> { { "btnLogin", "Iniciar Sessão" }, { "btnExplodir", "Explodir Tabela" }, { "btnCalcular", "Calcular" } } },
            { "ES", new Dictionary<string, string> { { "btnLogin", "Iniciar Sesión" }, { "btnExplodir", "Expandir Tabla" }, { "btnCalcular", "Calcular" } } },
            { "EN", new Dictionary<string, string> { { "btnLogin", "Sign In" }, { "btnExplodir", "Explode Table" }, { "btnCalcular", "Calculate" } } },
            { "FR", new Dictionary<string, string> { { "btnLogin", "Connexion" }, { "btnExplodir", "Éclater le Tableau" }, { "btnCalcular", "Calculer" } } },
        };

        public override string GetCustomUI(string RibbonID)
        {
            // Callbacks are bound by name, so OnLoad, GetLabel, OnLogin and the inherited
            // RunTagMacro must stay public under these names; the explode and calculate buttons
            // run, through Application.Run, the command named in their tag.
            return @"<customUI xmlns='http://schemas.microsoft.com/office/2009/07/customui' onLoad='OnLoad'>
  <ribbon>
    <tabs>
      <tab id='tabGalroTia' label='" + CaptionTitle + @"'>
        <group id='grpERP' label='ERP'>
          <button id='btnLogin' getLabel='GetLabel' size='large' onAction='OnLogin' />
          <button id='btnExplodir' getLabel='GetLabel' size='large' tag='MyButtonERPv18ExplodeTable_Click' onAction='RunTagMacro' />
          <button id='btnCalcular' getLabel='GetLabel' size='large' tag='MyCalculateERPv18_Click' onAction='RunTagMacro' />
        </group>
      </tab>
    </tabs>
  </ribbon>
</customUI>";
        }

        // O friso segue o idioma da interface do Excel.
        public void OnLoad(IRibbonUI ribbonUI)
        {
            myRibbonUI = ribbonUI;
            // For example, LCID 1033 gives the culture name en-US, so TranslationBuild receives
            // en-US and the ribbon shows English.
            int lcid = Eticadata.appExcel.LanguageSettings[Microsoft.Office.Core.MsoAppLanguageID.msoLanguageIDUI];
            culture = new CultureInfoEti(new CultureInfo(lcid).Name);
            TranslationBuild(culture.Code);
        }

        public string GetLabel(IRibbonControl control)
        {
            // myIdioma is only ever set to a key of myLabels, but a control id absent from the
            // inner dictionary throws KeyNotFoundException.
            return myLabels[myIdioma][control.Id];
        }

        public void OnLogin(IRibbonControl control)
        {
            // The form is disposed when the dialog closes; a cancelled dialog leaves the previous
            // EtiAplicacao and flags as they were.
            using (ERP.Login.frmLogin frm = new ERP.Login.frmLogin(myEtiApp))
            {
                if (frm.ShowDialog() == DialogResult.OK)
                {
                    myEtiApp = frm.RetrieveValues();
                    // This is read after the assignment so that the configuration comes from the
                    // session just opened.
                    Eticadata.objConfigMps = myEtiApp.Movimentos.Configurador;
                    Eticadata.myIsInitialized = true;
                }
            }
        }

        public static void ReloadConfig()
        {
            // Before OnLoad there is no ribbon to refresh, and the labels are asked for when it
            // loads.
            if (myRibbonUI != null)
            {
                myRibbonUI.Invalidate();
            }
        }

        // Idioma de uma cultura (pt-PT, en-GB, ...).
        public static void TranslationBuild(string code)
        {
            // Only the part before the first hyphen counts: pt-PT gives PT, and a code without a
            // hyphen, such as fr, is used whole as FR.
            TranslateLabels(code.Split('-')[0].ToUpperInvariant());
        }

        // PT, ES, EN ou FR; qualquer outro dá português.
        public static void TranslateLabels(string idioma)
        {
            // For example, DE is not a key, so the ribbon falls back to the PT labels.
            myIdioma = myLabels.ContainsKey(idioma) ? idioma : "PT";
            ReloadConfig();
        }
    }
}
