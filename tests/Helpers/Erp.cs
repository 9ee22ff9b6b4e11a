/*
 * Signs the add-in in the way its load does: it points ERP_DATA and TEMP at test folders and
 * writes an XML config file whose values each pass through Encriptacoes.Encrypt. It then clears
 * the initialized flag and runs StartUp.AutoOpen inside MessageBoxes.Capture. Capture polls the
 * open forms on a 50 ms WinForms timer, so a box is caught only while a modal box pumps messages
 * on the calling thread.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Eticadata.ERP;

namespace Tests
{
    /// <summary>Signs the add-in in as Excel does at load: a temp config file, then AutoOpen.</summary>
    static class Erp
    {
        public static string DataDir => Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data");
        public static string TempDir => Path.Combine(Path.GetTempPath(), "addin-tests");
        /// <summary>
        /// ConfigFile sits under TempDir, the folder that TEMP is pointed at before AutoOpen runs.
        /// </summary>
        public static string ConfigFile => Path.Combine(TempDir, "tmpConfigAddin.xml");

        /// <returns>The texts of the message boxes AutoOpen showed (each closed).</returns>
        public static List<string> AutoOpen(string empresa = "E1", string exercicio = "2024", string password = "pw1")
        {
            Environment.SetEnvironmentVariable("ERP_DATA", DataDir);
            Environment.SetEnvironmentVariable("TEMP", TempDir);
            Directory.CreateDirectory(TempDir);
            var valores = new[] { ("servidor", "SRV\\SQL"), ("sistema", "TESTE"), ("loginBD", "sa"), ("passBD", "sapw"),
                ("utilizador", "ana"), ("passutilizador", password), ("empresa", empresa), ("exercicio", exercicio) };
            // Each pair becomes one attribute on a single addin element, for example empresa set
            // to the encrypted form of "E1".
            File.WriteAllText(ConfigFile, "<config><addin " + string.Join(" ", valores.Select(v => v.Item1 + "=\"" + Encriptacoes.Encrypt(v.Item2) + "\"")) + "/></config>");
            // Cleared first so that the flag's value after the call reflects only this AutoOpen
            // run.
            GalroTia.Eticadata.myIsInitialized = false;
            return MessageBoxes.Capture(() => new ERP.Login.StartUp().AutoOpen());
        }
    }

    static class MessageBoxes
    {
        /// <summary>Runs action; every message box it shows is read and closed.</summary>
        public static List<string> Capture(Action action)
        {
            var texts = new List<string>();
            var timer = new Timer { Interval = 50 };
            timer.Tick += (s, e) =>
            {
                // Boxes are matched by their runtime type name, and ToList copies the set before
                // Close changes Application.OpenForms.
                foreach (Form form in Application.OpenForms.Cast<Form>().Where(f => f.GetType().Name == "MessageBoxForm").ToList())
                {
                    texts.Add((string)form.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(form));
                    form.Close();
                }
            };
            timer.Start();
            try
            {
                action();
            }
            finally
            {
                // Disposing stops the timer even when action throws, so no tick fires during a
                // later test.
                timer.Dispose();
            }
            return texts;
        }
    }
}
