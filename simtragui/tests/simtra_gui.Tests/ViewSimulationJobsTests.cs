using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using OpenTK;
using simtradraw;
using Xunit;

namespace simtra_gui.Tests
{
    /// <summary>
    /// The jobs of the View, Simulation, Options and Help menus, driven through the main window's
    /// default instance and UtilityMod's forms (DISPLAY needed). Dialogs are answered as a user
    /// going ahead would, from a thread of their own: message boxes (the engine's "Trial version"
    /// among them) with Yes, else OK, the folder browser with OK, the About box by closing it.
    /// </summary>
    [Collection("UtilityMod")]
    public class ViewSimulationJobsTests : IDisposable
    {
        static readonly List<string> answered = new List<string>();
        // Dialogs are answered only while a test of this class runs, not during other classes' tests.
        static volatile bool answering;

        public ViewSimulationJobsTests() { answering = true; }

        public void Dispose() { answering = false; }

        static ViewSimulationJobsTests()
        {
            // The exe's folder, as the main window's start sets it; the recent-file list goes there.
            My.MySettings.Default.codefolder = AppDomain.CurrentDomain.BaseDirectory;
            var presser = new Thread(() =>
            {
                while (true)
                {
                    Thread.Sleep(100);
                    try
                    {
                        foreach (Form f in Application.OpenForms)
                            if (answering && f.Modal && f.Visible)
                                f.BeginInvoke((Action)(() => Answer(f)));
                    }
                    catch (InvalidOperationException) { } // the collection changed while a dialog closed
                }
            });
            presser.IsBackground = true;
            presser.Start();
        }

        static void Answer(Form f)
        {
            if (f.IsDisposed || !f.Visible) return;
            FormAbout about = f as FormAbout;
            List<Button> buttons = Gui.All(f).OfType<Button>().ToList();
            Button button = new[] { "Yes", "OK", "Save changes" }.Select(t => buttons.FirstOrDefault(b => b.Text == t)).FirstOrDefault(b => b != null);
            lock (answered) answered.Add(about != null ? about.Version.Text + " " + about.Copyright.Text : f.Text);
            if (about != null) about.Close();
            else button?.PerformClick();
        }

        static FormMain2 Main => My.MyProject.Forms.FormMain2;

        static void WaitFor(Func<bool> done, int seconds)
        {
            DateTime end = DateTime.Now.AddSeconds(seconds);
            while (!done() && DateTime.Now < end)
            {
                Application.DoEvents();
                Thread.Sleep(20);
            }
        }

        /// <summary>Text typed into a box and the box left, as a user tabbing on.</summary>
        static void Type(TextBox box, string text)
        {
            box.Text = text;
            Gui.Leave(box);
        }

        /// <summary>A key pressed on a control: KeyDown, then KeyPress for a character key.</summary>
        static void Press(Control control, Keys key)
        {
            typeof(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(control, new object[] { new KeyEventArgs(key) });
            if (key == Keys.Space)
                typeof(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(control, new object[] { new System.Windows.Forms.KeyPressEventArgs(' ') });
        }

        /// <summary>
        /// A new document as the object menus leave it: a 40 cm cuboid chamber (0.5 Pa Ar) and a
        /// planar Cu magnetron with a 3 cm disc target and an axially symmetric racetrack, to be
        /// saved as run.sin in a new folder. The main window's start sets basepath to the exe's
        /// folder with scatteringAngleTables; here that is the test's folder. As on the main
        /// window's thread, the simulation workers report back to this thread.
        /// </summary>
        static string NewDocument(int particles)
        {
            SynchronizationContext.SetSynchronizationContext(new WindowsFormsSynchronizationContext());
            string dir = Path.Combine(Path.GetTempPath(), "simtra_gui_" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(dir);
            string racetrack = Path.Combine(dir, "racetrack.txt");
            File.WriteAllLines(racetrack, new[] { "0.005 1", "0.015 1", "0.025 1" });
            UtilityMod.basepath = AppDomain.CurrentDomain.BaseDirectory;

            Main.TboxOutputFolder.Text = string.Empty;
            UtilityMod.listOfMovements.Clear();
            UtilityMod.listOfAllSimtraObjects.Clear();
            VacuumChamber chamber = Gui.Chamber();
            Magnetron magnetron = Gui.PlanarMagnetron("source", new List<Surface> { new Circle(0, 0, 0, 0, 0, 0, 0.03, 180, "target") }, racetrack, particles);
            UtilityMod.listOfAllSimtraObjects.AddRange(new SimtraObject[] { chamber, magnetron });
            UtilityMod.currentSimtraFilename = Path.Combine(dir, "run.sin");
            UtilityMod.frmConfig.Show();
            Main.UpdateMainWindow();
            return dir;
        }

        [Fact]
        public void StartCurrent_SavesTheDocumentRunsItAndWritesTheOutput()
        {
            string dir = NewDocument(100);
            var statuses = new List<string>();
            EventHandler status = (sender, e) => statuses.Add(Main.ToolStripLabelStatus.Text);
            var percents = new List<int>();
            ProgressChangedEventHandler progress = (sender, e) => percents.Add(Main.ToolStripProgressBar1.Value);
            Main.ToolStripLabelStatus.TextChanged += status;
            Main.BackgroundWorker1.ProgressChanged += progress;

            Main.StartCurrentToolStripMenuItem.PerformClick();
            WaitFor(() => statuses.Contains("Finished") || statuses.Contains("Error"), 120);
            Main.ToolStripLabelStatus.TextChanged -= status;
            Main.BackgroundWorker1.ProgressChanged -= progress;

            Assert.Equal(new[] { "Transport...", "Finished" }, statuses.Distinct());
            Assert.InRange(percents.Max(), 90, 100);
            Assert.True(File.Exists(Path.Combine(dir, "run.sin")));
            Assert.True(File.Exists(Path.Combine(dir, "run", "specificInformation.txt")));
            Assert.True(File.Exists(Path.Combine(dir, "run", "depositionChamber", "zmax", "N.txt")));
            Assert.Contains("Trial version", answered);
            Assert.Contains("Hooray!", answered);
        }

        /// <summary>Fault 1: Simulation > Terminate current had no handler.</summary>
        [Fact]
        public void TerminateCurrent_CancelsTheRunAsTheToolbarCancelDoes()
        {
            NewDocument(20000000);
            try
            {
                foreach (ToolStripItem cancel in new ToolStripItem[] { Main.TerminateCurrentToolStripMenuItem, Main.ToolStripButtonCancelSim })
                {
                    Main.StartCurrentToolStripMenuItem.PerformClick();
                    WaitFor(() => Main.ToolStripLabelStatus.Text == "Transport...", 60);
                    answered.Clear();

                    cancel.PerformClick();
                    WaitFor(() => Main.ToolStripLabelStatus.Text == "Cancelled", 20);

                    Assert.Equal("Cancelled", Main.ToolStripLabelStatus.Text);
                    Assert.Contains("Cancel current simulation", answered);
                }
            }
            finally
            {
                Main.BackgroundWorker1.CancelAsync();
                WaitFor(() => !Main.BackgroundWorker1.IsBusy, 20);
            }
        }

        /// <summary>A temperature the save refuses: the run went ahead with the file saved before.</summary>
        [Fact]
        public void StartCurrent_WithARefusedTemperature_StartsNoRun()
        {
            string dir = NewDocument(100);
            Main.SaveToolStripMenuItem.PerformClick();
            Main.OverviewToolStripMenuItem.PerformClick();
            UtilityMod.frmOverview.TBoxTemp.Text = "";
            answered.Clear();

            Main.StartCurrentToolStripMenuItem.PerformClick();

            Assert.False(Main.BackgroundWorker1.IsBusy);
            Assert.DoesNotContain("Trial version", answered);
            Assert.False(Directory.Exists(Path.Combine(dir, "run")));
        }

        [Fact]
        public void StartMultiple_RunsTheInputFilesOfAFolderAndShowsTheRunLog()
        {
            string dir = NewDocument(100);
            Main.SaveToolStripMenuItem.PerformClick();
            UtilityMod.currentSimtraFilename = Path.Combine(dir, "second.sin");
            Main.TboxOutputFolder.Text = string.Empty;
            Main.SaveToolStripMenuItem.PerformClick();
            // The folder browser opens where the user browsed last; the user picks that folder.
            UtilityMod.lastBrowsedDirectory = dir;

            Main.StartBatchToolStripMenuItem.PerformClick();
            FormMultipleSimulations2 batch = Application.OpenForms.OfType<FormMultipleSimulations2>().Last();
            batch.FolderToolStripMenuItem.PerformClick();
            batch.ButtonStartSimulations.PerformClick();

            Assert.Equal(new[] { "run.sin", "second.sin" }, batch.ListBoxInputFiles.Items.Cast<string>());
            Assert.Equal("2", batch.LabelCompletedFiles.Text);
            Assert.True(File.Exists(Path.Combine(dir, "run", "specificInformation.txt")));
            Assert.True(File.Exists(Path.Combine(dir, "second", "specificInformation.txt")));
            batch.ButtonViewRunlog.PerformClick();
            Assert.Contains("Batchrun finished", My.MyProject.Forms.FormErrorlog.TextBox1.Text);
            batch.Close();
        }

        [Fact]
        public void Movement_RotationOfTheSourceIsPreviewedWrittenAsStepFilesAndRun()
        {
            string dir = NewDocument(100);
            string output = Path.Combine(dir, "run");
            Main.TboxOutputFolder.Text = output;
            FormMovement2 movement = UtilityMod.frmMovement;
            Main.MovementToolStripMenuItem.PerformClick();
            Magnetron source = UtilityMod.listOfMagnetrons[0];

            // New > Rotation > Continuous: 10 °/s about z through (0.1, 0, 0), 90° in steps of
            // 30°, applied to the source (its box ticked with the space bar), axis shown.
            movement.ContinuousToolStripMenuItem.PerformClick();
            Type(movement.TBoxSpeed, "10");
            Type(movement.TBoxAnchorX, "0.1");
            Type(movement.TBoxLimit, "90");
            Type(movement.TBoxFileStepSize, "30");
            movement.CLBoxAppliesToObjects.SelectedIndex = 0;
            Press(movement.CLBoxAppliesToObjects, Keys.Space);
            WaitFor(() => source.ListOfMovements.Count == 1, 5);
            movement.CheckBoxShowMovAxis.Checked = true;
            Movement rotation = Assert.IsType<Rotation>(Assert.Single(UtilityMod.listOfMovements));
            Assert.Equal(new object[] { true, 10.0, 0.1, 90.0, 30.0, true }, new object[] { rotation.IsMain, rotation.Speed, rotation.anchor.X, rotation.Limit, rotation.FileStepSize, rotation.isVisible });
            Assert.Equal(new[] { source }, rotation.AppliesTo);
            Assert.Equal(new[] { rotation }, source.ListOfMovements);

            // Play turns the source, Stop puts it back.
            movement.ButtonPlay.PerformClick();
            WaitFor(() => source.MovementMatrix != Matrix4d.Identity, 5);
            Assert.NotEqual(Matrix4d.Identity, source.MovementMatrix);
            movement.ButtonPlay.PerformClick();
            Assert.Equal(Matrix4d.Identity, source.MovementMatrix);

            // At a speed of zero Create files writes no step file.
            Type(movement.TBoxSpeed, "0");
            movement.ButtonCreateFiles.PerformClick();
            Assert.Empty(Directory.Exists(output) ? Directory.GetFiles(output, "step*.sin") : new string[0]);
            Type(movement.TBoxSpeed, "10");

            // Create files: the start and one file per 30° step; in step 1 the source has turned
            // +30° about the axis (position, and orientation phi theta psi), and the movement is
            // reset afterwards, as Stop does.
            movement.ButtonCreateFiles.PerformClick();
            Assert.Equal(new[] { "step0000.sin", "step0001.sin", "step0002.sin", "step0003.sin" }, Directory.GetFiles(output, "step*.sin").Select(Path.GetFileName).OrderBy(n => n));
            string step1 = File.ReadAllText(Path.Combine(output, "step0001.sin"));
            var pose = File.ReadLines(Path.Combine(output, "step0001.sin")).SkipWhile(l => !l.StartsWith("magnetronObject")).Skip(1).Take(2)
                .Select(l => l.Split(new[] { ' ' }, StringSplitOptions.RemoveEmptyEntries).Skip(1).Select(double.Parse).ToArray()).ToArray();
            double[][] turned = { new[] { 0.1 - 0.1 * Math.Cos(Math.PI / 6), -0.1 * Math.Sin(Math.PI / 6), 0.05 }, new[] { 0, 0, 30.0 } };
            for (int i = 0; i < 6; i++)
                Assert.Equal(turned[i / 3][i % 3], pose[i / 3][i % 3], 9);
            Assert.Equal(Matrix4d.Identity, source.MovementMatrix);

            // Start current with a movement writes the step files again, from the same poses, and
            // runs every one as a batch.
            Main.StartCurrentToolStripMenuItem.PerformClick();
            Assert.Equal(step1, File.ReadAllText(Path.Combine(output, "step0001.sin")));
            Assert.Equal("4", UtilityMod.frmSimulations.LabelCompletedFiles.Text);
            Assert.True(File.Exists(Path.Combine(output, "step0003", "specificInformation.txt")));
            UtilityMod.frmSimulations.Close();

            // A discrete rotation (relative to the first movement) and a translation.
            movement.DiscreteToolStripMenuItem.PerformClick();
            movement.TranslationToolStripMenuItem.PerformClick();
            Assert.IsType<DiscreteRotation>(UtilityMod.listOfMovements[1]);
            Assert.IsType<Translation>(UtilityMod.listOfMovements[2]);
            Assert.Equal(3, movement.LBoxMovements.Items.Count);
        }

        /// <summary>With two sources, the Applies-to rows are both sources, then the dummy object.</summary>
        [Fact]
        public void Movement_AppliesToRowsOfASecondSourceAndADummy_GetTheMovement()
        {
            string dir = NewDocument(100);
            Magnetron second = Gui.PlanarMagnetron("second", new List<Surface> { new Circle(0, 0, 0, 0, 0, 0, 0.03, 180, "target") }, Path.Combine(dir, "racetrack.txt"), 100);
            SimtraObject plate = new SimtraObject("plate", 0, 0, 0.3, 0, 0, 0, new List<Surface> { new simtradraw.Rectangle(0, 0, 0, 0, 0, 0, 0.1, 0.1, "front") });
            UtilityMod.listOfAllSimtraObjects.AddRange(new SimtraObject[] { second, plate });
            Main.UpdateMainWindow();
            FormMovement2 movement = UtilityMod.frmMovement;
            Main.MovementToolStripMenuItem.PerformClick();
            movement.ContinuousToolStripMenuItem.PerformClick();
            Movement rotation = UtilityMod.listOfMovements[0];
            foreach (int row in new[] { 1, 2 })
            {
                movement.CLBoxAppliesToObjects.SelectedIndex = row;
                Press(movement.CLBoxAppliesToObjects, Keys.Space);
                WaitFor(() => rotation.AppliesTo.Count == row, 5);
            }
            Assert.Equal(new SimtraObject[] { second, plate }, rotation.AppliesTo);
            Assert.Empty(UtilityMod.listOfMagnetrons[0].ListOfMovements);
        }

        [Fact]
        public void Overview_TypedValuesAndFlagsGoToTheChamberAndTheSource_SourceButtonsOpenTheDesigner()
        {
            NewDocument(100);
            FormOverview overview = UtilityMod.frmOverview;
            Main.OverviewToolStripMenuItem.PerformClick();
            Assert.Equal(new[] { "cuboid", "Ar", "Cu", "100" }, new[] { overview.ButtonChamberType.Text, overview.ButtonGas.Text, overview.ButtonTargetElement.Text, overview.TBoxNsim.Text });

            overview.TBoxTemp.Text = "350";
            overview.TBoxP.Text = "0.8";
            overview.TBoxNsim.Text = "5000";
            // A count past the integer range is refused with a message; the source keeps 5000.
            answered.Clear();
            overview.TBoxNsim.Text = "1e10";
            Assert.NotEmpty(answered);
            overview.CheckBoxSaveAllSurf.Checked = true;
            overview.CheckBoxSaveTrajectories.Checked = true;
            VacuumChamber chamber = UtilityMod.vacuumChamber;
            Assert.Equal(new object[] { 350.0, 0.8, 5000, true, true }, new object[] { chamber.temperature, chamber.pressure, UtilityMod.listOfMagnetrons[0].Nsim, chamber.saveAllSurf, chamber.saveTrajectories });

            overview.ButtonTargetShape.PerformClick();
            Assert.Equal("source", UtilityMod.frmObjectDesigner.magnetron.Name);
            Assert.False(Main.MenuStrip1.Enabled);
            answered.Clear();
            UtilityMod.frmObjectDesigner.Close();
            Assert.Contains("Exit Designer", answered);
            // The designer enables the strips again through the main window's MDI children, which
            // the main window only has once shown.
            Main.MenuStrip1.Enabled = Main.ToolStrip1.Enabled = true;
        }

        /// <summary>
        /// The chamber button of the overview put the edited chamber in the place of the
        /// selected object: with the source selected, the source was lost.
        /// </summary>
        [Fact]
        public void Overview_ChamberButtonEditsTheChamberInItsOwnPlace()
        {
            NewDocument(100);
            Main.OverviewToolStripMenuItem.PerformClick();
            Magnetron source = UtilityMod.listOfMagnetrons[0];
            UtilityMod.frmConfig.TreeView1.SelectedNode = UtilityMod.frmConfig.TreeView1.Nodes[1];
            Assert.Same(source, UtilityMod.selectedObject);

            answered.Clear();
            UtilityMod.frmOverview.ButtonChamberType.PerformClick();

            Assert.Equal(new[] { "SIMTRA : Chamber design" }, answered);
            Assert.Equal(2, UtilityMod.listOfAllSimtraObjects.Count);
            Assert.IsType<VacuumChamber>(UtilityMod.listOfAllSimtraObjects[0]);
            Assert.Same(source, UtilityMod.listOfAllSimtraObjects[1]);
        }

        [Fact]
        public void SetupView_KeysWheelAndContextMenuMoveTheCamera()
        {
            FormGLControl setup = UtilityMod.frmGLSetup;
            Main.SetupToolStripMenuItem.PerformClick();
            setup.ResetViewToolStripMenuItem.PerformClick();
            Camera cam = setup.cam;
            Func<double> distance = () => (cam.target - cam.position).Length;
            MethodInfo wheel = typeof(Control).GetMethod("OnMouseWheel", BindingFlags.NonPublic | BindingFlags.Instance);
            Control gl = setup.Controls.Cast<Control>().Single(c => c.GetType().Name == "GLControl");
            double start = distance();

            // Zoom: + and the wheel forward each close 5% of the distance, PgDn moves back.
            Press(gl, Keys.Add);
            wheel.Invoke(gl, new object[] { new MouseEventArgs(MouseButtons.None, 0, 10, 10, 120) });
            Assert.Equal(start * 0.95 * 0.95, distance(), 9);
            Press(gl, Keys.PageDown);
            Assert.Equal(start * 0.95 * 0.95 * 1.05, distance(), 9);

            // Pan: D moves camera and target together to the right.
            Vector3d target = cam.target;
            Press(gl, Keys.D);
            Assert.NotEqual(target, cam.target);
            Assert.Equal(start * 0.95 * 0.95 * 1.05, distance(), 9);

            setup.ZToolStripMenuItem.PerformClick();
            Assert.Equal(Vector3d.UnitZ, cam.Up);
            setup.YToolStripMenuItem.PerformClick();
            Assert.Equal(Vector3d.UnitY, cam.Up);
            setup.ResetViewToolStripMenuItem.PerformClick();
            Assert.Equal(new[] { new Vector3d(0.35, 0.75, 0.35), Vector3d.Zero, Vector3d.UnitX }, new[] { cam.position, cam.target, cam.Up });
        }

        [Fact]
        public void DataCollection_MeshSizeAppliesToEverySurfaceAndClearAllClears()
        {
            NewDocument(100);
            FormDataCollection form = UtilityMod.frmDataCollection;
            Main.DataCollectionToolStripMenuItem.PerformClick();
            List<Surface> surfaces = UtilityMod.listOfAllSimtraObjects.SelectMany(o => o.getSurfaces).ToList();

            form.TboxMeshSize.Text = "25";
            form.CheckBoxE.Checked = true;
            form.CheckBoxFlight.Checked = true;
            form.Button1.PerformClick();
            // 25 cm² gives 5 cm cells: 8 x 8 on a 40 cm wall, 1 x 1 on the 6 cm target.
            Assert.Equal(new[] { 8, 8 }, new[] { surfaces[0].N1, surfaces[0].N2 });
            Assert.Equal(new[] { 1, 1 }, new[] { surfaces.Last().N1, surfaces.Last().N2 });
            // Deposition is saved with the ticked quantities only.
            Assert.All(surfaces, s => Assert.Equal(new[] { true, false, true, true }, new[] { s.saveDep, s.SaveN, s.SaveEnergy, s.SaveTimeOfFlight }));

            // Clear all turns data collection off; the cell counts fall back to their least, 1.
            surfaces.ForEach(s => s.saveDep = true);
            form.ButtonClear.PerformClick();
            Assert.All(surfaces, s => Assert.Equal(new object[] { 1, 1, false }, new object[] { s.N1, s.N2, s.saveDep }));
        }

        [Fact]
        public void ViewMenu_ShowsTheWindowsAndTheLog()
        {
            var items = new Dictionary<ToolStripMenuItem, Form>
            {
                { Main.ObjectConfigurationToolStripMenuItem, UtilityMod.frmConfig },
                { Main.OverviewToolStripMenuItem, UtilityMod.frmOverview },
                { Main.SetupToolStripMenuItem, UtilityMod.frmGLSetup },
                { Main.MovementToolStripMenuItem, UtilityMod.frmMovement },
            };
            foreach (var item in items)
            {
                item.Value.Hide();
                item.Key.PerformClick();
                Assert.True(item.Value.Visible, item.Key.Text);
            }

            UtilityMod.log = new System.Text.StringBuilder("Line 3: Invalid movement parameter: spin");
            Main.LogToolStripMenuItem.PerformClick();
            Assert.Equal("Line 3: Invalid movement parameter: spin", Application.OpenForms.OfType<FormErrorlog>().Last().TextBox1.Text);
        }

        /// <summary>Without a browser, Help > Manual threw out of its handler, which ends the program under Mono.</summary>
        [Fact]
        public void Help_AboutShowsTheVersion_ManualWithoutABrowserKeepsTheProgram()
        {
            answered.Clear();
            Main.AboutToolStripMenuItem.PerformClick();
            Assert.Contains(answered, a => a.StartsWith("Version ") && a.Contains("Copyright"));

            Main.ManualsomeDayMaybeToolStripMenuItem.PerformClick();
        }
    }
}
