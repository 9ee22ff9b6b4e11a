/*
 * Runs when Excel loads the add-in and signs in to the ERP from a temporary XML file in the TEMP
 * folder, if one exists. Each attribute of the file's first inner element is decrypted and used in
 * turn to initialize the application, log in, open the company and then its fiscal year. On
 * success the application object is published to static fields read by the ribbon, and the file is
 * deleted. If the file is missing, nothing happens.
 */
using ExcelDna.Integration;
using System;
using System.IO;
using System.Windows.Forms;
using System.Xml;

namespace ERP.Login
{
    public class StartUp : IExcelAddIn
    {
        /// <summary>
        /// Created with the add-in instance; after a successful start-up it becomes the ribbon's
        /// shared application.
        /// </summary>
        Eticadata.ERP.EtiAplicacao myEtiAppStartUp = new Eticadata.ERP.EtiAplicacao();

        public void AutoOpen()
        {
            try
            {
                string tmpFileName = "tmpConfigAddin";

                string tmpFile = Path.Combine(Environment.GetEnvironmentVariable("TEMP"), tmpFileName + ".xml");
                if (File.Exists(tmpFile))
                {
                    XmlDocument myConfigDoc = new XmlDocument();
                    myConfigDoc.XmlResolver = null;
                    myConfigDoc.Load(tmpFile);
                    // A missing attribute makes GetNamedItem return null, so the following Value
                    // access throws and ends in the catch below.
                    XmlAttributeCollection myCollections = myConfigDoc.ChildNodes[0].ChildNodes[0].Attributes;


                    myEtiAppStartUp.InitializeEtiApp("BAddIn", Eticadata.ERP.Encriptacoes.Decrypt(myCollections.GetNamedItem("servidor").Value),
                                            Eticadata.ERP.Encriptacoes.Decrypt(myCollections.GetNamedItem("sistema").Value),
                                            Eticadata.ERP.Encriptacoes.Decrypt(myCollections.GetNamedItem("loginBD").Value),
                                            Eticadata.ERP.Encriptacoes.Decrypt(myCollections.GetNamedItem("passBD").Value),
                                            String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, false, string.Empty);

                    myEtiAppStartUp.Login(Eticadata.ERP.Encriptacoes.Decrypt(myCollections.GetNamedItem("utilizador").Value),
                                        Eticadata.ERP.Encriptacoes.Decrypt(myCollections.GetNamedItem("passutilizador").Value));

                    myEtiAppStartUp.OpenEmpresa(Eticadata.ERP.Encriptacoes.Decrypt(myCollections.GetNamedItem("empresa").Value));

                    // The year is opened on ActiveEmpresa, so OpenEmpresa must run first.
                    myEtiAppStartUp.ActiveEmpresa.OpenExercicio(Eticadata.ERP.Encriptacoes.Decrypt(myCollections.GetNamedItem("exercicio").Value));

                    GalroTia.Eticadata.myIsInitialized = true;

                    GalroTia.Eticadata.objConfigMps = myEtiAppStartUp.Movimentos.Configurador;

                    GalroTia.MyRibbon.myEtiApp = this.myEtiAppStartUp;

                    // Reached only when every step succeeded; after any failure the file is kept
                    // for the next load.
                    if (File.Exists(tmpFile))
                    {
                        File.Delete(tmpFile);
                    }
                }
            }
            catch (Exception ex)
            {
                // Any failure in any step is reported only by its message; nothing is rolled back.
                MessageBox.Show(ex.Message);
            }
        }

        public void AutoClose()
        {
        }
    }
}
