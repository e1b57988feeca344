using System;
using System.Drawing;
using System.Linq;
using System.Text;
using System.Windows.Forms;

using global::Microsoft.VisualBasic;
using global::Microsoft.VisualBasic.CompilerServices;
using global::Microsoft.VisualBasic.FileIO;
namespace simtra_gui
{
    /// <summary>
    /// Form for the target and transport settings.
    /// </summary>
    public partial class FormMagnetronData : Form
    {
        internal simtracalc.Elementfields targetElement;
        private bool closeAllowed;

        public FormMagnetronData()
        {
            // Attached before InitializeComponent so the defaults are applied when the form is
            // first shown.
            Load += new EventHandler(FormMagnetronData_Load);
            closeAllowed = false;
            InitializeComponent();
        }
        /// <summary>
        /// Event handling the settings of this form after loading.
        /// </summary>
        /// <param name="sender">Sender.</param>
        /// <param name="e">Event arguments.</param>
        private void FormMagnetronData_Load(object sender, EventArgs e)
        {
            // Setting these indexes fires the SelectedIndexChanged handlers, which brings the
            // shown and hidden fields in line with the defaults.
            CBoxAngularDist.SelectedIndex = 0;   // by default user defined distribution for the angle
            CBoxCoulomb.SelectedIndex = 0;       // by default Moliere potential
            // The energy handler reads CBoxAngularDist, so the angular index has to be set first
            // for the SRIM group visibility to come out right.
            CboxEnergyDist.SelectedIndex = 0;    // by default Thompson distribution for the energy
            CBoxRacetrackType.SelectedIndex = 0; // by default axialsymmetric race-track
            // default specified potential
            CBoxSpecified.SelectedIndex = 0;

            // default target
            simtracalc.PTable PT = new simtracalc.PTable();
            // default target element
            targetElement = PT.EData[12];
            // show the element symbol on the button
            ButtonTargetElement.Text = targetElement.symbol;
            // get the heat of sublimation of the target element
            TBoxUs.Text = Conversions.ToString(targetElement.HeatSub);
        }
        /// <summary>
        /// Event handling closing before closing.
        /// </summary>
        /// <param name="e">Event arguments.</param>
        protected override void OnFormClosing(FormClosingEventArgs e)
        {
            // only close when allowed explicitly
            if (!closeAllowed & e.CloseReason == CloseReason.UserClosing)
            {
                // A user close only hides the form, so the settings and the chosen element stay in
                // this instance for later reopening; other close reasons, or closeAllowed set to
                // true, let it really close.
                Hide();
                e.Cancel = true;
            }
            // perform standard closing operations
            base.OnFormClosing(e);
        }
        /// <summary>
        /// Event handling the target element button being clicked.
        /// </summary>
        /// <param name="sender">Sender.</param>
        /// <param name="e">Event arguments.</param>
        private void ButtonTargetElement_Click(object sender, EventArgs e)
        {
            // load periodic table window
            FormPeriodicTable frmPT = new FormPeriodicTable();
            frmPT.ShowDialog();
            // if user pressed OK, update button text and heat of sublimation
            if (frmPT.result)
            {
                // The element only changes when the periodic table dialog reports OK; cancelling
                // keeps the previous element and binding energy.
                targetElement = frmPT.SelectedElementFields;
                ButtonTargetElement.Text = targetElement.symbol;
                // Selecting a new element overwrites any surface binding energy the user typed by
                // hand.
                TBoxUs.Text = Conversions.ToString(targetElement.HeatSub);
            }
            // ShowDialog does not dispose the form on close, so it is disposed here.
            frmPT.Dispose();
        }
        /// <summary>
        /// Event handling the racetrack file button being clicked.
        /// </summary>
        /// <param name="sender">Sender.</param>
        /// <param name="e">Event arguments.</param>
        private void ButtonRacetrackFile_Click(object sender, EventArgs e)
        {
            // load a file picker for selecting the race-track file
            OpenFileDialog ofd = new OpenFileDialog();
            ofd.InitialDirectory = UtilityMod.basepath;
            ofd.Title = "Select the file containing the racetrack data";
            ofd.Filter = "txt files (*.txt)|*.txt|All files (*.*)|*.*";
            ofd.FilterIndex = 1;
            ofd.RestoreDirectory = false;
            // set the Text of the TextBox to the file name
            if (ofd.ShowDialog() == DialogResult.OK)
            {
                // The chosen path is copied into the text box as it is; the file is not opened or
                // checked here.
                TBoxRacetrackFile.Text = ofd.FileName;
                return;
            }
            ofd.Dispose();
        }
        /// <summary>
        /// Event handling the Coefficient Equation button being clicked.
        /// </summary>
        /// <param name="sender">Sender.</param>
        /// <param name="e">Event arguments.</param>
        private void ButtonCoefBrowse_Click(object sender, EventArgs e)
        {
            // loads a file picker for selecting the nascent angular distribution coefficients file
            OpenFileDialog ofd = new OpenFileDialog();
            ofd.InitialDirectory = UtilityMod.basepath;
            ofd.Title = "Select the file containing the coefficients for the nascent angular distribution";
            ofd.Filter = "txt files (*.txt)|*.txt|All files (*.*)|*.*";
            ofd.FilterIndex = 1;
            ofd.RestoreDirectory = false;
            // get the filename
            string fileName;
            if (ofd.ShowDialog() == DialogResult.OK)
            {
                fileName = ofd.FileName;
            }
            else
            {
                // Cancelling leaves all six coefficient boxes as they were.
                ofd.Dispose();
                return;
            }

            // read the file, the coefficients can be given tab separated on one line
            // if less than six coefficients are written the remaining ones are set to zero
            try
            {
                using (TextFieldParser MyReader = new TextFieldParser(fileName))
                {
                    // Only tabs split the row, so space-separated coefficients arrive as one field
                    // in C0.
                    MyReader.Delimiters = new[] { "\t" };
                    // Only the first line of the file is read; later lines are ignored.
                    string[] currentRow = MyReader.ReadFields();
                    TextBox[] Tboxes = new[] { TBoxC0, TBoxC1, TBoxC2, TBoxC3, TBoxC4, TBoxC5 };
                    int i = 0;
                    // UBound is the last index, so a row of n fields fills boxes 0..n-1; e.g.
                    // three fields fill C0..C2 and the next loop zeroes C3..C5. A row of more than
                    // six fields makes Tboxes[i] throw, which the catch below reports as an
                    // unreadable file.
                    for (i = 0; i <= Information.UBound(currentRow, 1); i++)
                        Tboxes[i].Text = currentRow[i];
                    // Starts the zero-fill right after the last field read; when all six were
                    // given this is 6 and the loop does not run.
                    i = Information.UBound(currentRow, 1) + 1;
                    for (; i <= 5; i++)
                        Tboxes[i].Text = "0";
                }
            }
            catch (Exception ex)
            {
                // the file could not be read
                ProjectData.SetProjectError(ex);
                Exception ex2 = ex;
                // A missing file, a read error or too many fields all end up here with the same
                // message; the boxes already filled before the error keep their new values.
                Interaction.MsgBox("file could not be read.");
                ProjectData.ClearProjectError();
            }
        }
        /// <summary>
        /// Event handling the Gas Motion checkbox being selected.
        /// </summary>
        /// <param name="sender">Sender.</param>
        /// <param name="e">Event arguments.</param>
        private void CheckBoxGasMotion_CheckedChanged(object sender, EventArgs e)
        {
            // if Gas Motion is not activated, the selection of activating diffusion should disappear
            if (!CheckBoxGasMotion.Checked)
            {
                // Without gas motion a thermalisation energy is asked for and the diffusion option
                // is hidden.
                LabelThermalisation.Show();
                TBoxThermalisation.Show();
                CheckBoxDiffusion.Hide();
            }
            else
            {
                LabelThermalisation.Hide();
                TBoxThermalisation.Hide();
                CheckBoxDiffusion.Show();
            }
        }
        /// <summary>
        /// Event handling the Screened Coulomb radio button being selected.
        /// </summary>
        /// <param name="sender">Sender.</param>
        /// <param name="e">Event arguments.</param>
        private void RButtonCoulomb_CheckedChanged(object sender, EventArgs e)
        {
            // standard screened Coulomb
            if (RButtonCoulomb.Checked)
            {
                // The two radio buttons share one group, so this handler also runs when the other
                // button gets checked and alone would keep the combo boxes in sync.
                CBoxCoulomb.Show();
                CBoxSpecified.Hide();
            }
            else
            {
                // specified potential
                CBoxCoulomb.Hide();
                CBoxSpecified.Show();
            }
        }
        /// <summary>
        /// Event handling the Specified radio button being selected.
        /// </summary>
        /// <param name="sender">Sender.</param>
        /// <param name="e">Event arguments.</param>
        private void RButtonSpecified_CheckedChanged(object sender, EventArgs e)
        {
            // specified potential
            if (RButtonSpecified.Checked)
            {
                CBoxCoulomb.Hide();
                CBoxSpecified.Show();
            }
        }
        /// <summary>
        /// Event handling the SRIM file button being selected.
        /// </summary>
        /// <param name="sender">Sender.</param>
        /// <param name="e">Event arguments.</param>
        private void ButtonSRIMBrowse_Click(object sender, EventArgs e)
        {
            OpenFileDialog ofd = new OpenFileDialog();
            ofd.Title = "Select the SRIM file";
            ofd.Filter = "txt files (*.txt)|*.txt|All files (*.*)|*.*";
            ofd.FilterIndex = 1;
            ofd.RestoreDirectory = false;
            // set the Text of the TextBox to the file name
            if (ofd.ShowDialog() == DialogResult.OK)
            {
                TBoxSRIMfile.Text = ofd.FileName;
                return;
            }
            ofd.Dispose();
        }
        /// <summary>
        /// Event handling the index changing of the racetrack type combo box.
        /// </summary>
        /// <param name="sender">Sender.</param>
        /// <param name="e">Event arguments.</param>
        private void CBoxRacetrackType_SelectedIndexChanged(object sender, EventArgs e)
        {
            // for a profilometry measurement a resolution should be given
            if (Operators.CompareString(Conversions.ToString(CBoxRacetrackType.SelectedItem), "profilometry", true) == 0)
            {
                // Only profilometry data needs a row and column resolution; for other racetrack
                // types these fields are hidden but keep their text.
                LabelResolution.Show();
                LabelResCols.Show();
                LabelResRows.Show();
                TBoxResCols.Show();
                TBoxResRows.Show();
            }
            else
            {
                LabelResolution.Hide();
                LabelResCols.Hide();
                LabelResRows.Hide();
                TBoxResCols.Hide();
                TBoxResRows.Hide();
            }
        }
        /// <summary>
        /// Event handling the index changing of the angular distribution combo box.
        /// </summary>
        /// <param name="sender">Sender.</param>
        /// <param name="e">Event arguments.</param>
        private void CBoxAngularDist_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (Operators.CompareString(Conversions.ToString(CBoxAngularDist.SelectedItem), "User", true) == 0)
            {
                // user defined nascent distribution
                // the equation is shown
                PictureBoxCoefEq.Show();
                // the textboxes and labels shown
                LabelC0.Show();
                LabelC1.Show();
                LabelC2.Show();
                LabelC3.Show();
                LabelC4.Show();
                LabelC5.Show();
                TBoxC0.Show();
                TBoxC1.Show();
                TBoxC2.Show();
                TBoxC3.Show();
                TBoxC4.Show();
                TBoxC5.Show();
                ButtonCoefBrowse.Show();
                // if the user defined nascent distribution is modified by the SRIM energy distribution, also show the SRIM file details
                if (Operators.CompareString(Conversions.ToString(CboxEnergyDist.SelectedItem), "SRIM", true) == 0)
                {
                    // The SRIM group is shown if either the angular or the energy distribution
                    // comes from SRIM; the energy handler keeps the same rule.
                    GBoxSRIMfile.Show();
                }
                else
                {
                    GBoxSRIMfile.Hide();
                }
            }
            else
            {
                // hide equation picture
                PictureBoxCoefEq.Hide();
                // hide textboxes and labels
                LabelC0.Hide();
                LabelC1.Hide();
                LabelC2.Hide();
                LabelC3.Hide();
                LabelC4.Hide();
                LabelC5.Hide();
                TBoxC0.Hide();
                TBoxC1.Hide();
                TBoxC2.Hide();
                TBoxC3.Hide();
                TBoxC4.Hide();
                TBoxC5.Hide();
                // always the SRIM file details shown for a nascent SRIM distribution
                GBoxSRIMfile.Show();
                // hide the Browse button
                ButtonCoefBrowse.Hide();
            }
        }
        /// <summary>
        /// Event handling the index changing of the energy distribution combo box.
        /// </summary>
        /// <param name="sender">Sender.</param>
        /// <param name="e">Event arguments.</param>
        private void CboxEnergyDist_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (Operators.CompareString(Conversions.ToString(CboxEnergyDist.SelectedItem), "SRIM", true) == 0)
            {
                // energy distribution modified by SRIM
                // remove Maximum Ion Energy text and entry
                LabelMaxIonE.Hide();
                // The maximum ion energy applies only to the Thompson distribution.
                TBoxMaxIonE.Hide();
                // show the SRIM file details
                GBoxSRIMfile.Show();
            }
            else
            {
                // energy distribution Thompson distribution
                // show the Maximum Ion Energy text and entry
                LabelMaxIonE.Show();
                TBoxMaxIonE.Show();
                // if no SRIM nascent distribution selected, hide the SRIM file details
                if (Operators.CompareString(Conversions.ToString(CBoxAngularDist.SelectedItem), "SRIM", true) == 0)
                {
                    GBoxSRIMfile.Show();
                }
                else
                {
                    GBoxSRIMfile.Hide();
                }
            }
        }
        /// <summary>
        /// Event handling leaving the selected target surface box.
        /// </summary>
        /// <param name="sender">Sender.</param>
        /// <param name="e">Event arguments.</param>
        internal void NUDSputterSurf_Leave(object sender, EventArgs e)
        {
            // check if there are targets to select from and turn the other ones back to blue
            if (!((NUDSputterSurf.Value > new decimal(UtilityMod.frmObjectDesigner.surfaces.Count)) | (NUDSputterSurf.Value == 0m)))
            {
                // A fresh log is created for each check so that earlier messages are not shown
                // again by ShowErrors.
                UtilityMod.log = new StringBuilder();
                if (UtilityMod.frmObjectDesigner.surfaces.Count > 0)
                {
                    foreach (simtradraw.Surface sur in UtilityMod.frmObjectDesigner.surfaces)
                    {
                        sur.HighlightColor = Color.FromArgb(45, Color.Blue);
                        sur.WireFrameHighlightColor = Color.Blue;
                    }
                    // highlight the selected target surface red
                    var TargetSurface = UtilityMod.frmObjectDesigner.surfaces[Convert.ToInt32(NUDSputterSurf.Value) - 1];
                    TargetSurface.HighlightColor = Color.FromArgb(45, Color.Red);
                    TargetSurface.WireFrameHighlightColor = Color.Red;
                    // always save deposited positions of these particles
                    TargetSurface.saveDep = true;
                    // Every newly chosen target surface gets a 20 by 20 grid, overwriting any
                    // values set on it before.
                    TargetSurface.N1 = 20;
                    TargetSurface.N2 = 20;
                    // check validity of the target surface type for the type of racetrack
                    var SurType = TargetSurface.GetType();
                    // Rectangle, circle and perforated plane count as planar; any other surface
                    // type only logs an error and keeps the earlier source type text.
                    if (SurType == typeof(simtradraw.Rectangle) | SurType == typeof(simtradraw.Circle) | SurType == typeof(simtradraw.PerforatedPlane))
                    {
                        // planar target selection
                        LabelSourceType.Text = "planarTarget";
                    }
                    else if (SurType == typeof(simtradraw.Cylinder))
                    {
                        // rotatable target selection
                        LabelSourceType.Text = "cylindricalTarget";
                    }
                    else
                    {
                        UtilityMod.log.AppendLine("Selected target surface is invalid: should either be a rectangle or circle for planar magnetrons or cylinder for a rotatable magnetron");
                        UtilityMod.ShowErrors(UtilityMod.log);
                    }
                }
            }
        }
        /// <summary>
        /// Change of the source type.
        /// </summary>
        /// <param name="sender">Sender.</param>
        /// <param name="e">Event arguments.</param>
        private void LabelSourceType_TextChanged(object sender, EventArgs e)
        {
            // Only a change of text fires this, so selecting another cylinder after a cylinder
            // leaves t0 as it was computed for the first one.
            if (Operators.CompareString(LabelSourceType.Text, "cylindricalTarget", true) == 0)
            {
                // cylindrical geometry for rotatable target
                LabelRTposition.Show();
                Labels0.Show();
                Labelt0.Show();
                Tboxs0.Show();
                TBoxt0.Show();
                // BIG assumption - flat part of the rotatable target (cathode) is in the middle of the target rolling from pos(t0,s0)=(-(r2-r1)/2,r1) to pos(t0,s0)=((r2-r1)/2,r2)
                var SelectedSurface = UtilityMod.frmObjectDesigner.surfaces[Convert.ToInt32(NUDSputterSurf.Value) - 1];
                // Sets t0 to half the distance between the cylinder end points minus 1 mm; e.g.
                // ends 0.3 m apart give 0.15 - 0.001 = 0.149.
                TBoxt0.Text = Conversions.ToString((SelectedSurface.r2 - SelectedSurface.r1).Length / 2d - 0.001d);
            }
            else
            {
                LabelRTposition.Hide();
                Labels0.Hide();
                Labelt0.Hide();
                Tboxs0.Hide();
                TBoxt0.Hide();
                // Resets both positions to zero for planar targets so values from an earlier
                // cylindrical target are not carried along while hidden.
                TBoxt0.Text = Conversions.ToString(0);
                Tboxs0.Text = Conversions.ToString(0);
            }
        }
    }
}
