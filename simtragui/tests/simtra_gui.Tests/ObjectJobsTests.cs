/*
 * Drives the Object menu's jobs (new chamber, dummy object and magnetron, imports, Edit selected,
 * Move group and Delete selected) through the main window's menu items and the forms they open.
 * Afterwards it checks UtilityMod's lists, the object tree and the overview. User answers a script
 * of windows by title on a background thread and closes any modal window that no step answered; it
 * fails the test on Dispose. Designer clicks a menu item that opens FormObjectDesigner, and
 * ButtonAddObject on the designer's geometry child closes it and hands the object back. The
 * constructor empties the object and movement lists and points basepath at a fresh folder, so
 * relative file names resolve there.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using simtradraw;
using Xunit;

namespace simtra_gui.Tests
{
    /// <summary>
    /// The Object menu's jobs, driven through the main window's menu items and the forms they open
    /// (DISPLAY needed). Modal dialogs are answered by <see cref="User"/> from another thread.
    /// </summary>
    [Collection("UtilityMod")]
    public class ObjectJobsTests : IDisposable
    {
        /// <summary>
        /// Field initializers run per test instance, so each test gets a new folder.
        /// </summary>
        private readonly string dir = Path.Combine(Path.GetTempPath(), "objjobs_" + Guid.NewGuid().ToString("N"));
        private static FormMain2 Main => My.MyProject.Forms.FormMain2;
        // The main window is not shown here; this child stands in for the windows it holds, which
        // the designer disables and enables again.
        private readonly Form child = new Form { MdiParent = Main };
        /// <summary>
        /// Read in the field initializer, before the constructor overwrites it, so Dispose can
        /// restore the value the program had.
        /// </summary>
        private readonly string basepath = UtilityMod.basepath;

        public ObjectJobsTests()
        {
            Directory.CreateDirectory(dir);
            // The program sets basepath to its own folder at start; files there are saved relative to it.
            UtilityMod.basepath = dir;
            // Clearing only the full lists is not enough. UpdateForm splits them again, emptying
            // the chamber, magnetron and dummy slots and the tree.
            UtilityMod.listOfAllSimtraObjects.Clear();
            UtilityMod.listOfMovements.Clear();
            UtilityMod.frmConfig.UpdateForm();
            // The form is shown so that the tree raises AfterSelect when a test selects a node,
            // which sets the selection globals that Edit and Delete use.
            UtilityMod.frmConfig.Show();
        }

        public void Dispose()
        {
            // basepath is restored last, after the folder and the child window are gone.
            Directory.Delete(dir, true);
            child.Dispose();
            UtilityMod.basepath = basepath;
        }

        /// <summary>
        /// Answers each expected window in turn, by title, on the window's own thread. A modal
        /// window left over (an error message) is closed and reported, so a test cannot hang.
        /// </summary>
        private sealed class User : IDisposable
        {
            /// <summary>
            /// The thread runs the steps and then watches for stray windows until Dispose. error
            /// collects every failure and is read only after Join.
            /// </summary>
            private readonly Thread thread;
            private volatile bool disposed;
            private string error;

            public User(params (string title, Action<Form> act)[] steps)
            {
                thread = new Thread(() =>
                {
                    HashSet<Form> done = new HashSet<Form>();
                    foreach (var step in steps)
                    {
                        // Each step waits up to 200 × 50 ms = 10 s. A window already answered is
                        // skipped, so two steps with the same title need two windows.
                        Form form = Wait(f => f.Text == step.title && !done.Contains(f), 200);
                        if (form == null)
                        {
                            // A window that never appears fails the script, and the steps after it
                            // are not tried.
                            error = "no window '" + step.title + "'";
                            break;
                        }
                        done.Add(form);
                        // BeginInvoke does not wait. An action that opens a further modal window,
                        // such as the chamber form's gas button opening the periodic table, blocks
                        // on the UI thread until the next step answers that window.
                        form.BeginInvoke((Action)(() =>
                        {
                            try { step.act(form); }
                            catch (Exception e)
                            {
                                // On an exception, every modal form is closed so that the clicks
                                // waiting on them return and the test reaches Dispose.
                                error += " in '" + step.title + "': " + e;
                                foreach (Form f in Application.OpenForms.Cast<Form>().Where(f => f.Modal).ToArray())
                                    f.Close();
                            }
                        }));
                    }
                    while (!disposed)
                    {
                        // Once the steps are done, any visible modal window not yet answered is
                        // reported with UtilityMod.log and closed. Each search lasts up to 60 × 50
                        // ms = 3 s, and then starts again until disposed.
                        Form stray = Wait(f => f.Modal && !done.Contains(f), 60);
                        if (stray != null)
                        {
                            error = (error ?? "") + " window '" + stray.Text + "' left open; log: " + UtilityMod.log;
                            stray.BeginInvoke((Action)stray.Close);
                            done.Add(stray);
                        }
                    }
                });
                thread.IsBackground = true;
                thread.Start();
            }

            private Form Wait(Func<Form, bool> match, int tries)
            {
                for (int i = 0; i < tries && !disposed; i++)
                {
                    Thread.Sleep(50);
                    try
                    {
                        // ToArray copies the open forms, so the match runs on a snapshot. A form
                        // that closes during the copy throws and is caught below.
                        Form form = Application.OpenForms.Cast<Form>().ToArray().FirstOrDefault(f => f.Visible && match(f));
                        if (form != null)
                            return form;
                    }
                    catch (InvalidOperationException) { } // a window closed meanwhile
                }
                // Null means either nothing matched within the tries, or Dispose stopped the wait.
                return null;
            }

            public void Dispose()
            {
                disposed = true;
                // Join lets the watcher end before error is read. An empty User with no steps
                // still fails the test if a window popped up while it was alive.
                thread.Join();
                Assert.Null(error);
            }
        }

        private static T Find<T>(Control root, Func<T, bool> match) where T : Control
        {
            // Returns the first match in depth-first order, or null.
            return Gui.All(root).OfType<T>().FirstOrDefault(match);
        }

        /// <summary>
        /// Presses the periodic-table button whose Tag is that number as text. The tests expect 29
        /// to give Cu and 36 to give Kr.
        /// </summary>
        private static Action<Form> Element(int z) => f => Find<Button>(f, b => (string)b.Tag == z.ToString()).PerformClick();
        private static Action<Form> Press(string button) => f => Find<Button>(f, b => b.Text == button).PerformClick();
        /// <summary> Types the path into a file dialog and accepts it. </summary>
        private static Action<Form> FileName(string path) => f =>
        {
            // Only direct children of the dialog are searched, and only the exact ComboBox type in
            // DropDown style, so the editable name box is found and not a subclass. The text may
            // hold several quoted names, as the two-file import uses.
            f.Controls.OfType<ComboBox>().First(c => c.GetType() == typeof(ComboBox) && c.DropDownStyle == ComboBoxStyle.DropDown).Text = path;
            Find<Button>(f, b => b.Text == "Open" || b.Text == "Save").PerformClick();
        };

        /// <summary> The number of pixels the 3D preview paints (not background). </summary>
        private static int Drawn(FormGLObject preview)
        {
            // Found by type name, then refreshed and grabbed through reflection. Each pixel that
            // is not black is counted, so a 200 × 100 control is checked at 20 000 points.
            Control gl = Find<Control>(preview, c => c.GetType().Name == "GLControl");
            gl.Refresh();
            using (System.Drawing.Bitmap image = (System.Drawing.Bitmap)gl.GetType().GetMethod("GrabScreenshot").Invoke(gl, null))
            {
                int count = 0;
                for (int x = 0; x < image.Width; x++)
                    for (int y = 0; y < image.Height; y++)
                        if (image.GetPixel(x, y).ToArgb() != System.Drawing.Color.Black.ToArgb())
                            count++;
                return count;
            }
        }

        /// <summary>
        /// Single throws unless the designer holds exactly one MDI child of that type.
        /// </summary>
        private static T Child<T>(FormObjectDesigner designer) where T : Form => designer.MdiChildren.OfType<T>().Single();

        private FormObjectDesigner Designer(ToolStripMenuItem item)
        {
            item.PerformClick();
            Assert.False(Main.MenuStrip1.Enabled || child.Enabled);
            return UtilityMod.frmObjectDesigner;
        }

        /// <summary> Fills every box of the target and transport settings, as a user would. </summary>
        private void FillMagnetronData(FormMagnetronData data, string racetrack)
        {
            // A two-row racetrack and a one-row, tab-separated coefficient file. The test later
            // expects the three values 0, 1, 0.5, followed by zeros.
            File.WriteAllText(racetrack, "0 1\n0.01 2\n");
            File.WriteAllText(Path.Combine(dir, "coeff.txt"), "0\t1\t0.5\n");
            // Each click blocks until its dialog is answered, so the three steps are listed in the
            // order of the three clicks below.
            using (new User(("Periodic table", Element(29)),
                ("Select the file containing the racetrack data", FileName(racetrack)),
                ("Select the file containing the coefficients for the nascent angular distribution", FileName(Path.Combine(dir, "coeff.txt")))))
            {
                data.ButtonTargetElement.PerformClick();
                data.ButtonRacetrackFile.PerformClick();
                data.ButtonCoefBrowse.PerformClick();
            }
            data.CBoxRacetrackType.SelectedItem = "profilometry";
            data.TBoxResRows.Text = "0.001";
            data.TBoxResCols.Text = "0.002";
            data.CboxEnergyDist.SelectedItem = "Thompson";
            data.TBoxMaxIonE.Text = "300";
            data.CheckBoxGasMotion.Checked = false;
            data.TBoxThermalisation.Text = "0.05";
            data.RButtonSpecified.Checked = true;
            data.CBoxSpecified.SelectedItem = "table_Moliere.dat";
            data.TBoxNsim.Text = "5000";
            data.TBoxAutosave.Text = "1000";
        }

        /// <summary> A magnetron file as the designer saves it, with its racetrack file beside it. </summary>
        private string MagnetronFile()
        {
            // The racetrack file is written next to the .smo, because the magnetron names it
            // relatively as ./rt.txt and basepath is the test folder.
            File.WriteAllText(Path.Combine(dir, "rt.txt"), "0 1\n0.01 2\n");
            Magnetron mag = new Magnetron("src", 0, 0, 0.1, 0, 0, 0, new List<Surface>
            {
                new Cylinder(0, 0, 0, 0, 0, 0, 0.03, 0.02, 180, "mantle"),
                new Circle(0, 0, 0.01, 0, 0, 0, 0.03, 180, "target"),
            });
            // Index 28 of the table. The designer later shows this element as Cu.
            mag.targetEl = new simtracalc.PTable().EData[28];
            mag.Us = 3.5;
            mag.potential = "screenedCoulomb";
            mag.screeningFunc = "ZBL";
            mag.gasMotion = true;
            mag.diffusion = true;
            mag.sourceType = "planarTarget";
            mag.Nsim = 200;
            mag.energyDist = "Thompson";
            mag.maxIonEnergy = 400;
            mag.angularDist = "User";
            mag.coeff = new double[] { 0, 1, 0, 0, 0, 0 };
            // Surface 2 is the target circle, the second in the list. The designer's
            // sputter-surface box must show 2.
            mag.sputterSurf = 2;
            mag.fileRacetrack = "./rt.txt";
            mag.racetrackType = "axialsymmetric";
            string file = Path.Combine(dir, "src.smo");
            // ToString gives the file's text, as the designer writes it.
            File.WriteAllText(file, mag.ToString());
            return file;
        }

        /// <summary>
        /// Object > New > Vacuum chamber: a cylinder with T, P, the gas from the periodic table,
        /// wall deposition with its grid, individual data and seed; then Object > Edit selected.
        /// </summary>
        [Fact]
        public void VacuumChamber_AddedWithGasGridSeed_ThenEditedFromSelection()
        {
            // The chamber form's gas button opens the periodic table inside the first step. The
            // second step answers it with Kr while the first step is still waiting.
            using (new User(("SIMTRA : Chamber design", f =>
            {
                FormVacuumChamber form = (FormVacuumChamber)f;
                form.CBoxShape.SelectedItem = "cylinder";
                form.TextBox1.Text = "0.3";
                form.TextBox2.Text = "0.8";
                form.TBoxTemp.Text = "350";
                form.TBoxPressure.Text = "0.7";
                form.ButtonSputterGas.PerformClick();
                form.CheckBoxChamberWalls.Checked = true;
                // Only Nz and Ntheta are typed, and the test expects the grid to read 10, 10, 12,
                // 90.
                form.TBoxNz.Text = "12";
                form.TBoxNtheta.Text = "90";
                form.CheckBoxIndividualData.Checked = true;
                form.TBoxSeed.Text = "77";
                form.ButtonAddChamber.PerformClick();
            }), ("Periodic table", Element(36))))
                Main.VacuumChamberToolStripMenuItem.PerformClick();

            VacuumChamber chamber = UtilityMod.vacuumChamber;
            Assert.Equal("cylinder", chamber.shape);
            Assert.Equal(new[] { 0.3, 0.8 }, chamber.parameters);
            Assert.Equal(new[] { 350, 0.7 }, new[] { chamber.temperature, chamber.pressure });
            Assert.Equal("Kr", chamber.gasElement.symbol);
            Assert.Equal(new[] { 10, 10, 12, 90 }, chamber.grid);
            Assert.True(chamber.saveDepositionWall && chamber.saveIndividualData);
            Assert.Equal(77, chamber.seed);
            Assert.Equal("vacuumChamber", UtilityMod.frmConfig.TreeView1.Nodes[0].Text);
            Assert.Equal("cylinder", UtilityMod.frmOverview.ButtonChamberType.Text);
            Assert.Equal(0.4, UtilityMod.frmGLSetup.cam.target.Z, 9);

            // Edit selected: the dialog opens on the chamber's values; a cuboid replaces it and keeps
            // the options ticked in the Overview.
            UtilityMod.frmOverview.CheckBoxSaveAllSurf.Checked = true;
            UtilityMod.frmOverview.CheckBoxSaveTrajectories.Checked = true;
            UtilityMod.frmConfig.TreeView1.SelectedNode = UtilityMod.frmConfig.TreeView1.Nodes[0];
            // Filled by the step on the UI thread and read only after the using block has joined
            // the watcher.
            string[] shown = null;
            using (new User(("SIMTRA : Chamber design", f =>
            {
                FormVacuumChamber form = (FormVacuumChamber)f;
                shown = new[] { form.TextBox1.Text, form.TBoxNtheta.Text, form.ButtonSputterGas.Text, form.TBoxSeed.Text, form.ButtonAddChamber.Text };
                form.CBoxShape.SelectedItem = "cuboid";
                form.TextBox3.Text = "0.6";
                // The form now shows Save changes, and the cuboid replaces the chamber instead of
                // being added, so one object remains.
                form.ButtonAddChamber.PerformClick();
            })))
                Main.EditToolStripMenuItem.PerformClick();

            Assert.Equal(new[] { "0.3", "90", "Kr", "77", "Save changes" }, shown);
            Assert.Single(UtilityMod.listOfAllSimtraObjects);
            Assert.Equal("cuboid", UtilityMod.vacuumChamber.shape);
            Assert.Equal(new[] { 0.5, 0.5, 0.6 }, UtilityMod.vacuumChamber.parameters);
            Assert.Equal("Kr", UtilityMod.vacuumChamber.gasElement.symbol);
            Assert.True(UtilityMod.vacuumChamber.saveAllSurf && UtilityMod.vacuumChamber.saveTrajectories);
            Assert.Equal("cuboid", UtilityMod.frmOverview.ButtonChamberType.Text);
            Assert.True(UtilityMod.frmOverview.CheckBoxSaveAllSurf.Checked && UtilityMod.frmOverview.CheckBoxSaveTrajectories.Checked);
        }

        /// <summary>
        /// Object > New > Dummy object: one surface of each kind from New surface, one of them
        /// moved, turned, resized and renamed, another deleted; then Add dummy object.
        /// </summary>
        [Fact]
        public void DummyObject_EverySurfaceTypeAddedEditedAndDeleted_IsAddedToSetup()
        {
            // A new dummy object starts with the name Object0.
            FormObjectDesigner designer = Designer(Main.DummyObjectToolStripMenuItem);
            FormObjectGeometry geometry = Child<FormObjectGeometry>(designer);
            Assert.Equal("Object0", geometry.TBoxObjectName.Text);
            ToolStripMenuItem[] kinds = { geometry.RectangleToolStripMenuItem, geometry.CircleToolStripMenuItem, geometry.CylinderToolStripMenuItem,
                geometry.ConeToolStripMenuItem, geometry.SphereToolStripMenuItem, geometry.CircWithRectHoleToolStripMenuItem1,
                geometry.CircWithCircHoleToolStripMenuItem1, geometry.RectWithRectHoleToolStripMenuItem, geometry.RectWithCircHoleToolStripMenuItem };
            // New surface opens the kind menu, a kind adds one surface, and Close hides the menu
            // before the next round.
            foreach (ToolStripMenuItem kind in kinds)
            {
                geometry.ButtonNewSurf.PerformClick();
                kind.PerformClick();
                geometry.ContextMenuStripSurfType.Close();
            }
            // Two kinds both give OtherPerforatedPlane, the circle with a circular hole gives a
            // Ring, and the rectangle with a rectangular hole gives a Frame.
            Assert.Equal(new[] { typeof(Rectangle), typeof(Circle), typeof(Cylinder), typeof(Cone), typeof(Sphere), typeof(OtherPerforatedPlane), typeof(Ring), typeof(Frame), typeof(OtherPerforatedPlane) },
                designer.surfaces.Select(x => x.GetType()));
            // List entries are numbered from 1, so the ninth surface appears as "9. surface9".
            Assert.Equal("9. surface9", geometry.ListBoxSurfaces.Items[8]);

            // The rectangle: moved, turned, resized and renamed; then the sphere deleted.
            geometry.ListBoxSurfaces.SelectedIndex = 0;
            geometry.TBoxPosX.Text = "0.1";
            Gui.Leave(geometry.TBoxPosX);
            geometry.NUDtheta.Value = 90;
            geometry.TBoxOuterP1.Text = "0.2";
            Gui.Leave(geometry.TBoxOuterP1);
            geometry.TBoxSurfName.Text = "plate";
            Gui.Leave(geometry.TBoxSurfName);
            // The sphere, cut at a fractional polar angle, is drawn before it goes (a drawing error shows a window).
            geometry.ListBoxSurfaces.SelectedIndex = 4;
            geometry.TBoxOuterP2.Text = "30.6";
            Gui.Leave(geometry.TBoxOuterP2);
            // The empty User fails the test if drawing the cut sphere raises an error window.
            using (new User())
                Assert.True(Drawn(Child<FormGLObject>(designer)) > 0);
            // The surface after the sphere, turned, is the one selected once the sphere goes.
            geometry.ListBoxSurfaces.SelectedIndex = 5;
            geometry.NUDtheta.Value = 30;
            geometry.ListBoxSurfaces.SelectedIndex = 4;
            geometry.ButtonDelSurf.PerformClick();
            geometry.TBoxObjectName.Text = "holder";
            // Adding closes the designer. Nine surfaces minus the deleted sphere leave eight.
            geometry.ButtonAddObject.PerformClick();

            Assert.True(designer.IsDisposed);
            SimtraObject holder = Assert.Single(UtilityMod.listOfDummyObjects);
            Assert.Equal("holder", holder.Name);
            Assert.Equal(8, holder.getSurfaces.Count);
            Rectangle plate = (Rectangle)holder.getSurfaces[0];
            Assert.Equal(new object[] { "plate", 0.1, 90.0, 0.2 }, new object[] { plate.Name, plate.X, plate.Theta, plate.getdx });
            Assert.DoesNotContain(holder.getSurfaces, x => x is Sphere);
            // Index 4 now holds the surface that was at index 5 before the deletion, with the 30°
            // turn it got.
            Assert.Equal(30.0, holder.getSurfaces[4].Theta, 9);
            Assert.Equal(8, UtilityMod.frmConfig.TreeView1.Nodes[0].Nodes.Count);
        }

        /// <summary>
        /// Each template of the designer, made with its dialog, saved as .sdo (toolbar Save) and
        /// imported back through the main window's Object > Import > Dummy object.
        /// </summary>
        [Fact]
        public void Templates_SavedAsDummyFiles_ImportBackWithTheirSurfaces()
        {
            // Each template: the designer item, the values typed into the first dialog boxes (null
            // keeps the dialog's own values) and the number of surfaces expected.
            var templates = new (Func<FormObjectDesigner, ToolStripMenuItem> item, string[] values, int count)[]
            {
                (d => d.PlanarToolStripMenuItem, null, 6),
                (d => d.RotatableToolStripMenuItem, null, 3),
                (d => d.RectangularToolStripMenuItem, new[] { "0.1", "0.1", "0.05", "0.05", "0.01" }, 10),
                (d => d.CircularToolStripMenuItem, new[] { "0.02", "0.05", "0.01" }, 3),
                (d => d.PlateToolStripMenuItem, new[] { "0.1", "0.05", "0.01" }, 6),
                (d => d.ClosedCylinderToolStripMenuItem, null, 3),
                (d => d.TubeToolStripMenuItem, new[] { "0.1", "0.02", "0.03" }, 3),
            };
            for (int i = 0; i < templates.Length; i++)
            {
                var t = templates[i];
                string file = Path.Combine(dir, "t" + i + ".sdo");
                FormObjectDesigner designer = Designer(Main.DummyObjectToolStripMenuItem);
                using (new User(("SIMTRA : Dummy Template", f =>
                {
                    FormDummyTemplate form = (FormDummyTemplate)f;
                    TextBox[] boxes = { form.TboxP1, form.TBoxP2, form.TBoxP3, form.TboxP4, form.TBoxP5 };
                    for (int k = 0; t.values != null && k < t.values.Length; k++)
                        boxes[k].Text = t.values[k];
                    form.TBoxName.Text = "t" + i;
                    Press("Create object")(f);
                })))
                    t.item(designer).PerformClick();
                // The toolbar's Save asks for a name the first time and writes the .sdo file.
                using (new User(("Enter a filename for the dummy object file", FileName(file))))
                    designer.ToolStripSaveButton.PerformClick();
                Child<FormObjectGeometry>(designer).ButtonAddObject.PerformClick();

                using (new User(("Select the simtra object file", FileName(file))))
                    Main.DummyToolStripMenuItem.PerformClick();
                // Each round adds the made object and then the imported one, so for example round
                // 3 (Circular) fills slots 6 and 7.
                SimtraObject made = UtilityMod.listOfAllSimtraObjects[2 * i], imported = UtilityMod.listOfAllSimtraObjects[2 * i + 1];
                Assert.Equal(t.count, made.getSurfaces.Count);
                Assert.Equal(made.ToString(), imported.ToString());
            }
        }

        /// <summary>Of two dummy files imported together, the one that reads is added after the one that fails.</summary>
        [Fact]
        public void DummyImport_OfTwoFiles_AddsTheGoodOneAfterABadOne()
        {
            string bad = Path.Combine(dir, "bad.sdo"), good = Path.Combine(dir, "good.sdo");
            // The bad file holds only its first line. The good file is a full object as ToString
            // writes it.
            File.WriteAllText(bad, "dummyObject\n");
            File.WriteAllText(good, new SimtraObject("plate", 0, 0, 0.3, 0, 0, 0, new List<Surface> { new Rectangle(0, 0, 0, 0, 0, 0, 0.1, 0.1, "front") }).ToString());
            // Both names go into the dialog at once. The failed read shows "Uh oh...", which is
            // answered with OK.
            using (new User(("Select the simtra object file", FileName("\"" + bad + "\" \"" + good + "\"")), ("Uh oh...", Press("OK"))))
                Main.DummyToolStripMenuItem.PerformClick();
            Assert.Equal("plate", Assert.Single(UtilityMod.listOfAllSimtraObjects).Name);
        }

        /// <summary>
        /// A planar magnetron made with the template and the target and transport settings, saved
        /// (toolbar Save, then Geometry > Save as under a new name), added, and imported back
        /// through the main window's Object > Import > Magnetron.
        /// </summary>
        [Fact]
        public void Magnetron_MadeSavedAddedAndImported()
        {
            FormObjectDesigner designer = Designer(Main.MagnetronToolStripMenuItem);
            FormObjectGeometry geometry = Child<FormObjectGeometry>(designer);
            FormMagnetronData data = Child<FormMagnetronData>(designer);
            FormGLObject preview = Child<FormGLObject>(designer);
            Assert.True(data.Visible && preview.Visible);
            // The count before the template is built, compared below to show the new surfaces are
            // drawn.
            int drawnBefore = Drawn(preview);

            using (new User(("SIMTRA : Dummy Template", f =>
            {
                ((FormDummyTemplate)f).TBoxName.Text = "mag1";
                Press("Create object")(f);
            })))
                designer.PlanarToolStripMenuItem.PerformClick();
            Assert.Equal(6, geometry.ListBoxSurfaces.Items.Count);
            Assert.True(Drawn(preview) > 2 * drawnBefore);

            FillMagnetronData(data, Path.Combine(dir, "racetrack.txt"));
            data.NUDSputterSurf.Value = 6;
            // The Leave handler is public and called directly. It applies the sputter surface (6
            // here) and sets the source type shown beside it.
            data.NUDSputterSurf_Leave(data.NUDSputterSurf, EventArgs.Empty);
            Assert.Equal("planarTarget", data.LabelSourceType.Text);
            Assert.Equal(new[] { "0", "1", "0.5", "0", "0", "0" }, new[] { data.TBoxC0, data.TBoxC1, data.TBoxC2, data.TBoxC3, data.TBoxC4, data.TBoxC5 }.Select(t => t.Text));

            string smo = Path.Combine(dir, "mag.smo"), copy = Path.Combine(dir, "copy.smo");
            using (new User(("Enter a filename for the magnetron file", FileName(smo))))
                designer.ToolStripSaveButton.PerformClick();
            using (new User(("Enter a filename for the magnetron file", FileName(copy))))
                designer.SaveAsToolStripMenuItem.PerformClick();
            // Save and Save as must write the same text to the two names.
            Assert.Equal(File.ReadAllText(smo), File.ReadAllText(copy));

            geometry.ButtonAddObject.PerformClick();

            Assert.True(designer.IsDisposed);
            Assert.True(Main.MenuStrip1.Enabled && Main.ToolStrip1.Enabled && child.Enabled);
            Magnetron mag = Assert.Single(UtilityMod.listOfMagnetrons);
            Assert.Equal("mag1", mag.Name);
            Assert.Equal(6, mag.getSurfaces.Count);
            Assert.Equal("Cu", mag.targetEl.symbol);
            // The racetrack chosen in the test folder is stored relative to basepath.
            Assert.Equal("./racetrack.txt", mag.fileRacetrack);
            Assert.Equal(new object[] { "profilometry", 0.001, 0.002, 6, "planarTarget" }, new object[] { mag.racetrackType, mag.rowResolution, mag.colResolution, mag.sputterSurf, mag.sourceType });
            Assert.Equal(new object[] { "User", 0.0, 1.0, 0.5, "Thompson", 300.0 }, new object[] { mag.angularDist, mag.coeff[0], mag.coeff[1], mag.coeff[2], mag.energyDist, mag.maxIonEnergy });
            Assert.Equal(new object[] { false, 0.05, "specified", "table_Moliere.dat" }, new object[] { mag.gasMotion, mag.thermEnergy, mag.potential, mag.scatteringTable });
            Assert.Equal(new[] { 5000, 1000 }, new[] { mag.Nsim, mag.NautoSave });
            Assert.Equal("mag1", UtilityMod.frmConfig.TreeView1.Nodes[0].Text);
            Assert.Equal("Cu", UtilityMod.frmOverview.ButtonTargetElement.Text);
            // The added object's text equals the file saved before adding.
            Assert.Equal(File.ReadAllText(smo), mag.ToString());

            using (new User(("Select the simtra object file", FileName(smo))))
                Main.MagnetronToolStripMenuItem1.PerformClick();
            Magnetron imported = UtilityMod.listOfMagnetrons.Last();
            Assert.NotSame(mag, imported);
            // An imported magnetron holds the racetrack as a full path. Copying the relative one
            // back lets the rest of the text be compared.
            Assert.Equal(Path.Combine(dir, "racetrack.txt"), imported.fileRacetrack);
            imported.fileRacetrack = mag.fileRacetrack;
            Assert.Equal(mag.ToString(), imported.ToString());
        }

        /// <summary>
        /// A rotatable magnetron (cylindrical target, SRIM energy distribution, screened Coulomb
        /// potential, gas motion without diffusion), added, then opened with Object > Edit selected
        /// and saved unchanged.
        /// </summary>
        [Fact]
        public void Magnetron_RotatableWithSrimFile_IsAddedAndEditedUnchanged()
        {
            FormObjectDesigner designer = Designer(Main.MagnetronToolStripMenuItem);
            FormMagnetronData data = Child<FormMagnetronData>(designer);
            using (new User(("SIMTRA : Dummy Template", f =>
            {
                ((FormDummyTemplate)f).TBoxName.Text = "rot";
                Press("Create object")(f);
            })))
                designer.RotatableToolStripMenuItem.PerformClick();
            string srim = Path.Combine(dir, "srim.txt");
            File.WriteAllText(srim, "1 2\n");
            File.WriteAllText(Path.Combine(dir, "rt.txt"), "0 1\n");
            // The racetrack file is typed in directly, without a file dialog.
            data.TBoxRacetrackFile.Text = Path.Combine(dir, "rt.txt");
            data.CBoxRacetrackType.SelectedItem = "rotatable";
            data.NUDSputterSurf.Value = 3;
            data.NUDSputterSurf_Leave(data.NUDSputterSurf, EventArgs.Empty);
            // Sputter surface 3 of the rotatable template makes the source cylindrical and fills
            // t0 with 0.089.
            Assert.Equal(new[] { "cylindricalTarget", "0.089" }, new[] { data.LabelSourceType.Text, data.TBoxt0.Text });
            data.CboxEnergyDist.SelectedItem = "SRIM";
            using (new User(("Select the SRIM file", FileName(srim))))
                data.ButtonSRIMBrowse.PerformClick();
            // This radio button gives the SRIM type backscattered.
            data.RButtonBack.Checked = true;
            data.CheckBoxDiffusion.Checked = false;
            data.CBoxCoulomb.SelectedItem = "Kr-C";
            Child<FormObjectGeometry>(designer).ButtonAddObject.PerformClick();

            Magnetron mag = Assert.Single(UtilityMod.listOfMagnetrons);
            Assert.Equal(new object[] { "Al", "rotatable", "cylindricalTarget", 0.089, 3 }, new object[] { mag.targetEl.symbol, mag.racetrackType, mag.sourceType, mag.racetrack_t0, mag.sputterSurf });
            Assert.Equal(new object[] { "SRIM", "./srim.txt", "backscattered", true, false, "screenedCoulomb", "Kr-C" },
                new object[] { mag.energyDist, mag.srimFile, mag.srimType, mag.gasMotion, mag.diffusion, mag.potential, mag.screeningFunc });

            // Captured before the edit, so the text saved after an unchanged Save changes can be
            // compared with it.
            string saved = mag.ToString();
            UtilityMod.frmConfig.TreeView1.SelectedNode = UtilityMod.frmConfig.TreeView1.Nodes[0];
            Main.EditToolStripMenuItem.PerformClick();
            Child<FormObjectGeometry>(UtilityMod.frmObjectDesigner).ButtonAddObject.PerformClick();
            // Save changes puts back a new object in the same slot, with the same text.
            Assert.NotSame(mag, UtilityMod.listOfMagnetrons[0]);
            Assert.Equal(saved, UtilityMod.listOfMagnetrons[0].ToString());
        }

        /// <summary>
        /// The designer's toolbar Open and its Geometry > Open both load a magnetron file into the
        /// editor (name, surfaces and settings, ready to be saved as a change); New clears it.
        /// </summary>
        [Fact]
        public void DesignerOpen_ToolbarAndGeometryMenu_LoadTheObjectIntoTheEditor()
        {
            string smo = MagnetronFile();
            // Each pair is an Open entry and the matching New entry, one from the toolbar and one
            // from the Geometry menu. Each pair runs in its own designer.
            var entries = new (Func<FormObjectDesigner, ToolStripItem> open, Func<FormObjectDesigner, ToolStripItem> clear)[]
            {
                (d => d.ToolStripOpenButton, d => d.ToolStripNewButton),
                (d => d.OpenToolStripMenuItem, d => d.NewToolStripMenuItem),
            };
            foreach (var entry in entries)
            {
                FormObjectDesigner designer = Designer(Main.MagnetronToolStripMenuItem);
                FormObjectGeometry geometry = Child<FormObjectGeometry>(designer);
                FormMagnetronData data = Child<FormMagnetronData>(designer);
                using (new User(("Select the simtra object file", FileName(smo))))
                    entry.open(designer).PerformClick();

                Assert.Equal("src", geometry.TBoxObjectName.Text);
                Assert.Equal(new object[] { "1. mantle", "2. target" }, geometry.ListBoxSurfaces.Items.Cast<object>());
                // A loaded file turns the add button into a save-changes button.
                Assert.Equal("Save changes to magnetron", geometry.ButtonAddObject.Text);
                Assert.Equal(new[] { "Cu", "200", "ZBL" }, new[] { data.ButtonTargetElement.Text, data.TBoxNsim.Text, (string)data.CBoxCoulomb.SelectedItem });
                Assert.Equal(2, data.NUDSputterSurf.Value);

                // New asks "Load new file" first. Yes empties the surface list and the designer's
                // surfaces.
                using (new User(("Load new file", Press("Yes"))))
                    entry.clear(designer).PerformClick();
                Assert.Empty(geometry.ListBoxSurfaces.Items);
                Assert.Empty(designer.surfaces);
                // Closing the designer asks "Exit Designer". Yes lets it close before the next
                // entry opens another designer.
                using (new User(("Exit Designer", Press("Yes"))))
                    designer.Close();
            }
        }

        /// <summary>
        /// Object > Edit selected on a magnetron that a movement applies to: the designer's Save
        /// changes puts back a magnetron that still has that movement.
        /// </summary>
        [Fact]
        public void EditSelectedMagnetron_KeepsItsMovements()
        {
            using (new User(("Select the simtra object file", FileName(MagnetronFile()))))
                Main.MagnetronToolStripMenuItem1.PerformClick();
            Magnetron mag = UtilityMod.listOfMagnetrons[0];
            // The rotation is linked both ways and added to the global list, as the movement forms
            // do.
            Rotation turn = new Rotation("turn", 1);
            turn.AppliesTo.Add(mag);
            mag.AddMovement(turn);
            UtilityMod.listOfMovements.Add(turn);
            // The imported magnetron is the only object, so node 0 selects it for Edit selected.
            UtilityMod.frmConfig.TreeView1.SelectedNode = UtilityMod.frmConfig.TreeView1.Nodes[0];

            Main.EditToolStripMenuItem.PerformClick();
            FormObjectDesigner designer = UtilityMod.frmObjectDesigner;
            Child<FormObjectGeometry>(designer).ButtonAddObject.PerformClick();

            Assert.True(designer.IsDisposed);
            Magnetron edited = (Magnetron)Assert.Single(UtilityMod.listOfAllSimtraObjects);
            Assert.NotSame(mag, edited);
            Assert.Equal(new Movement[] { turn }, edited.ListOfMovements);
        }

        /// <summary>
        /// Object > Edit selected on a dummy object (renamed in the designer), Object > Move group
        /// on both dummies, and Object > Delete selected.
        /// </summary>
        [Fact]
        public void DummyObjects_EditedMovedAsGroupAndDeleted()
        {
            // Both dummies start at X 0.1 with one rectangle.
            foreach (string name in new[] { "a", "b" })
                Main.AddSimtraObject(new SimtraObject(name, 0.1, 0, 0, 0, 0, 0, new List<Surface> { new Rectangle(0, 0, 0, 0, 0, 0, 0.1, 0.1, "plate") }));
            TreeView tree = UtilityMod.frmConfig.TreeView1;
            tree.SelectedNode = tree.Nodes[0];

            Main.EditToolStripMenuItem.PerformClick();
            FormObjectGeometry geometry = Child<FormObjectGeometry>(UtilityMod.frmObjectDesigner);
            Assert.Equal("Save changes to dummy object", geometry.ButtonAddObject.Text);
            geometry.TBoxObjectName.Text = "a2";
            geometry.ButtonAddObject.PerformClick();
            Assert.Equal(new[] { "a2", "b" }, UtilityMod.listOfAllSimtraObjects.Select(o => o.Name));
            // The rename shows in the tree, and the object keeps its place in the list.
            Assert.Equal("a2", tree.Nodes[0].Text);

            using (new User(("Move group", f =>
            {
                FormMoveGroup form = (FormMoveGroup)f;
                // Both objects are checked and moved 0.2 up, then turned 90° about z. For example,
                // (0.1, 0) turns to (0, 0.1), which the next asserts expect.
                form.CLBoxObjects.SetItemChecked(0, true);
                form.CLBoxObjects.SetItemChecked(1, true);
                form.TBoxDz.Text = "0.2";
                form.TBoxAngle.Text = "90";
                form.ButtonMove.PerformClick();
            })))
                Main.MoveGroupToolStripMenuItem.PerformClick();
            foreach (SimtraObject o in UtilityMod.listOfAllSimtraObjects)
            {
                // Rounding to 9 places removes floating-point error from the turn, such as cos 90°
                // being about 6e-17 instead of 0.
                Assert.Equal(new[] { 0, 0.1, 0.2, 90 }, new[] { o.X, o.Y, o.Z, o.Phi }.Select(v => Math.Round(v, 9)));
                // The rectangle lies at the object's local z = 0, so after the 0.2 move its global
                // vertices average 0.2 in Z.
                Assert.Equal(0.2, o.getSurfaces[0].getGlobalVertices.Average(v => v.Z), 9);
            }

            tree.SelectedNode = tree.Nodes[1];
            // Deleting the selected node also clears the selection and leaves the split dummy list
            // holding only a2.
            Main.DeleteToolStripMenuItem.PerformClick();
            SimtraObject left = Assert.Single(UtilityMod.listOfAllSimtraObjects);
            Assert.Equal("a2", left.Name);
            Assert.Equal(new[] { "a2" }, tree.Nodes.Cast<TreeNode>().Select(n => n.Text));
            Assert.Equal(new[] { left }, UtilityMod.listOfDummyObjects);
            Assert.Null(UtilityMod.selectedObject);
        }
    }
}
