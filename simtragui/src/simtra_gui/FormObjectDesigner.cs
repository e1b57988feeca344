/*
 * Hosts an MDI designer for building or editing one simulation object, either a dummy object or a
 * magnetron, depending on the objectType string passed to the constructor. On Load it places the
 * geometry, visualisation and magnetron-data child forms. It then either gives a new object a
 * default name or copies a loaded dummyObject or magnetron into its own fields and child controls.
 * Menu and toolbar handlers route to the shared open, save and template routines. Saving rebuilds
 * the object through createMagnetron or createDummyObject, which report problems through
 * UtilityMod.log and UtilityMod.inputOK. The object's ToString text is written to a file only when
 * neither reports an error. Closing the form re-enables the main window's child forms and strips.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Text;
using System.Windows.Forms;

namespace simtra_gui
{
    [DesignerGenerated()]
    public partial class FormObjectDesigner : Form
    {

        // Instantiate form that defines the object's data
        private FormObjectGeometry frmObjectGeometry = new FormObjectGeometry();

        // Instantiate form to visualise the object
        internal FormGLObject frmGLObject = new FormGLObject();

        // Instantiate form to define target (physics) of magnetron
        private FormMagnetronData frmMagnetronData = new FormMagnetronData();


        // Object type is either 'Dummy' or 'Active'
        internal string objectType;

        // Physical description of a general simtra object
        internal simtradraw.SimtraObject dummyObject;

        // Physical description of a general magnetron
        internal simtradraw.Magnetron magnetron;

        // Used to return whether a magnetron object was created or not
        public bool result = false;

        // Number to append to the name of default named dummy objects
        internal int dummyNumber = 0;

        // Local copy to hold and edit the current simtra object
        private simtradraw.SimtraObject object2Edit = null;

        // Filename of current simtra object opened
        private string currentObjectFilename = string.Empty;


        // Location of surfaces of dummy object or magnetron
        internal double x = 0.0;
        /// <summary>
        /// y and z, like x, are copied from a loaded object by the edit initialisers and passed
        /// unchanged into the constructors in createMagnetron and createDummyObject.
        /// </summary>
        internal double y = 0.0;
        internal double z = 0.0;

        // Rotation of surfaces of dummy object or magnetron about x-, y-, and z axis, respectively
        internal double phi = 0.0;
        /// <summary>
        /// phi, theta and psi are passed to the object constructors in that order. A loaded
        /// object's values come back through its Phi, Theta and Psi properties.
        /// </summary>
        internal double theta = 0.0;
        internal double psi = 0.0;

        // Surfaces to add to the dummy object or magnetron
        internal List<simtradraw.Surface> surfaces = new List<simtradraw.Surface>();

        // Movements of a dummy object or magnetron
        internal List<simtradraw.Movement> listOfObjectMovements = new List<simtradraw.Movement>();

        // Denotes whether or not the opened object should start in edit mode
        internal bool isEditObject = true;

        // Constructor that gets the type of simtra object (active/dummy) that is going to be created
        public FormObjectDesigner(string objectType)
        {
            // The Load handler is attached before InitializeComponent, and objectType is stored
            // after it. This is safe because Load only fires when the form is first shown. Callers
            // that want edit mode must set dummyObject or magnetron before showing the form.
            Load += FormObjectDesigner_Load;
            InitializeComponent();

            this.objectType = objectType;
        }

        /// <summary>
        /// Runs once, on first show. It lays out the three child windows, titles them for the
        /// object type, and then decides between a new object and editing a loaded one.
        /// </summary>
        private void FormObjectDesigner_Load(object sender, EventArgs e)
        {
            // Geometry Settings
            // ============================================

            FormObjectGeometry frm = frmObjectGeometry;
            // MdiParent keeps the child inside this form, which InitializeComponent makes an MDI
            // container. A Manual start position is needed for the Location set next to take
            // effect.
            frm.MdiParent = this;
            frm.StartPosition = FormStartPosition.Manual;
            frm.Location = new Point(25, 25);
            frm.Show();


            // OpenGL window for visualisation
            // ============================================
            FormGLObject frm2 = frmGLObject;
            frm2.MdiParent = this;
            frm2.StartPosition = FormStartPosition.Manual;
            // The visualisation window sits to the right of the geometry window with a 25-pixel
            // gap. For example, a geometry form 400 wide puts it at x = 450.
            frm2.Location = new Point(frmObjectGeometry.Width + 50, 25);
            frm2.Show();


            // Target (and deposition) settings: only visible when magnetron is opened
            // ============================================
            FormMagnetronData frm3 = frmMagnetronData;
            frm3.MdiParent = this;
            frm3.StartPosition = FormStartPosition.Manual;
            // The magnetron-data window is placed below the geometry window but not shown here.
            // Only the "active" branch below calls Show on it.
            frm3.Location = new Point(25, frmObjectGeometry.Height + 50);

            // ============================================

            // Adjust the sub-windows depending on which type of sputtertarget is opened (dummy or magntron)
            // ============================================
            switch (true)
            {
                // Only show the dummy settings form. Hide magnetron settings
                case var @case when String.Compare(objectType, "dummy", true) == 0:
                    {
                        // Reached when objectType equals "dummy" ignoring case, so "Dummy" also
                        // matches. The magnetron-data form stays hidden and its View menu entry is
                        // disabled.
                        this.Text = "SIMTRA : Dummy object design";
                        frmObjectGeometry.ButtonAddObject.Text = "Add dummy object";
                        frmObjectGeometry.Text = "Object geometry";
                        frmGLObject.Text = "Object visualisation";
                        MagnetronSettingsToolStripMenuItem.Enabled = false;
                        break;
                    }

                // Also show the magnetron settings form
                case var case1 when String.Compare(objectType, "active", true) == 0:
                    {
                        // For "active" (any case) the magnetron-data form becomes visible, and its
                        // View menu entry stays usable.
                        frmMagnetronData.Show();
                        this.Text = "SIMTRA : Magnetron design";
                        frmObjectGeometry.ButtonAddObject.Text = "Add magnetron";
                        frmObjectGeometry.Text = "Magnetron geometry";
                        frmGLObject.Text = "Magnetron visualisation";
                        MagnetronSettingsToolStripMenuItem.Enabled = true;
                        break;
                    }

                default:
                    {
                        // An unknown type only produces this message; loading continues. The
                        // new-object branch below then names it "magnetron", because that branch's
                        // default covers every non-dummy type.
                        Interaction.MsgBox("Error during loading: unknown object type: " + objectType + ". Pass either 'dummy' or 'active' as argument when creating form");
                        break;
                    }
            }

            // ============================================


            // Check if the form loaded corresponds to either a new dummy object, a new magnetron or an existing SimtraObject or Magnetron
            // ============================================
            if (dummyObject is null & magnetron is null)
            {
                // A new object is assumed only when neither a dummy object nor a magnetron was
                // handed in. The single & evaluates both null checks.
                switch (true)
                {
                    // Create a default named dummy object
                    case var case2 when String.Compare(objectType, "dummy", true) == 0:
                        {
                            // The number comes from the caller and is never changed in this form.
                            // For example, dummyNumber 2 gives the name "Object2".
                            frmObjectGeometry.TBoxObjectName.Text = "Object" + Conversions.ToString(dummyNumber);
                            break;
                        }

                    // Create a default named magnetron
                    default:
                        {
                            // This default covers "active" and any unrecognised type alike.
                            frmObjectGeometry.TBoxObjectName.Text = "magnetron";
                            break;
                        }
                }

                // isEditObject starts true, so it is false only after this new-object path.
                isEditObject = false;
            }
            else
            {
                // The type string, not which field is set, picks the initialiser. An "active"
                // designer therefore needs magnetron set, and any other type needs dummyObject
                // set.
                switch (true)
                {
                    // Open an existing magetron
                    case var case3 when String.Compare(objectType, "active", true) == 0:
                        {
                            InitializeEditMagnetron();
                            break;
                        }

                    // Open an exisiting SimtraObject
                    default:
                        {
                            InitializeEditDummy();
                            break;
                        }
                }
            }

            // ============================================
        }

        /// <summary>
        /// Closing always lets the main window come back into use, whether the close comes from the
        /// window's close box or from Close in the Exit handler.
        /// </summary>
        protected override void OnFormClosing(FormClosingEventArgs e)
        {
            // If the designer-window is closed because an object was added, then enable the components in the main-window again
            if (frmObjectGeometry.addButtonPressed)
            {
                // FormMain2 is reached through the project's default form instance, not through a
                // reference held by this designer.
                var allCForms = My.MyProject.Forms.FormMain2.MdiChildren;

                int i = 0;
                while (i < allCForms.Length)
                {
                    // The tool strip and menu strip are re-enabled inside the loop. They are
                    // therefore only touched when FormMain2 has at least one MDI child.
                    allCForms[i].Enabled = true;
                    My.MyProject.Forms.FormMain2.ToolStrip1.Enabled = true;
                    My.MyProject.Forms.FormMain2.MenuStrip1.Enabled = true;
                    i += 1;
                }

                // The base call raises the FormClosing event for any other subscribers after the
                // main window has been restored.
                base.OnFormClosing(e);
            }
            // If no object was added, ask the use if he wants to exit the window
            else
            {
                // Cancel is set first so that No, Cancel or closing the message box all keep the
                // designer open. Only Yes reverses it below.
                e.Cancel = true;
                if (Interaction.MsgBox("Are you sure you want to exit the designer? No objects will be added to the setup.", MsgBoxStyle.YesNoCancel, "Exit Designer") == MsgBoxResult.Yes)
                {
                    e.Cancel = false;

                    var allCForms = My.MyProject.Forms.FormMain2.MdiChildren;
                    int i = 0;
                    while (i < allCForms.Length)
                    {
                        allCForms[i].Enabled = true;
                        My.MyProject.Forms.FormMain2.ToolStrip1.Enabled = true;
                        My.MyProject.Forms.FormMain2.MenuStrip1.Enabled = true;
                        i += 1;
                    }
                }

                // The base call runs on both answers and carries the current Cancel value to
                // FormClosing subscribers.
                base.OnFormClosing(e);
            }
        }

        /// <summary>
        /// Initialises a new object by clearing all current settings
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void NewToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Only Yes clears the form. No and Cancel both leave the current surfaces and file
            // name untouched.
            if (Interaction.MsgBox("This will clear all current surfaces and settings. Are you sure you want to continue?", MsgBoxStyle.YesNoCancel, "Load new file") == MsgBoxResult.Yes)
            {
                InitializeForm();
            }
        }

        private void OpenToolStripMenuItem_Click(object sender, EventArgs e)
        {
            OpenObjectFile();
        }

        private void SaveToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Just calls the save-routine
            SaveObjectFile();
        }

        private void SaveAsToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Without a file name the save-routine asks for one
            currentObjectFilename = string.Empty;
            SaveObjectFile();
        }

        private void ExitToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Close goes through OnFormClosing, so the "no objects will be added" confirmation
            // applies here as well, unless an object was already added.
            Close();
        }

        // Creates templates
        #region Templates for dummy object and magnetrons

        private void PlanarToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Each template item differs only in the key string handed to
            // FormDummyTemplate.templateType. The seven keys are "Planar", "Rotatable",
            // "CircDepMask", "RecDepMask", "Plate", "ClosedCylinder" and "Tube".
            createTemplate("Planar");
        }

        private void RotatableToolStripMenuItem_Click(object sender, EventArgs e)
        {
            createTemplate("Rotatable");
        }

        private void CircularToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // The Circular deposition-mask item uses the key "CircDepMask", and the Rectangular
            // item below uses "RecDepMask".
            createTemplate("CircDepMask");
        }

        private void RectangularToolStripMenuItem_Click(object sender, EventArgs e)
        {
            createTemplate("RecDepMask");
        }

        private void PlateToolStripMenuItem_Click(object sender, EventArgs e)
        {
            createTemplate("Plate");
        }

        private void ClosedCylinderToolStripMenuItem_Click(object sender, EventArgs e)
        {
            createTemplate("ClosedCylinder");
        }

        private void TubeToolStripMenuItem_Click(object sender, EventArgs e)
        {
            createTemplate("Tube");
        }

        /// <summary>
        /// Creates a forms where essential params (such as coordinates and dimensions) of a template can be set
        /// </summary>
        /// <param name="templateType"></param>
        private void createTemplate(string templateType)
        {
            // A fresh template form is created for each call, so no values carry over from an
            // earlier template.
            var frm = new FormDummyTemplate();
            frm.templateType = templateType;
            // ShowDialog blocks until the template form closes, so result and surfaces are final
            // when read below.
            frm.ShowDialog();

            if (frm.result)
            {
                // The template's list replaces the current surfaces outright, and the name box
                // takes the template's name. Position, rotation and movements are left as they
                // were.
                surfaces = frm.surfaces;
                frmObjectGeometry.TBoxObjectName.Text = frm.TBoxName.Text;
                frmObjectGeometry.updateLBoxSurfaces();
            }
            else
            {
                // Any false result, for whatever reason the template form set it, ends here, and
                // the current surfaces are kept.
                Interaction.MsgBox("Error encountered during object creation.");
            }
        }

        #endregion




        #region View-menu options

        private void GeometryToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Show brings back a child window the user has closed or hidden, without creating a
            // new one.
            frmObjectGeometry.Show();
        }

        private void VisualisationToolStripMenuItem_Click(object sender, EventArgs e)
        {
            frmGLObject.Show();
        }

        private void MagnetronSettingsToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // This entry is disabled on Load for dummy objects, so it only opens the
            // magnetron-data form in an active designer.
            frmMagnetronData.Show();
        }

        #endregion

        #region Help-menu options

        private void ManualToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Both help entries use the project's default form instances. The manual opens
            // modeless, while About below is modal.
            My.MyProject.Forms.FormComingSoon.Show();
        }

        private void AboutToolStripMenuItem_Click(object sender, EventArgs e)
        {
            My.MyProject.Forms.FormAbout.ShowDialog();
        }
        #endregion


        #region ToolStrip buttons
        // ToolStrip buttons, act the same as their counterparts in MenuStrip

        private void ToolStripNewButton_Click(object sender, EventArgs e)
        {
            // Same confirmation and reset as the New menu item.
            if (Interaction.MsgBox("This will clear all current surfaces and settings. Are you sure you want to continue?", MsgBoxStyle.YesNoCancel, "Load new file") == MsgBoxResult.Yes)
            {
                InitializeForm();
            }
        }

        private void ToolStripOpenButton_Click(object sender, EventArgs e)
        {
            OpenObjectFile();
        }

        private void ToolStripSaveButton_Click(object sender, EventArgs e)
        {
            SaveObjectFile();
        }

        private void ToolStripSaveAsButton_Click(object sender, EventArgs e)
        {
            // Clearing the name first means a later plain Save also prompts for a file, unless
            // this save stores a new name.
            currentObjectFilename = string.Empty;
            SaveObjectFile();
        }

        #endregion


        #region Handling resulting SimtraObject

        /// <summary>
        /// Updates the ListBoxSurfaces of frmObjectGeometry and title of form
        /// </summary>
        private void UpdateForm()
        {
            // The surface list box is refreshed before the title, so it reflects the current
            // surfaces list even when the title does not change.
            frmObjectGeometry.updateLBoxSurfaces();
            // An empty file name gives the generic designer title. Otherwise the title shows
            // "SIMTRA Object: " followed by the stored file name.
            if (string.Compare(currentObjectFilename, string.Empty, true) == 0)
            {
                Text = "SIMTRA : Object designer";
            }
            else
            {
                Text = "SIMTRA Object: " + currentObjectFilename;
            }
        }

        /// <summary>
        /// Clear all previous settings (such as surfaces) that were initialized when opening a new object file
        /// </summary>
        private void InitializeForm()
        {
            // The list is cleared in place rather than replaced. Position, rotation, movements and
            // the loaded dummyObject or magnetron fields are left as they are.
            surfaces.Clear();
            currentObjectFilename = string.Empty;
            Text = "SIMTRA : Object designer";
            frmObjectGeometry.TBoxObjectName.Text = string.Empty;
            // UpdateForm sets the title again from the now-empty file name and refreshes the
            // emptied surface list.
            UpdateForm();
        }

        /// <summary>
        /// Opens an existing simtra object file
        /// </summary>
        private void OpenObjectFile()
        {
            // Errors from the import helpers accumulate in errorMessages. They are only inspected
            // after the type-specific branch has finished.
            string filename = string.Empty;
            var errorMessages = new StringBuilder();

            switch (objectType)
            {
                case var @case when String.Compare(@case, "dummy", true) == 0:
                    {
                        // The second argument tells the browse helper which kind of file to offer:
                        // "dummy" here, "mag" for magnetrons. The chosen path comes back through
                        // the ref parameter.
                        if (UtilityMod.BrowseToOpenSimtraFile(ref filename, "dummy"))
                        {
                            // The imported object replaces dummyObject and is copied straight into
                            // the designer, even if errors were recorded in errorMessages.
                            dummyObject = UtilityMod.ImportDummyObject(filename, ref errorMessages);
                            InitializeEditDummy();
                        }

                        break;
                    }

                case var case1 when String.Compare(case1, "active", true) == 0:
                    {
                        if (UtilityMod.BrowseToOpenSimtraFile(ref filename, "mag"))
                        {
                            magnetron = UtilityMod.ImportMagnetron(filename, ref errorMessages);
                            InitializeEditMagnetron();
                        }

                        break;
                    }

                // This branch matches only when objectType equals "else" ignoring case. Any other
                // unknown type falls through with no branch taken, and filename stays empty.
                case var case2 when String.Compare(case2, "else", true) == 0:
                    {
                        Interaction.MsgBox("Unknown simtra object type: should be either 'dummy' or 'active'.");
                        break;
                    }
            }


            // Success is judged purely by whether any error text was appended during import.
            if (string.Compare(errorMessages.ToString(), string.Empty, true) == 0)
            {
                UpdateForm();
            }
            else
            {
                Interaction.MsgBox("Error(s) during opening of file: " + filename + ". Check log.");
                UtilityMod.ShowErrors(errorMessages);
            }
            
            // UpdateForm above runs before the stored file name changes, so its title uses the
            // previous name. These two lines then store the new name and replace the title with
            // the bare file name, whatever the outcome. If no file was chosen, both become
            // whatever filename holds, which is empty unless the helper changed it.
            currentObjectFilename = filename;
            Text = currentObjectFilename;
        }

        /// <summary>
        /// Save an object in the form to a file
        /// </summary>
        private void SaveObjectFile()
        {
            // The surface count and object type are read from the designer held in
            // UtilityMod.frmObjectDesigner, not from this instance's own fields.
            if (UtilityMod.frmObjectDesigner.surfaces.Count <1)
            {
                Interaction.MsgBox("Define at least one surface.");
            }
            else
            {
                // A fresh log and a reset inputOK ensure that only errors from this save attempt
                // decide whether the file gets written.
                UtilityMod.log = new StringBuilder();

                UtilityMod.inputOK = true;
                switch (UtilityMod.frmObjectDesigner.objectType)
                {
                    case var @case when String.Compare(@case, "active", true) == 0:
                        {
                            // createMagnetron returns null on invalid input and records why in
                            // UtilityMod.log. The check below catches that before ToString is
                            // called.
                            magnetron =  createMagnetron();
                            break;
                        }

                    case var case1 when String.Compare(case1, "dummy", true) == 0:
                        {
                            // createDummyObject performs no validation and never touches the log
                            // or inputOK, so dummy saves only fail on the surface-count check
                            // above.
                            dummyObject = createDummyObject();
                            break;
                        }

                    default:
                        {
                            Interaction.MsgBox("no type (active/dummy) defined");
                            // An unknown type returns before any check or write, so nothing is
                            // saved.
                            return;
                        }
                }

                // Writing goes ahead only if inputOK is still true and the log is empty. Either
                // one alone routes to the error display.
                if (!(UtilityMod.inputOK & string.Compare(UtilityMod.log.ToString(), string.Empty, true) == 0))
                {
                    Interaction.MsgBox("Errors encountered during object creation. Check log.");
                    UtilityMod.ShowErrors(UtilityMod.log);
                }
                else
                {
                    string b;
                    
                    // An empty stored name, as for a new object or after Save as, means the user
                    // is asked for a destination. Otherwise the current file is overwritten
                    // without a prompt.
                    if (string.Compare(currentObjectFilename, string.Empty, true) == 0)
                    {
                        // If the opened file is a 'new' file, then show the SaveFileDialog window
                        b = string.Empty;
                        switch (objectType)
                        {
                            case var @case when String.Compare(@case, "dummy", true) == 0:
                                {
                                    if (UtilityMod.BrowseToSaveSimtraFile(ref b, "dummy"))
                                    {
                                        // The file content is the object's ToString text, written
                                        // only if the save dialog helper returned true.
                                        UtilityMod.WriteStringToFile(b, dummyObject.ToString());
                                    }

                                    break;
                                }

                            case var case1 when String.Compare(case1, "active", true) == 0:
                                {
                                    if (UtilityMod.BrowseToSaveSimtraFile(ref b, "mag"))
                                    {
                                        UtilityMod.WriteStringToFile(b, magnetron.ToString());
                                    }

                                    break;
                                }
                            default:
                                {
                                    Interaction.MsgBox("Unknown simtra object type: should be either 'dummy' or 'active'.");
                                    break;
                                }
                        }

                        // The name and title are taken from b whether or not the dialog succeeded,
                        // so a cancelled dialog leaves whatever b then holds.
                        currentObjectFilename = b;
                        Text = currentObjectFilename;
                    }
                    else
                    {
                        // If not, just overwrite the current file
                        switch (objectType)
                        {
                            case var case2 when String.Compare(case2, "dummy", true) == 0:
                                {
                                    // Overwrites the file last opened or saved, with no
                                    // confirmation.
                                    UtilityMod.WriteStringToFile(currentObjectFilename, dummyObject.ToString());
                                    break;
                                }

                            case var case3 when String.Compare(case3, "active", true) == 0:
                                {
                                    UtilityMod.WriteStringToFile(currentObjectFilename, magnetron.ToString());
                                    break;
                                }
                            default:
                                {
                                    Interaction.MsgBox("Unknown simtra object type: should be either 'dummy' or 'active'.");
                                    return;
                                }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Fill the designer with all params and surfaces of the dummy object
        /// </summary>
        private void InitializeEditDummy()
        {
            // Set the local x, y, z, phi, theta, psi params and the movements to the params of the dummy object
            x = dummyObject.X;
            y = dummyObject.Y;
            z = dummyObject.Z;
            phi = dummyObject.Phi;
            theta = dummyObject.Theta;
            psi = dummyObject.Psi;
            listOfObjectMovements = dummyObject.ListOfMovements;

            /* Adjust the object surfaces and the color settings used to draw the surface objects */
            surfaces = dummyObject.getSurfaces;
            // Each surface goes back to its default fill and wireframe colours, so the loaded
            // object is drawn without any colour it was last given.
            foreach (var S in surfaces)
            {
                S.Color = S.DefaultColor;
                S.WireFrameColor = S.WireFrameDefaultColor;
            }


            // Update the labelName, ListBox with surfaces.
            frmObjectGeometry.TBoxObjectName.Text = dummyObject.Name;
            // The list box reads the surfaces field just replaced above, so it is refreshed only
            // after that assignment.
            frmObjectGeometry.updateLBoxSurfaces();

            // Update the button from 'add' to 'save changes'
            frmObjectGeometry.ButtonAddObject.Text = "Save changes to dummy object";
        }

        /// <summary>
        /// Fill the designer with all params and surfaces of the magnetron
        /// </summary>
        private void InitializeEditMagnetron()
        {
            // Mirrors InitializeEditDummy for the shared geometry, then loads every magnetron
            // setting into frmMagnetronData. createMagnetron later reads those settings back, so a
            // loaded magnetron can be re-saved without re-entering them.
            x = magnetron.X;
            y = magnetron.Y;
            z = magnetron.Z;
            phi = magnetron.Phi;
            theta = magnetron.Theta;
            psi = magnetron.Psi;
            listOfObjectMovements = magnetron.ListOfMovements;


            // Surface objects
            surfaces = magnetron.getSurfaces;
            // Reset their colors
            foreach (var S in surfaces)
            {
                S.Color = S.DefaultColor;
                S.WireFrameColor = S.WireFrameDefaultColor;
            }

            // Storing the element on the data form lets createMagnetron copy it back. The button
            // text set below to the element symbol keeps it from reading "...", which
            // createMagnetron treats as no element.
            frmMagnetronData.targetElement = magnetron.targetEl;

            // Update the labelName, ListBox with surfaces.
            frmObjectGeometry.TBoxObjectName.Text = magnetron.Name;
            frmObjectGeometry.updateLBoxSurfaces();

            // Update the button from 'add' to 'save changes'
            frmObjectGeometry.ButtonAddObject.Text = "Save changes to magnetron";

            frmMagnetronData.ButtonTargetElement.Text = magnetron.targetEl.symbol;
            frmMagnetronData.TBoxNsim.Text = Conversions.ToString(magnetron.Nsim);
            frmMagnetronData.TBoxAutosave.Text = Conversions.ToString(magnetron.NautoSave);

            // Setting Value in code does not fire the control's Leave event. The Leave handler is
            // therefore called directly, so whatever it derives from the surface number is
            // refreshed.
            frmMagnetronData.NUDSputterSurf.Value = magnetron.sputterSurf;
            frmMagnetronData.NUDSputterSurf_Leave(frmMagnetronData.NUDSputterSurf, new EventArgs());

            frmMagnetronData.TBoxt0.Text = Conversions.ToString(magnetron.racetrack_t0);
            frmMagnetronData.TBoxRacetrackFile.Text = magnetron.fileRacetrack;
            // FindString returns -1 when no entry starts with the stored text, which leaves the
            // combo box with no selection. createMagnetron would then report that the racetrack
            // type is not specified.
            frmMagnetronData.CBoxRacetrackType.SelectedIndex = frmMagnetronData.CBoxRacetrackType.FindString(magnetron.racetrackType);
            if (string.Compare(magnetron.racetrackType.ToLower(), "profilometry", true) == 0)
            {
                // Row and column resolutions are only filled for profilometry racetracks, matching
                // when createMagnetron reads them back.
                frmMagnetronData.TBoxResRows.Text = Conversions.ToString(magnetron.rowResolution);
                frmMagnetronData.TBoxResCols.Text = Conversions.ToString(magnetron.colResolution);
            }

            frmMagnetronData.CBoxAngularDist.SelectedIndex = frmMagnetronData.CBoxAngularDist.FindString(magnetron.angularDist);

            if (string.Compare(magnetron.angularDist.ToLower(), "user", true) == 0)
            {
                // A user-defined angular distribution carries six coefficients, C0 to C5, read
                // from coeff[0] to coeff[5] in order.
                frmMagnetronData.TBoxC0.Text = Conversions.ToString(magnetron.coeff[0]);
                frmMagnetronData.TBoxC1.Text = Conversions.ToString(magnetron.coeff[1]);
                frmMagnetronData.TBoxC2.Text = Conversions.ToString(magnetron.coeff[2]);
                frmMagnetronData.TBoxC3.Text = Conversions.ToString(magnetron.coeff[3]);
                frmMagnetronData.TBoxC4.Text = Conversions.ToString(magnetron.coeff[4]);
                frmMagnetronData.TBoxC5.Text = Conversions.ToString(magnetron.coeff[5]);
            }
            else
            {
                // For any angular distribution other than "user", the SRIM file and the sputtered
                // or backscattered choice are loaded.
                frmMagnetronData.TBoxSRIMfile.Text = magnetron.srimFile;
                if (string.Compare(magnetron.srimType, "sputtered", true) == 0)
                {
                    frmMagnetronData.RButtonSputtered.Checked = true;
                }
                else
                {
                    frmMagnetronData.RButtonBack.Checked = true;
                }
            }

            frmMagnetronData.CboxEnergyDist.SelectedIndex = frmMagnetronData.CboxEnergyDist.FindString(magnetron.energyDist);
            // Thompson energy distributions restore the maximum ion energy. SRIM restores the SRIM
            // file and particle type again. Any other value only triggers a warning, and loading
            // continues.
            if (string.Compare(magnetron.energyDist.ToLower(), "thompson", true) == 0)
            {
                frmMagnetronData.TBoxMaxIonE.Text = Conversions.ToString(magnetron.maxIonEnergy);
            }
            else if (string.Compare(magnetron.energyDist.ToLower(), "srim", true) == 0)
            {
                frmMagnetronData.TBoxSRIMfile.Text = magnetron.srimFile;
                if (string.Compare(magnetron.srimType, "sputtered", true) == 0)
                {
                    frmMagnetronData.RButtonSputtered.Checked = true;
                }
                else
                {
                    frmMagnetronData.RButtonBack.Checked = true;
                }
            }
            else
            {
                Interaction.MsgBox("Unknown  energy distribution: " + magnetron.energyDist.ToLower() + " Please double check.");
            }

            frmMagnetronData.TBoxUs.Text = Conversions.ToString(magnetron.Us);


            // With gas motion, only the diffusion box is set. Without it, only the thermalisation
            // energy is filled, and the gas-motion box keeps whatever state it already had.
            if (magnetron.gasMotion)
            {
                frmMagnetronData.CheckBoxGasMotion.Checked = true;
                if (magnetron.diffusion)
                {
                    frmMagnetronData.CheckBoxDiffusion.Checked = true;
                }
                else
                {
                    frmMagnetronData.CheckBoxDiffusion.Checked = false;
                }
            }
            else
            {
                frmMagnetronData.TBoxThermalisation.Text = Conversions.ToString(magnetron.thermEnergy);
            }

            // createMagnetron writes "screenedCoulomb", which this case-insensitive compare
            // matches. Every other potential value selects the specified-table option.
            if (string.Compare(magnetron.potential.ToLower(), "screenedcoulomb", true) == 0)
            {
                frmMagnetronData.RButtonCoulomb.Checked = true;
                frmMagnetronData.CBoxCoulomb.SelectedIndex = frmMagnetronData.CBoxCoulomb.FindString(magnetron.screeningFunc);
            }
            else
            {
                frmMagnetronData.RButtonSpecified.Checked = true;
                frmMagnetronData.CBoxSpecified.SelectedIndex = frmMagnetronData.CBoxSpecified.FindString(magnetron.scatteringTable);
            }
        }

        /// <summary>
        /// Instantiate the variable "magnetron" from the input in the form of this object designer. Returns it when there are no errors
        /// </summary>
        /// <returns></returns>
        public simtradraw.Magnetron createMagnetron()
        {
            // Create a magnetron object and fill in params acquired from designer. Returns magnetron object when there are no errors

            // General object params: X, Y, Z, Psi, Theta, Phi, surfaces, List of movements
            simtradraw.Magnetron magnetron = new simtradraw.Magnetron(frmObjectGeometry.TBoxObjectName.Text, x, y, z, phi, theta, psi, surfaces);
            // This local magnetron hides the field of the same name. The field only receives the
            // result when SaveObjectFile assigns the return value.
            foreach (simtradraw.Movement mov in listOfObjectMovements)
            {
                magnetron.AddMovement(mov);
            }
            // inputOK is reset here as well, so each check below can only turn it false. The
            // method returns null if any check does.
            UtilityMod.inputOK = true;

            FormMagnetronData frm2 = frmMagnetronData;
            // The literal text "..." on the element button means no target element has been
            // picked.
            if (string.Compare(frm2.ButtonTargetElement.Text, "...", true) == 0)
            {
                UtilityMod.inputOK = false;
                UtilityMod.log.AppendLine("No target element selected.");
            }
            else
            {
                magnetron.targetEl = frm2.targetElement;
            }

            // The number str2num returns is rounded to the nearest integer, with ties going to the
            // even neighbour (2.5 gives 2, 3.5 gives 4), and is then cast to int.
            magnetron.Nsim = (int)Math.Round(UtilityMod.str2num(frm2.TBoxNsim.Text));
            magnetron.NautoSave = (int)Math.Round(UtilityMod.str2num(frm2.TBoxAutosave.Text));

            // The target surface must be a 1-based index within the defined surfaces. With 3
            // surfaces, 0 and 4 are rejected and 2 is stored as sputterSurf.
            if (decimal.Compare(frm2.NUDSputterSurf.Value, decimal.Zero) == 0)
            {
                UtilityMod.inputOK = false;
                UtilityMod.log.AppendLine("Invalid target surface number: 0.");
            }
            else if (decimal.Compare(frm2.NUDSputterSurf.Value, surfaces.Count) > 0)
            {
                UtilityMod.inputOK = false;
                UtilityMod.log.AppendLine("Target surface number exceeds the number of defined surfaces");
            }
            else
            {
                magnetron.sputterSurf = Convert.ToInt32(frm2.NUDSputterSurf.Value);
            }

            magnetron.racetrack_t0 = UtilityMod.str2num(frm2.TBoxt0.Text);
            // The source type is copied from a label's text, not from user input, so this field is
            // never checked.
            magnetron.sourceType = frm2.LabelSourceType.Text;
            // The racetrack file must be non-empty and must exist when the save happens. It is
            // then stored through RelativePath, so the saved value depends on the path base that
            // RelativePath uses; a path stored so (an edited magnetron's) is found from basepath.
            if (string.Compare(frm2.TBoxRacetrackFile.Text, string.Empty, true) != 0)
            {
                // Path.Combine returns the second path unchanged when it is absolute, so this
                // existence check accepts both absolute paths and paths relative to basepath.
                if (System.IO.File.Exists(System.IO.Path.Combine(UtilityMod.basepath, frm2.TBoxRacetrackFile.Text)))
                {
                    magnetron.fileRacetrack = UtilityMod.RelativePath(frm2.TBoxRacetrackFile.Text);
                }
                else
                {
                    UtilityMod.inputOK = false;
                    UtilityMod.log.AppendLine("Racetrack file does not exist.");
                }
            }
            else
            {
                UtilityMod.inputOK = false;
                UtilityMod.log.AppendLine("Racetrack file not provided.");
            }

            // SelectedIndex -1 means nothing is chosen in the combo box. Resolutions are read only
            // for profilometry, case-insensitively.
            if (frm2.CBoxRacetrackType.SelectedIndex != -1)
            {
                magnetron.racetrackType = frm2.CBoxRacetrackType.SelectedItem.ToString();
                if (string.Compare(magnetron.racetrackType.ToString(), "profilometry", true) == 0)
                {
                    magnetron.rowResolution = UtilityMod.str2num(frm2.TBoxResRows.Text);
                    magnetron.colResolution = UtilityMod.str2num(frm2.TBoxResCols.Text);
                }
            }
            else
            {
                UtilityMod.inputOK = false;
                UtilityMod.log.AppendLine("Racetrack type not specified.");
            }

            if (frm2.CBoxAngularDist.SelectedIndex != -1)
            {
                magnetron.angularDist = frm2.CBoxAngularDist.SelectedItem.ToString();
            }
            else
            {
                UtilityMod.inputOK = false;
                UtilityMod.log.AppendLine("Angular distribution not specified.");
            }

            if (frm2.CboxEnergyDist.SelectedIndex != -1)
            {
                magnetron.energyDist = frm2.CboxEnergyDist.SelectedItem.ToString();
            }
            else
            {
                UtilityMod.inputOK = false;
                UtilityMod.log.AppendLine("Energy distribution not specified.");
            }

            // A SRIM file and particle type are required when either the angular or the energy
            // distribution is "SRIM", ignoring case. The file check combines the path with
            // basepath just as for the racetrack file.
            if (string.Compare(magnetron.angularDist, "SRIM", true) == 0 | string.Compare(magnetron.energyDist, "SRIM", true) == 0)
            {
                if (string.Compare(frm2.TBoxSRIMfile.Text, string.Empty, true) != 0)
                {
                    if (System.IO.File.Exists(System.IO.Path.Combine(UtilityMod.basepath, frm2.TBoxSRIMfile.Text)))
                    {
                        magnetron.srimFile = UtilityMod.RelativePath(frm2.TBoxSRIMfile.Text);
                    }
                    else
                    {
                        UtilityMod.inputOK = false;
                        UtilityMod.log.AppendLine("SRIM file does not exist");
                    }
                }
                else
                {
                    UtilityMod.inputOK = false;
                    UtilityMod.log.AppendLine("SRIM file not provide.");
                }

                // Stores "sputtered" or "backscattered". The edit initialiser treats anything
                // other than "sputtered" as backscattered.
                if (frm2.RButtonSputtered.Checked)
                {
                    magnetron.srimType = "sputtered";
                }
                else if (frm2.RButtonBack.Checked)
                {
                    magnetron.srimType = "backscattered";
                }
                else
                {
                    UtilityMod.inputOK = false;
                    UtilityMod.log.AppendLine("SRIM particle type not specified.");
                }
            }

            if (string.Compare(magnetron.angularDist, "User", true) == 0)
            {
                // The six coefficients are read from C0 to C5 in order, matching the indices that
                // InitializeEditMagnetron loads them into.
                magnetron.coeff = new double[]{UtilityMod.str2num(frm2.TBoxC0.Text),
                                                        UtilityMod.str2num(frm2.TBoxC1.Text),
                                                        UtilityMod.str2num(frm2.TBoxC2.Text),
                                                        UtilityMod.str2num(frm2.TBoxC3.Text),
                                                        UtilityMod.str2num(frm2.TBoxC4.Text),
                                                        UtilityMod.str2num(frm2.TBoxC5.Text)};
            }

            // The maximum ion energy is stored only for the Thompson energy distribution, ignoring
            // case.
            if (string.Compare(magnetron.energyDist, "Thompson", true) == 0)
            {
                magnetron.maxIonEnergy = UtilityMod.str2num(frm2.TBoxMaxIonE.Text);
            }

            magnetron.Us = UtilityMod.str2num(frm2.TBoxUs.Text);
            // Diffusion is set only when gas motion is on. The thermalisation energy is read only
            // when gas motion is off.
            if (frm2.CheckBoxGasMotion.Checked)
            {
                magnetron.gasMotion = true;
                if (frm2.CheckBoxDiffusion.Checked)
                {
                    magnetron.diffusion = true;
                }
                else
                {
                    magnetron.diffusion = false;
                }
            }
            else
            {
                magnetron.thermEnergy = UtilityMod.str2num(frm2.TBoxThermalisation.Text);
            }

            // The two potential strings stored here, "screenedCoulomb" and "specified", are what
            // InitializeEditMagnetron switches on when a saved magnetron is reopened.
            if (frm2.RButtonCoulomb.Checked)
            {
                magnetron.potential = "screenedCoulomb";
                if (frm2.CBoxCoulomb.SelectedIndex != -1)
                {
                    magnetron.screeningFunc = frm2.CBoxCoulomb.SelectedItem.ToString();
                }
                else
                {
                    UtilityMod.inputOK = false;
                    UtilityMod.log.AppendLine("Screening function for Coulomb interaction potential not specified.");
                }
            }
            else if (frm2.RButtonSpecified.Checked)
            {
                magnetron.potential = "specified";
                if (frm2.CBoxSpecified.SelectedIndex != -1)
                {
                    magnetron.scatteringTable = frm2.CBoxSpecified.SelectedItem.ToString();
                }
                else
                {
                    UtilityMod.inputOK = false;
                    UtilityMod.log.AppendLine("Scattering table for specified interaction potential not specified.");
                }
            }
            else
            {
                UtilityMod.inputOK = false;
                UtilityMod.log.AppendLine("Interaction potential not specified.");
            }

            // The final inputOK decides the result. Any failed check above yields null plus a
            // closing hint line in the log.
            if (UtilityMod.inputOK)
            {
                return magnetron;
            }
            else
            {
                UtilityMod.log.AppendLine("Please fill in all necessary fields correctly");
                return null;
            }
        }


        /// <summary>
        /// Instantiate the variable "dummyObject" from the input in the form of this object designer
        /// </summary>
        /// <returns></returns>
        public simtradraw.SimtraObject createDummyObject()
        {

            // Builds the dummy object from the current name, position, rotation and surfaces, then
            // appends each designer movement. No field is checked, so a result is always returned.
            var newDummyObject = new simtradraw.SimtraObject(frmObjectGeometry.TBoxObjectName.Text, x, y, z, phi, theta, psi, surfaces);

            foreach (simtradraw.Movement mov in listOfObjectMovements)
            {
                newDummyObject.AddMovement(mov);
            }

            return newDummyObject;

        }
        #endregion
    }
}
