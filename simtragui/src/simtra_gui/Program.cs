using System;
using System.Windows.Forms;

namespace simtra_gui
{
    internal static class Program
    {
        /// <summary>
        /// The splash is shown on the UI thread, so UtilityMod's static forms, which its Load
        /// creates, belong to the UI thread too. It closes once the main window has loaded.
        /// </summary>
        [STAThread]
        private static void Main()
        {
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);

            SplashScreen1 splash = new SplashScreen1();
            splash.Show();
            Application.DoEvents();

            FormMain2 main = My.MyProject.Forms.FormMain2;
            main.Load += (sender, e) => splash.Close();
            // OpenTK's input thread, which the setup view's mouse handling starts, ends only when
            // the toolkit is disposed; otherwise the process outlives its closed windows.
            using (OpenTK.Toolkit.Init())
                Application.Run(main);
        }
    }
}
