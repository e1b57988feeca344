using System;
using System.Threading;
using System.Windows.Forms;

[assembly: Xunit.CollectionBehavior(DisableTestParallelization = true)]

namespace simtracalc.Tests
{
    /// <summary>Presses OK on every "Trial version" dialog, as a user would.</summary>
    static class TrialDialog
    {
        static TrialDialog()
        {
            var presser = new Thread(() =>
            {
                while (true)
                {
                    Thread.Sleep(100);
                    try
                    {
                        foreach (Form f in Application.OpenForms)
                            if (f.Text == "Trial version")
                                f.BeginInvoke((Action)(() => { foreach (Control c in f.Controls) (c as Button)?.PerformClick(); }));
                    }
                    catch (InvalidOperationException) { } // the collection changed while a dialog closed
                }
            });
            presser.IsBackground = true;
            presser.Start();
        }

        public static void Pass() { }
    }
}
