using System;
using System.Diagnostics;
using System.IO;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using DevExpress.Skins;
using DevExpress.UserSkins;
using Interfaces;

internal static class AppStartup
{
    public static DateTime StartTime { get; set; }

    [STAThread]
    private static void Main()
    {
        StartTime = DateTime.Now;
        Mutex mutex = null;

        bool createdNew;
        mutex = new Mutex(true, string.Format("ReBound_{0}", "5FF21FC9-F17D-4AFD-B7EE-2E70B1CE288D"), out createdNew);
        try
        {
            Trace.WriteLine("Trace...");
            AppRegistrar.Register("Trace...", "", new Guid("3E7FA692-6800-435d-8408-8519CBCA3F7A"));
            ErrorLogger.Configure(" build " + AppPaths.Version, AppPaths.LogFile(), "Trace...", AppPaths.ad, "Trace...", "", "Trace...");
            ResourceImages.Initialize(Assembly.GetAssembly(typeof (AppPaths)), "Trace...", "portable_app");
            AppLifecycle.Start();
            if (!createdNew)
            {
                MessageBox.Show(
                    "ReBound is already running on this machine. Only one instance at a time is allowed.",
                    "PcSuite",
                    MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                return;
            }
            Application.SetCompatibleTextRenderingDefault(false);
            Application.EnableVisualStyles();
            SkinManager.EnableFormSkins();
            OfficeSkins.Register();
            try
            {
                if (!Directory.Exists(AppPaths.DataFolder()))
                {
                    Directory.CreateDirectory(AppPaths.DataFolder());
                }
                Application.ThreadException +=
                    AppStartup.OnThreadException;
                AppDomain.CurrentDomain.UnhandledException += AppStartup.OnUnhandledException;
                ErrorLogger.LogMessage("Trace...");
                VistaOnlyAttribute.IsOnVista = OsChecker.IsVista() || OsChecker.IsWindows7OrLater();
                if (File.Exists(AppPaths.LogFile()) && new FileInfo(AppPaths.LogFile()).Length > 5242880L)
                {
                    File.Delete(AppPaths.LogFile());
                }
            }
            catch (Exception ex)
            {
                ErrorLogger.ReportException(ex);
            }
            try
            {
                var progress = new BuildProgress();
                progress.Show();
                var pages = SettingsPageBuilder.BuildPages(progress);
                var form = new MainForm(pages);
                progress.Close();
                Application.DoEvents();
                WaitDialog.ParentForm = form;
                Application.Run(form);
                AppLifecycle.End();
            }
            catch (Exception ex)
            {
                ErrorLogger.ReportException(ex);
                Application.Exit();
            }
        }
        finally
        {
            if (mutex != null)
            {
                mutex.Dispose();
            }
        }
    }

    private static void OnUnhandledException(object sender, UnhandledExceptionEventArgs args)
    {
        var exception = args.ExceptionObject as Exception;
        if (exception != null)
        {
            ErrorLogger.ShowErrorReport("Okay", exception);
        }
    }

    private static void OnThreadException(object sender, ThreadExceptionEventArgs args)
    {
        ErrorLogger.ReportException(args.Exception);
    }
}
