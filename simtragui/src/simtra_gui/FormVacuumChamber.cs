/*
 * Collects a vacuum chamber's shape, dimensions, sputter gas, pressure, temperature, seed and save
 * options, and builds a simtradraw.VacuumChamber from them. A caller may set vacuumChamber before
 * showing the form so that Load pre-fills the controls; otherwise Load fills defaults for a new
 * chamber. Choosing a shape resets the dimension boxes and allocates the chamberParameters and
 * grid arrays with the sizes for that shape, so the accept handler depends on a shape having been
 * chosen first. On a valid accept the handler replaces vacuumChamber with a new one built by
 * createVacuumChamber, sets result to true and closes, and the caller reads both fields
 * afterwards.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using OpenTK;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace simtra_gui
{
    public partial class FormVacuumChamber
    {
        public FormVacuumChamber()
        {
            // Load is subscribed here in code; the control event handlers are attached by the
            // property setters in the designer part.
            Load += new EventHandler(FormVacuumChamber_Load);
            result = false;
            InitializeComponent();
        }

        /// <summary>
        /// Index-aligned with listOfTBox: label i captions text box i, and text box i holds chamber
        /// parameter i.
        /// </summary>
        internal Label[] listOfLabels;
        internal TextBox[] listOfTBox;

        /// <summary>
        /// Three entries (height, width, length) for a cuboid and two (rho, length) for a cylinder;
        /// createVacuumChamber picks the shape from this length.
        /// </summary>
        private double[] chamberParameters;
        /// <summary>
        /// Cell counts for the wall grid: three entries for a cuboid, four for a cylinder, the
        /// fourth read from TBoxNtheta.
        /// </summary>
        private int[] grid;
        private double temperature;
        private double pressure;
        private simtracalc.Elementfields sputterGas;
        private int seed;

        /// <summary>
        /// Input when set before the form is shown, and output once result is true.
        /// </summary>
        internal simtradraw.VacuumChamber vacuumChamber;
        /// <summary>
        /// Stays false unless the accept handler built a chamber, so closing the window any other
        /// way reports no change.
        /// </summary>
        internal bool result;

        private void FormVacuumChamber_Load(object sender, EventArgs e)
        {

            // These arrays must exist before CBoxShape.SelectedItem is set below, because that
            // assignment raises SelectedIndexChanged, whose handler loops over them.
            listOfLabels = new Label[] { LabelC1, LabelC2, LabelC3 };
            listOfTBox = new TextBox[] { TextBox1, TextBox2, TextBox3 };

            if(vacuumChamber == null)
            {
                var pTable = new simtracalc.PTable();

                // A fresh PTable supplies the default gas, the entry at index 17 of its EData.
                sputterGas = pTable.EData[17];
                ButtonSputterGas.Text = sputterGas.symbol;

                ButtonAddChamber.Enabled = true;

                foreach (Label label in listOfLabels) { label.Hide(); }
                foreach (TextBox tbox in listOfTBox) { tbox.Hide(); }
                LabelNx.Hide(); LabelNy.Hide(); LabelNz.Hide(); LabelNtheta.Hide();
                TBoxNx.Hide(); TBoxNy.Hide(); TBoxNz.Hide(); TBoxNtheta.Hide();

                // Setting the selection runs CBoxShape_SelectedIndexChanged, which shows the
                // cuboid boxes, fills them with 0.5 and allocates the arrays.
                CBoxShape.SelectedItem = "cuboid";

                TBoxSeed.Text = 4317.ToString();

            }
            else
            {
                TBoxSeed.Text = vacuumChamber.seed.ToString();

                ButtonAddChamber.Text = "Save changes";
                ButtonAddChamber.Enabled = true;

                // This runs the shape handler, which clears the boxes and writes shape defaults;
                // the stored parameters must therefore be written after this line to survive.
                CBoxShape.SelectedItem = vacuumChamber.shape;

                // UBound gives the last index, so a cuboid loops over indices 0 to 2 and a
                // cylinder over 0 to 1, matching the visible boxes.
                int end = Information.UBound(vacuumChamber.parameters, 1);
                for (var i = 0; i <= end; i++)
                {
                    listOfTBox[i].Text = Conversions.ToString(vacuumChamber.parameters[i]);

                    TBoxTemp.Text = Conversions.ToString(vacuumChamber.temperature);
                    TBoxPressure.Text = Conversions.ToString(vacuumChamber.pressure);

                    ButtonSputterGas.Text = vacuumChamber.gasElement.symbol;
                    sputterGas = vacuumChamber.gasElement;
                }

                if (vacuumChamber.saveDepositionWall)
                {
                    // Setting Checked raises CheckedChanged, which shows the grid boxes that
                    // belong to the current shape.
                    CheckBoxChamberWalls.Checked = true;

                    TBoxNx.Text = vacuumChamber.grid[0].ToString();
                    TBoxNy.Text = vacuumChamber.grid[1].ToString();
                    TBoxNz.Text = vacuumChamber.grid[2].ToString();

                    if (string.Compare(vacuumChamber.shape, "cylinder", true) == 0)
                    {
                        TBoxNtheta.Text = vacuumChamber.grid[3].ToString();
                    }
                }
                else
                {
                    // The shape handler has already unchecked the box, so this assignment may
                    // raise no event; the grid controls are hidden explicitly for that reason.
                    CheckBoxChamberWalls.Checked = false;

                    LabelNx.Hide(); LabelNy.Hide(); LabelNz.Hide(); LabelNtheta.Hide();
                    TBoxNx.Hide(); TBoxNy.Hide(); TBoxNz.Hide(); TBoxNtheta.Hide();
                }

                if (vacuumChamber.saveIndividualData)
                {
                    CheckBoxIndividualData.Checked = true;
                }
                else
                {
                    CheckBoxIndividualData.Checked = false;
                }

            }

        }

        private void CBoxShape_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Unchecking first makes the grid controls follow the new shape only after the user
            // checks the box again.
            CheckBoxChamberWalls.Checked = false;

            // hide everything
            foreach (Label label in listOfLabels)
            {
                label.Hide();
            }
            foreach (TextBox tbox in listOfTBox)
            {
                tbox.Hide();
                // Clearing the text keeps values of the former shape from being read into the new
                // one.
                tbox.Text = string.Empty;
            }

            string shape = Conversions.ToString(CBoxShape.SelectedItem);

            // Comparisons are case-insensitive, so "Cuboid" and "cuboid" both match.
            if (string.Compare(shape, "cuboid", true) == 0)
            {

                LabelC1.Text = "height Lx (m):";
                LabelC2.Text = "width Ly (m):";
                LabelC3.Text = "length Lz (m):";

                LabelC1.Show();
                LabelC2.Show();
                LabelC3.Show();

                TextBox1.Show();
                TextBox2.Show();
                TextBox3.Show();

                // 0.5.ToString() uses the current culture, so the box shows the decimal separator
                // that the user's locale expects.
                TextBox1.Text = 0.5.ToString();
                TextBox2.Text = 0.5.ToString();
                TextBox3.Text = 0.5.ToString();

                chamberParameters = new double[3];

                grid = new int[3];
                grid = new int[3] { 10, 10, 10 };

                PictureBox1.Image = simtra_gui.My.Resources.Resources.CuboidVacuumChamber;

            }
            else if (string.Compare(shape, "cylinder", true) == 0)
            {

                LabelC1.Text = "rho (m):";
                LabelC2.Text = "length L (m):";

                LabelC1.Show();
                LabelC2.Show();

                TextBox1.Show();
                TextBox2.Show();

                TextBox1.Text = 0.25.ToString();
                TextBox2.Text = 1.ToString();

                chamberParameters = new double[2];

                grid = new int[4];
                grid = new int[4] { 10, 10, 10, 180 };

                PictureBox1.Image = simtra_gui.My.Resources.Resources.CylindricalVacuumChamber;
            }

        }

        private void ButtonAddChamber_Click(object sender, EventArgs e)
        {

            // SelectedIndex is -1 until a shape is chosen, and the parameter arrays are only
            // allocated by the shape handler.
            if (CBoxShape.SelectedIndex < 0)
            {
                Interaction.MsgBox("Select the shape of the chamber.", MsgBoxStyle.OkOnly, null);
                return;
            }

            // get the chamber parameters
            UtilityMod.log = new System.Text.StringBuilder();
            // The flag is reset before parsing so that only the conversions in this click decide
            // the check below.
            UtilityMod.inputOK = true;

            string shape = Conversions.ToString(CBoxShape.SelectedItem);

            if (string.Compare(shape, "cuboid", true) == 0)
            {

                chamberParameters[0] = UtilityMod.str2num(TextBox1.Text);
                chamberParameters[1] = UtilityMod.str2num(TextBox2.Text);
                chamberParameters[2] = UtilityMod.str2num(TextBox3.Text);

                grid[0] = UtilityMod.str2int(TBoxNx.Text);
                grid[1] = UtilityMod.str2int(TBoxNy.Text);
                grid[2] = UtilityMod.str2int(TBoxNz.Text);

            }
            else if (string.Compare(shape, "cylinder", true) == 0)
            {

                chamberParameters[0] = UtilityMod.str2num(TextBox1.Text);
                chamberParameters[1] = UtilityMod.str2num(TextBox2.Text);

                // Nx and Ny are still read for a cylinder even though the checkbox handler hides
                // those boxes; their text keeps whatever it last held.
                grid[0] = UtilityMod.str2int(TBoxNx.Text);
                grid[1] = UtilityMod.str2int(TBoxNy.Text);
                grid[2] = UtilityMod.str2int(TBoxNz.Text);
                grid[3] = UtilityMod.str2int(TBoxNtheta.Text);
            }

            temperature = UtilityMod.str2num(TBoxTemp.Text);
            pressure = UtilityMod.str2num(TBoxPressure.Text);
            
            seed = UtilityMod.str2int(TBoxSeed.Text);

            if (UtilityMod.inputOK)
            {

                // A new chamber is built on every accept, also when editing, so the two save flags
                // are only ever set to true here. An edited chamber keeps the options of the one it
                // replaces that this form does not show.
                simtradraw.VacuumChamber formerChamber = vacuumChamber;
                // The arrays are those the shape handler allocated, so their lengths route
                // createVacuumChamber to the matching case.
                vacuumChamber = createVacuumChamber(chamberParameters, temperature, pressure, sputterGas);
                if (formerChamber != null)
                {
                    vacuumChamber.saveAllSurf = formerChamber.saveAllSurf;
                    vacuumChamber.saveTrajectories = formerChamber.saveTrajectories;
                }

                if (CheckBoxChamberWalls.Checked)
                {
                    vacuumChamber.saveDepositionWall = true;
                    // The chamber receives this form's grid array itself, not a copy.
                    vacuumChamber.grid = grid;
                }

                if (CheckBoxIndividualData.Checked)
                {
                    vacuumChamber.saveIndividualData = true;
                }

                vacuumChamber.seed = seed;

                result = true;
                // Closing after result is set lets the caller tell an accept from a cancel.
                Close();

            }
            else
            {
                UtilityMod.ShowErrors();
            }

        }

        private void Button1_Click(object sender, EventArgs e)
        {
            // The periodic table form is shown modally; its result and SelectedElementFields are
            // read only after ShowDialog returns.
            var formPTable = new FormPeriodicTable();
            formPTable.ShowDialog();
            if (formPTable.result)
            {
                sputterGas = formPTable.SelectedElementFields;
                ButtonSputterGas.Text = sputterGas.symbol;
                ButtonAddChamber.Enabled = true;
            }
            // Dispose comes after the selected fields have been read from the closed form.
            formPTable.Dispose();

        }

        private void CheckBoxChamberWalls_CheckedChanged(object sender, EventArgs e)
        {
            bool isChecked = CheckBoxChamberWalls.Checked;

            if (isChecked)
            {

                // A cuboid grid uses x, y and z counts; a cylinder grid uses z and theta counts,
                // so each branch shows one set and hides the rest.
                string shape = Conversions.ToString(CBoxShape.SelectedItem);

                if (string.Compare(shape, "cuboid", true) == 0)
                {

                    LabelNx.Show();
                    LabelNy.Show();
                    LabelNz.Show();

                    TBoxNx.Show();
                    TBoxNy.Show();
                    TBoxNz.Show();

                    LabelNtheta.Hide();
                    TBoxNtheta.Hide();

                }
                else if (string.Compare(shape, "cylinder", true) == 0)
                {

                    LabelNz.Show();
                    LabelNtheta.Show();

                    TBoxNz.Show();
                    TBoxNtheta.Show();

                    LabelNx.Hide(); LabelNy.Hide();
                    TBoxNx.Hide(); TBoxNy.Hide();


                }

            }
            else
            {

                // Unchecking hides every grid control but leaves their text intact, so checking
                // again restores the previous counts.
                LabelNx.Hide();
                LabelNy.Hide();
                LabelNz.Hide();

                TBoxNx.Hide();
                TBoxNy.Hide();
                TBoxNz.Hide();

                LabelNtheta.Hide();
                TBoxNtheta.Hide();

            }
        }

        /// <summary>
        /// Chooses the shape from the parameter count: two means cylinder (rho, length), three
        /// means cuboid (height, width, length), any other count returns null.
        /// </summary>
        public simtradraw.VacuumChamber createVacuumChamber(double[] chamberParameters, double T,  double P, simtracalc.Elementfields gasEl)
        {
            simtradraw.VacuumChamber createVacuumChamberReturn = default;

            List<simtradraw.Surface> surfaces = new List<simtradraw.Surface>();

            int pLength = chamberParameters.Length;

            double height, width, length;
            Vector3d chamberCenter;
            switch (pLength)
            {
                case 2:

                    {
                        double rho = chamberParameters[0];
                        double len = chamberParameters[1];
                        surfaces = simtradraw.Utility.createClosedCylinderSurfaces(len, rho);
                        // The chamber is placed at z = len / 2 so that it spans z = 0 to z = len;
                        // for rho 0.25 and length 1 its centre lies at z 0.5.
                        createVacuumChamberReturn = new simtradraw.VacuumChamber("vacuumChamber", 0d, 0d, len / 2d, 0d, 0d, 0d, surfaces, "cylinder", new double[2] { rho, len }, T, P, gasEl);
                        chamberCenter = new Vector3d(0.0d, 0.0d, chamberParameters[1] / 2d);
                        break;
                    }

                case 3:

                    {
                        height = chamberParameters[0];
                        width = chamberParameters[1];
                        length = chamberParameters[2];
                        surfaces = simtradraw.Utility.createCuboidSurfaces(height, width, length);
                        // As for the cylinder, the cuboid is offset by half its length along z; a
                        // 0.5 m length puts its centre at z 0.25.
                        createVacuumChamberReturn = new simtradraw.VacuumChamber("vacuumChamber", 0d, 0d, length / 2d, 0d, 0d, 0d, surfaces, "cuboid", new double[3] { height, width, length }, T, P, gasEl);
                        chamberCenter = new Vector3d(0.0d, 0.0d, length / 2d);
                        break;
                    }

                default:

                    {
                        createVacuumChamberReturn = null;
                        // With an unknown parameter count the camera is aimed at the origin.
                        chamberCenter = new Vector3d(0.0d, 0.0d, 0.0d);
                        break;
                    }

            }

            // The shared setup camera is retargeted on every call, including the null case, so the
            // view centres on the newly built chamber.
            UtilityMod.frmGLSetup.cam.target = chamberCenter;

            return createVacuumChamberReturn;
        }
    }
}
