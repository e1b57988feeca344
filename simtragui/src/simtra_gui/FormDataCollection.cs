/*
 * Pushes one set of data-collection options to every surface of every object in
 * UtilityMod.listOfAllSimtraObjects. Each edit of the mesh box is parsed into mesh_size, which
 * Apply to all later reads along with the eight checkboxes. Clear all switches deposition and
 * individual-particle saving off on the same surfaces. A user close only hides the form, so its
 * field values survive between showings.
 */
using System;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using simtradraw;

namespace simtra_gui
{
    [DesignerGenerated()]
    public partial class FormDataCollection : Form
    {
        public FormDataCollection()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Stays false unless set elsewhere, so a user close is turned into a hide; closes for any
        /// other reason go ahead.
        /// </summary>
        protected bool CloseAllowed;

        protected override void OnFormClosing(FormClosingEventArgs e)
        {
            if (!CloseAllowed & e.CloseReason == CloseReason.UserClosing)
            {
                this.Hide();
                // Cancelling keeps this instance, and its typed mesh size and ticks, for the next
                // Show.
                e.Cancel = true;
            }

            base.OnFormClosing(e);
        }

        /// <summary>
        /// Holds the box value in cm² and stays 0 until the box is first edited.
        /// </summary>
        private double mesh_size;

        private void Button1_Click(object sender, EventArgs e)
        {
            // Settings are copied at click time only; objects added to the list afterwards keep
            // their own options.
            foreach (SimtraObject simtraObject in UtilityMod.listOfAllSimtraObjects)
            {
                // The box takes cm², surfaces store m²: 25 cm² × 0.0001 = 0.0025 m². Deposition is
                // turned on with the ticked quantities, as Clear all turns it off.
                foreach (Surface surface in simtraObject.getSurfaces)
                {
                    surface.setMeshSize(mesh_size * 0.0001d);
                    surface.saveDep = true;
                    surface.SaveN = CheckBoxN.Checked;
                    surface.SaveEnergy = CheckBoxE.Checked;
                    surface.SaveColl = CheckBoxColl.Checked;
                    surface.SaveCosIncidence = CheckBoxCos.Checked;
                    surface.SaveScatAngle = CheckBoxScat.Checked;
                    surface.SavePathLength = CheckBoxPath.Checked;
                    surface.SaveLaunchHit = CheckBoxLaunchHit.Checked;
                    surface.SaveTimeOfFlight = CheckBoxFlight.Checked;
                }
            }

            Interaction.MsgBox("Data collection options successfully set to all surfaces", MsgBoxStyle.OkOnly);
        }

        private void TboxMeshSize_TextChanged(object sender, EventArgs e)
        {
            mesh_size = UtilityMod.str2num(TboxMeshSize.Text);
        }

        private void ButtonClear_Click(object sender, EventArgs e)
        {
            foreach (SimtraObject simtraObject in UtilityMod.listOfAllSimtraObjects)
            {
                foreach (Surface surface in simtraObject.getSurfaces)
                {
                    surface.saveDep = false;
                    surface.saveIndividualParticalData = false;
                    surface.N1 = 0;
                    surface.N2 = 0;
                }
            }
        }
    }
}
