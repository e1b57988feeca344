/*
 * Drives the main window's File jobs (New, Open, Save, Save as, the recent files and Exit) by
 * clicking its own menu items and toolbar buttons in this process, while a background thread
 * answers the modal dialogs they raise. Two tests instead start the built program as a separate
 * mono process and steer it with xdotool. BuildModel lays down a known three-object model with one
 * rotation. SaveAs and Open wrap a click in dialog answerers, and OpenChanged edits a saved file's
 * lines before opening it. EngineReads hands a saved file to the calculation engine's reader.
 * Every test acts on the same FormMain2 and UtilityMod globals, which is why the class sits in the
 * "UtilityMod" xunit collection, so it never runs in parallel with other classes there.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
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
    /// The File menu and toolbar jobs of the main window, through its own menu items and
    /// buttons; their dialogs are answered from another thread as a user would. The start is
    /// tried with the built program under the display (DISPLAY needed).
    /// </summary>
    [Collection("UtilityMod")]
    public class FileJobsTests : IDisposable
    {
        /// <summary>
        /// Answerers match windows by their exact Text, so these strings must equal the titles the
        /// save and open dialogs show.
        /// </summary>
        private const string SaveTitle = "Enter a filename for the input file";
        private const string OpenTitle = "Select a previously configured input file";
        /// <summary>
        /// The default instance from My.MyProject.Forms, so every test works on the same window,
        /// and state left by one test is still there in the next unless a New clears it.
        /// </summary>
        private static FormMain2 Main => My.MyProject.Forms.FormMain2;
        /// <summary>
        /// xunit builds a new instance of the class for each test, so each test gets its own empty
        /// folder with a 32-digit hex name.
        /// </summary>
        private readonly string dir = Path.Combine(Path.GetTempPath(), "filejobs-" + Guid.NewGuid().ToString("N"));

        public FileJobsTests()
        {
            // The folder must exist before it is named as the desktop folder on the next line.
            Directory.CreateDirectory(dir);
            // Mono's file dialogs cannot finish without an existing desktop folder to start in.
            Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", dir);
            // As the main window's Shown does: the object tree shown, the code folder as base.
            UtilityMod.frmConfig.Show();
            UtilityMod.basepath = AppDomain.CurrentDomain.BaseDirectory;
        }

        public void Dispose()
        {
            // Setting the variable to null removes it again, so it does not outlive this test.
            Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", null);
            // Deletes the folder recursively, together with the saved models, the racetrack file
            // and any output folders written into it.
            Directory.Delete(dir, true);
        }

        /// <summary>
        /// Only a stop flag. Stop is volatile because the polling thread and the dialog's thread
        /// both read it while the test thread writes it.
        /// </summary>
        private sealed class Answerer : IDisposable
        {
            public volatile bool Stop;
            public void Dispose() { Stop = true; }
        }

        /// <summary>
        /// Until disposed, presses the button of every dialog titled title that opens, after
        /// typing file into its file-name box.
        /// </summary>
        private static IDisposable Answer(string title, string button, string file = null)
        {
            // The dialog's click that opens the window blocks the test thread, so the answering
            // has to happen on another thread. The caller disposes the result only after that
            // click has returned.
            Answerer answerer = new Answerer();
            Thread thread = new Thread(() =>
            {
                // Polls every 100 ms, so a dialog waits up to about a tenth of a second before it
                // is answered.
                while (!answerer.Stop)
                {
                    Thread.Sleep(100);
                    try
                    {
                        // Enumerating Application.OpenForms throws InvalidOperationException when
                        // a form closes mid-loop, and the catch below lets the next poll try
                        // again.
                        foreach (Form f in Application.OpenForms)
                            if (f.Text == title && f.Visible)
                                f.Invoke((Action)(() =>
                                {
                                    // Checked on the dialog's thread: an answerer disposed there
                                    // leaves the next dialog of that title alone.
                                    if (answerer.Stop || !f.Visible)
                                        return;
                                    // Gui.All walks nested controls depth first, so the name box
                                    // and the buttons are found even inside panels.
                                    List<Control> controls = Gui.All(f).ToList();
                                    if (file != null)
                                        controls.OfType<ComboBox>().First(c => c.DropDownStyle == ComboBoxStyle.DropDown).Text = file;
                                    controls.OfType<Button>().First(b => b.Text == button).PerformClick();
                                }));
                    }
                    catch (InvalidOperationException) { } // the collection changed while a dialog closed
                }
            });
            // As a background thread, it cannot keep the test process alive if it is still
            // polling.
            thread.IsBackground = true;
            thread.Start();
            return answerer;
        }

        /// <summary>
        /// File > New, then a chamber (seed 1234, deposition on the walls), a planar magnetron, a
        /// dummy plate and a rotation of the plate, added as the forms add them.
        /// </summary>
        private void BuildModel()
        {
            // New asks "Load new file" first, and Yes clears whatever earlier tests left, so every
            // model starts from an empty setup.
            using (Answer("Load new file", "Yes"))
                Main.NewToolStripMenuItem.PerformClick();

            VacuumChamber chamber = Gui.Chamber();
            // Set before the chamber is added, so the saved file carries seed 1234. SaveAsThenOpen
            // and OpenThenSave check this value.
            chamber.seed = 1234;
            Main.AddSimtraObject(chamber);

            string racetrack = Path.Combine(dir, "racetrack.txt");
            // A one-line racetrack file in the test folder. Its path is what the magnetron stores.
            File.WriteAllText(racetrack, "0 1\n");
            Vector3d centre = new Vector3d(0, 0, 0);
            Magnetron magnetron = Gui.PlanarMagnetron("magnetron", new List<Surface>
            {
                new Circle(centre, new Vector3d(0.025, 0, 0), new Vector3d(0, 0.025, 0), 0.025, 180, "target"),
                new Cylinder(centre, new Vector3d(0, 0, -0.01), new Vector3d(0.025, 0, 0), 180, "mantle"),
            }, racetrack, 100);
            Main.AddSimtraObject(magnetron);

            // The dummy plate sits at Z 0.3 with a single rectangle named front. The tests check
            // this Z after a reopen.
            SimtraObject plate = new SimtraObject("plate", 0, 0, 0.3, 0, 0, 0, new List<Surface> { new simtradraw.Rectangle(0, 0, 0, 0, 0, 0, 0.1, 0.1, "front") });
            Main.AddSimtraObject(plate);
            // The rotation is linked both ways: the plate is in AppliesTo, and the movement is on
            // the plate. It is also added to the global movement list, and the movement form is
            // refreshed, as the forms do.
            Rotation spin = new Rotation("spin", 1);
            spin.AppliesTo.Add(plate);
            plate.AddMovement(spin);
            spin.IsMain = true;
            spin.axis = Vector3d.UnitZ;
            // The anchor sits at the plate's height, and SaveAsThenOpen expects it back as (0, 0,
            // 0.3).
            spin.anchor = new Vector3d(0, 0, 0.3);
            spin.Speed = 10;
            spin.Limit = 360;
            spin.FileStepSize = 90;
            UtilityMod.listOfMovements.Add(spin);
            UtilityMod.frmMovement.UpdateForm();
        }

        private string SaveAs(ToolStripItem item, string name)
        {
            // Returns this path even if no file was written, so callers that need the file assert
            // on it themselves.
            string file = Path.Combine(dir, name);
            using (Answer(SaveTitle, "Save", file))
                item.PerformClick();
            return file;
        }

        private static void Open(ToolStripItem item, string file)
        {
            // The "Uh oh..." answerer presses OK on an error box, so a file that fails to read
            // cannot leave a modal window open and hang the click. The test's own asserts then
            // show the failure.
            using (Answer(OpenTitle, "Open", file))
            using (Answer("Uh oh...", "OK"))
                item.PerformClick();
        }

        /// <summary>Writes the saved model's lines with a change, and opens them with File > Open.</summary>
        private string OpenChanged(Func<IEnumerable<string>, IEnumerable<string>> change)
        {
            BuildModel();
            // The model is first saved as model.sin and the changed lines go to a separate
            // changed.sin. Opening that file makes it the current file, so later Saves write to
            // it.
            string file = Path.Combine(dir, "changed.sin");
            File.WriteAllLines(file, change(File.ReadAllLines(SaveAs(Main.ToolStripButtonSaveFileAs, "model.sin"))));
            Open(Main.OpenToolStripMenuItem, file);
            return file;
        }

        private static bool EngineReads(string file)
        {
            Type calc = typeof(simtracalc.SIMTRAcalculation);
            // The engine's methods are private and static, so reflection calls them.
            // initializeVariables runs first to reset the engine's state before readInput parses
            // the file and reports success as a bool.
            calc.GetMethod("initializeVariables", BindingFlags.NonPublic | BindingFlags.Static).Invoke(null, null);
            return (bool)calc.GetMethod("readInput", BindingFlags.NonPublic | BindingFlags.Static).Invoke(null, new object[] { file });
        }

        /// <summary>Starts the built program in the test folder.</summary>
        private Process Start(string arguments)
        {
            // The exe path is quoted, so a code folder with spaces still starts. The working
            // folder is the test folder.
            ProcessStartInfo info = new ProcessStartInfo("mono", "\"" + Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "simtra_gui.exe") + "\" " + arguments);
            info.UseShellExecute = false;
            info.WorkingDirectory = dir;
            return Process.Start(info);
        }

        /// <summary>Runs xdotool (a minute at most) and gives its output: the windows it found. A search
        /// that meets a window as it closes ends with an X error (exit code 1) and is run again.</summary>
        private static string Xdotool(string arguments)
        {
            Stopwatch clock = Stopwatch.StartNew();
            while (true)
            {
                // timeout is given what is left of one minute. For example, after 20.4 s it gets
                // 60 − 20 = 40 s. A run stopped by timeout does not exit with 1, so its output is
                // returned as it is.
                ProcessStartInfo info = new ProcessStartInfo("timeout", (60 - (int)clock.Elapsed.TotalSeconds) + " xdotool " + arguments);
                info.UseShellExecute = false;
                info.RedirectStandardOutput = true;
                using (Process xdotool = Process.Start(info))
                {
                    string found = xdotool.StandardOutput.ReadToEnd();
                    xdotool.WaitForExit();
                    // Exit code 1 is retried until 59 s have passed. Any other code, such as 0
                    // when windows were found, returns at once.
                    if (xdotool.ExitCode != 1 || clock.Elapsed.TotalSeconds >= 59) return found;
                }
            }
        }

        /// <summary>File > Exit (Ctrl+E) asks first; Yes ends the program.</summary>
        private static void ExitAndWait(Process gui, string title)
        {
            // --sync waits for a window whose whole name matches (the ^ and $ anchors). %1 sends
            // ctrl+e to the first window found.
            Xdotool("search --sync --name \"^" + title + "$\" key --window %1 ctrl+e");
            // Return accepts the default button of the exit confirmation.
            Xdotool("search --sync --name \"^Exit SIMTRA$\" key --window %1 Return");
            // Allows 30 s for the program to end, and requires exit code 0.
            Assert.True(gui.WaitForExit(30000));
            Assert.Equal(0, gui.ExitCode);
        }

        [Fact]
        public void Start_ShowsTheMainWindowWithItsChildWindows_AndExitEndsIt()
        {
            using (Process gui = Start(""))
            {
                try
                {
                    // Each child window must show up under its exact title, or the search only
                    // ends at the minute's timeout with empty output.
                    foreach (string window in new[] { "Object configuration", "Overview", "Setup Visualisation" })
                        Assert.NotEmpty(Xdotool("search --sync --name \"^" + window + "$\""));
                    ExitAndWait(gui, "SIMTRA: Simulation of Metal Transport");
                }
                finally
                {
                    // Killed in finally, so a failed assert does not leave the program running
                    // into later tests.
                    if (!gui.HasExited) gui.Kill();
                }
            }
        }

        [Fact]
        public void StartWithInput_OpensTheFile_AndListsItInTheCodeFolder()
        {
            BuildModel();
            // A copy, so that only the started program lists it.
            string file = Path.Combine(dir, "input.sin");
            File.Copy(SaveAs(Main.ToolStripButtonSaveFileAs, "model.sin"), file);
            using (Process gui = Start("--input " + file))
            {
                try
                {
                    // The started program first shows a box titled simtra_gui, and Return
                    // dismisses it.
                    Xdotool("search --sync --name \"^simtra_gui$\" key --window %1 Return"); // "Opening file: ..."
                    // Once the file is loaded, the main window's title becomes "SIMTRA: " followed
                    // by the full path.
                    Assert.NotEmpty(Xdotool("search --sync --name \"^SIMTRA: " + file + "$\""));
                    ExitAndWait(gui, "SIMTRA: " + file);
                }
                finally
                {
                    if (!gui.HasExited) gui.Kill();
                }
            }
            // Read after the program has exited, so the started program's recent-file list in the
            // code folder must name the copy.
            Assert.Contains(file, File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "_recentfiles.xml")));
        }

        [Fact]
        public void New_ClearsEverythingOnlyAfterYes_FromMenuAndToolbar()
        {
            // The same steps run for the menu item and for the toolbar button. BuildModel's own
            // New starts the second pass clean.
            foreach (ToolStripItem item in new ToolStripItem[] { Main.NewToolStripMenuItem, Main.ToolStripButtonNewFile })
            {
                BuildModel();
                // Saving first gives the window a current file, an output folder and a title, so
                // that clearing them later can be seen.
                SaveAs(Main.ToolStripButtonSaveFileAs, item.Name + ".sin");
                using (Answer("Load new file", "No"))
                    item.PerformClick();
                // No keeps all three objects: the chamber, the magnetron and the plate.
                Assert.Equal(3, UtilityMod.listOfAllSimtraObjects.Count);

                // With an object selected in the tree, as after a click on it.
                UtilityMod.frmConfig.TreeView1.SelectedNode = UtilityMod.frmConfig.TreeView1.Nodes[1];
                // Yes must clear every list, the selected tree node, the file name, the output
                // folder and the title.
                using (Answer("Load new file", "Yes"))
                    item.PerformClick();
                Assert.Empty(UtilityMod.listOfAllSimtraObjects);
                Assert.Empty(UtilityMod.listOfMovements);
                Assert.Null(UtilityMod.vacuumChamber);
                Assert.Empty(UtilityMod.listOfMagnetrons);
                Assert.Empty(UtilityMod.frmConfig.TreeView1.Nodes);
                Assert.Equal(string.Empty, UtilityMod.currentSimtraFilename);
                Assert.Equal(string.Empty, Main.TboxOutputFolder.Text);
                Assert.Equal("SIMTRA: Simulation of Metal Transport", Main.Text);
            }
        }

        [Fact]
        public void SaveAsThenOpen_GivesTheSameModel_WhichTheEngineReads()
        {
            BuildModel();
            string first = SaveAs(Main.ToolStripButtonSaveFileAs, "first.sin");
            Assert.Equal("SIMTRA: " + first, Main.Text);
            string[] written = File.ReadAllLines(first);
            // Each line is a key padded to 30 characters followed by its value. The output folder
            // is the saved path without its extension.
            Assert.Equal("outputfolder".PadRight(30) + Path.Combine(dir, "first"), written[0]);
            Assert.Contains("seed".PadRight(30) + "1234", written);
            Assert.Contains("saveDepositionWall".PadRight(30) + "1 2 3 4 5 6", written);
            // On failure, the engine's run log is shown as the assert message.
            Assert.True(EngineReads(first), simtracalc.SIMTRAcalculation.runlog.ToString());

            Open(Main.OpenToolStripMenuItem, first);
            Assert.Equal("SIMTRA: " + first, Main.Text);
            Assert.Equal(1234, UtilityMod.vacuumChamber.seed);
            Assert.Equal("Ar", UtilityMod.vacuumChamber.gasElement.symbol);
            // The surfaces come back in their saved order, target before mantle.
            Assert.Equal(new[] { "target", "mantle" }, UtilityMod.listOfMagnetrons.Single().getSurfaces.Select(s => s.Name));
            SimtraObject plate = UtilityMod.listOfDummyObjects.Single();
            Assert.Equal(0.3, plate.Z);
            Movement spin = UtilityMod.listOfMovements.Single();
            // The reopened rotation applies to the reopened plate.
            Assert.Equal(new[] { plate }, spin.AppliesTo);
            Assert.Equal(new Vector3d(0, 0, 0.3), spin.anchor);

            // Saved again under a new name, the file says the same past its output folder.
            string second = SaveAs(Main.SaveAsToolStripMenuItem, "second.sin");
            Assert.Equal("SIMTRA: " + second, Main.Text);
            // Only the first line (the output folder) may differ between the two files.
            Assert.Equal(written.Skip(1), File.ReadAllLines(second).Skip(1));

            // Save and the toolbar's Open: a change is written to the current file and read back.
            UtilityMod.frmOverview.TBoxP.Text = "0.7";
            Main.SaveToolStripMenuItem.PerformClick();
            // The toolbar's Open reads back the file that Save just wrote without a dialog.
            Open(Main.ToolStripButtonOpenFile, second);
            Assert.Equal(0.7, UtilityMod.vacuumChamber.pressure);
            Assert.Equal("SIMTRA: " + second, Main.Text);
        }

        [Fact]
        public void RecentFiles_ListTheSavedFile_AndReopenIt()
        {
            BuildModel();
            string file = SaveAs(Main.ToolStripButtonSaveFileAs, "recent.sin");
            using (Answer("Load new file", "Yes"))
                Main.NewToolStripMenuItem.PerformClick();

            // The first recent item is read while the File menu is open, as a user sees it, and
            // the menu is closed again before the click.
            Main.FileToolStripMenuItem.ShowDropDown();
            ToolStripItem recent = Main.RecentToolStripMenuItem.DropDownItems[0];
            Main.FileToolStripMenuItem.HideDropDown();
            // Tag holds the full path, and the file just saved is the first entry.
            Assert.Equal(file, recent.Tag);
            recent.PerformClick();
            Assert.Equal("SIMTRA: " + file, Main.Text);
            Assert.Equal(3, UtilityMod.listOfAllSimtraObjects.Count);

            // The toolbar's Save writes a change to the reopened file.
            UtilityMod.frmOverview.TBoxTemp.Text = "350";
            // The reopened file is now the current one, so the toolbar's Save writes to it without
            // a dialog.
            Main.ToolStripButtonSaveFile.PerformClick();
            Assert.Contains("temperature".PadRight(30) + "350", File.ReadAllLines(file));
        }

        [Fact]
        public void OpenThenSave_KeepsTheChamberSeed()
        {
            // The identity change makes the test open an unchanged copy, which becomes the current
            // file for the Save below.
            string file = OpenChanged(lines => lines);
            Assert.Equal(1234, UtilityMod.vacuumChamber.seed);
            Main.SaveToolStripMenuItem.PerformClick();
            Assert.Contains("seed".PadRight(30) + "1234", File.ReadAllLines(file));
        }

        [Fact]
        public void Open_KeepsAnOutputFolderWithSpaces()
        {
            BuildModel();
            string spaced = Path.Combine(dir, "my runs");
            Directory.CreateDirectory(spaced);
            // Set before saving, so the file records a folder whose name holds a space, and the
            // reopen must read it back whole.
            Main.TboxOutputFolder.Text = spaced;
            Open(Main.OpenToolStripMenuItem, SaveAs(Main.ToolStripButtonSaveFileAs, "spaced.sin"));
            Assert.Equal(spaced, Main.TboxOutputFolder.Text);
        }

        [Fact]
        public void Open_SkipsLinesOfOnlySpacesAndTabs()
        {
            // A line of spaces and a tab follows every line.
            OpenChanged(lines => lines.SelectMany(line => new[] { line, " \t " }));
            // The first object is the chamber, so it is skipped and only the named objects are
            // compared.
            Assert.Equal(new[] { "magnetron", "plate" }, UtilityMod.listOfAllSimtraObjects.Skip(1).Select(o => o.Name));
            Assert.Equal("spin", Assert.Single(UtilityMod.listOfMovements).Name);
        }

        [Fact]
        public void Open_FindsHydrogenBySymbol()
        {
            // Only the gas line's value changes from Ar to H.
            OpenChanged(lines => lines.Select(line => line.Replace("gasElement".PadRight(30) + "Ar", "gasElement".PadRight(30) + "H")));
            Assert.Equal("H", UtilityMod.vacuumChamber.gasElement.symbol);
        }

        [Fact]
        public void Open_CylindricalTargetWithoutRacetrackType_IsRotatableInTheDesigner()
        {
            // Removes every racetrackType line and turns the planar source into a cylindrical one.
            // Reading the file must then give the racetrack type rotatable.
            OpenChanged(lines => lines.Where(line => !line.StartsWith("racetrackType")).Select(line => line.Replace("planarTarget", "cylindricalTarget")));
            Assert.Equal("rotatable", UtilityMod.listOfMagnetrons.Single().racetrackType);

            // Object > Edit selected, with the magnetron selected as the overview selects it.
            UtilityMod.frmConfig.LBoxObjects.SelectedIndex = UtilityMod.magnetronIndex;
            Main.EditToolStripMenuItem.PerformClick();
            FormObjectDesigner designer = UtilityMod.frmObjectDesigner;
            try
            {
                Assert.Equal("rotatable", designer.MdiChildren.OfType<FormMagnetronData>().Single().CBoxRacetrackType.SelectedItem);
            }
            finally
            {
                // Closed in finally, with Exit Designer answered Yes, so no designer stays open
                // for later tests.
                using (Answer("Exit Designer", "Yes"))
                    designer.Close();
            }
        }
    }
}
