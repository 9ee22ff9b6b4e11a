using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Runtime.ExceptionServices;
using System.Windows.Forms;
using ERP.Login;
using Microsoft.Win32;

namespace Tests
{
    /// <summary>The sign-in window as the ribbon opens it, against the web-service stand-in.</summary>
    static class SignInWindow
    {
        static string url;

        /// <summary>The stand-in's address, started once on a free loopback port.</summary>
        public static string Url
        {
            get
            {
                if (url == null)
                {
                    Environment.SetEnvironmentVariable("ERP_DATA", Erp.DataDir);
                    url = "http://127.0.0.1:" + FreePort() + "/";
                    RiaServer.Program.Start(url);
                }
                return url;
            }
        }

        public static int FreePort()
        {
            var listener = new TcpListener(IPAddress.Loopback, 0);
            listener.Start();
            int port = ((IPEndPoint)listener.LocalEndpoint).Port;
            listener.Stop();
            return port;
        }

        /// <summary>Saved settings: only the service address.</summary>
        public static void SaveAddress(string address)
        {
            Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(@"Software\VB and VBA Program Settings\" + frmLogin.cAppName, false);
            frmLogin.SaveSetting(frmLogin.cAppName, frmLogin.cAppSection, "SrvUrl", address);
        }

        public static T Control<T>(Form form, string name) where T : Control
        {
            return (T)form.Controls.Find(name, true)[0];
        }

        /// <summary>Opens the window as the ribbon does (ShowDialog), runs the steps once it is shown, then closes it.</summary>
        public static void Open(Action<frmLogin> steps)
        {
            Open(new frmLogin(GalroTia.MyRibbon.myEtiApp), steps);
        }

        public static void Open<T>(T form, Action<T> steps) where T : Form
        {
            NoUiContext();
            Exception error = null;
            form.Shown += (s, e) =>
            {
                try { steps(form); }
                catch (Exception ex) { error = ex; }
                finally { form.Close(); }
            };
            form.ShowDialog();
            if (error != null) ExceptionDispatchInfo.Capture(error).Throw();
        }

        /// <summary>
        /// As the Excel stand-in does: Mono's WCF client can wait for its reply on the UI thread's
        /// context, which is blocked in the call, until the call times out.
        /// </summary>
        public static void NoUiContext()
        {
            WindowsFormsSynchronizationContext.AutoInstall = false;
            System.Threading.SynchronizationContext.SetSynchronizationContext(null);
        }

        /// <summary>Picks server and system, types user and password, presses the button.</summary>
        /// <returns>The messages shown (each closed).</returns>
        public static List<string> SignIn(frmLogin form, string server, string system, string user, string password)
        {
            Control<ComboBox>(form, "cbSqlServerName").SelectedItem = server;
            Control<ComboBox>(form, "cbSistemName").SelectedItem = system;
            Control<TextBox>(form, "UsernameTextBox").Text = user;
            Control<TextBox>(form, "PasswordTextBox").Text = password;
            Control ok = Control<Control>(form, "Ok");
            return MessageBoxes.Capture(() => ok.GetType().GetMethod("PerformClick").Invoke(ok, null));
        }
    }

    /// <summary>The user's saved settings of both sign-in windows, put back as they were on Dispose.</summary>
    sealed class SavedSettings : IDisposable
    {
        const string Root = @"Software\VB and VBA Program Settings\";
        static readonly string[] Apps = { frmLogin.cAppName, GalroTia.FrmLogin.cAppName };
        readonly Dictionary<string, Dictionary<string, object>> kept = new Dictionary<string, Dictionary<string, object>>();

        public SavedSettings()
        {
            foreach (string app in Apps) Keep(Root + app);
        }

        void Keep(string path)
        {
            using (var key = Registry.CurrentUser.OpenSubKey(path))
            {
                if (key == null) return;
                kept[path] = key.GetValueNames().ToDictionary(n => n, n => key.GetValue(n));
                foreach (string sub in key.GetSubKeyNames()) Keep(path + "\\" + sub);
            }
        }

        public void Dispose()
        {
            foreach (string app in Apps) Registry.CurrentUser.DeleteSubKeyTree(Root + app, false);
            foreach (var key in kept)
                using (var created = Registry.CurrentUser.CreateSubKey(key.Key))
                    foreach (var value in key.Value) created.SetValue(value.Key, value.Value);
        }
    }
}
