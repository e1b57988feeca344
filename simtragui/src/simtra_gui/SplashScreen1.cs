using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Diagnostics;
using System.Windows.Forms;

namespace simtra_gui
{
    [DesignerGenerated()]
    public sealed partial class SplashScreen1 : Form
    {
        public SplashScreen1()
        {
            Load += SplashScreen1_Load;
            InitializeComponent();
        }

        private void SplashScreen1_Load(object sender, EventArgs e)
        {
            try
            {
                Version.Text = UtilityMod.simtraVersionNumber;
            }
            catch (Exception ex)
            {
                // Records and then clears the exception in the Visual Basic runtime's error state
                // around the message box.
                ProjectData.SetProjectError(ex);
                Exception e1 = ex;
                Interaction.MsgBox(e1.ToString());
                ProjectData.ClearProjectError();
            }
            Copyright.Text = My.MyProject.Application.Info.Copyright;
        }

        private void LinkLabelDRAFT_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            Process.Start("http://www.thinfilm-lab.example");
        }
    }
}
