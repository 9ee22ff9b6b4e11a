using System.Collections.Generic;
using Eticadata.ERP;

namespace GalroTia
{
    /// <summary>
    /// O friso do add-in e o estado da sessão no ERP partilhado pelas janelas de login e pelas
    /// funções.
    /// </summary>
    public class MyRibbon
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

        public static void ReloadConfig()
        {
        }

        public static void TranslationBuild(string code)
        {
        }

        public static void TranslateLabels(string idioma)
        {
        }
    }
}
