/*
 * These tests run the simulation engine end to end on a small input built from a fixed example,
 * which each test alters with change strings. Run writes the altered lines to a fresh temporary
 * folder and points the output folder there. It then calls the engine through FreshRun inside a
 * new application domain, which is unloaded afterwards. The tests read the files the run wrote,
 * such as deposition lists, wall grids and energy distributions, and check their counts and
 * headers. FromFile and Rows build start-data runs and read their tab-separated results, and one
 * test drives command-line parsing while clicking away the message box it shows.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Xunit;

namespace simtracalc.Tests
{
    public class SimulationTests
    {
        /// <summary>
        /// Run matches changes against these lines by their first word only, and it inserts unknown
        /// keys before the "sourceType" line, so the order of these lines matters. For example,
        /// "-0" and "-}" remove the shape line and the closing brace of the source object.
        /// </summary>
        static readonly string[] Example =
        {
            "outputfolder OUT",
            "shapeChamber cuboid",
            "0.4 0.4 0.4",
            "chamberWallsGrid 10 10 10",
            "saveDepositionWall 6",
            "temperature 300",
            "pressure 0.5",
            "gasElement Ar",
            "seed 4317",
            "transportedElement Cu",
            "surfBindEnergy 3.49",
            "potential screenedCoulomb",
            "screeningFunction ZBL",
            "withGasMotion yes",
            "goToDiffusion yes",
            "sourceType pointSource",
            "numberOfParticles 20",
            "energyDistribution thompson",
            "maxIonEnergy 400",
            "angularDistribution user",
            "c_i 0 1 0 0 0 0",
            "magnetronObject src {",
            "position 0 0 0.2",
            "orientation 0 0 0",
            "shape",
            "0",
            "}",
        };

        /// <summary>
        /// Writes the example input with changes to a new folder and runs it as simtra_cmd does.
        /// A change "key values" replaces the line of that key (the line after it too, for
        /// "shapeChamber key|dimensions"), "-key" drops it, and a new key goes before the source.
        /// </summary>
        internal static bool Run(out string output, out string log, params string[] changes)
        {
            // A GUID name gives every run its own folder, so two runs in one test, as in
            // Partial_saves, never overwrite each other's output.
            string dir = Path.Combine(Path.GetTempPath(), "simtra_" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(dir);
            string outputFolder = Path.Combine(dir, "out");
            output = outputFolder;
            var lines = Example.ToList();
            foreach (string change in changes)
            {
                // The part after "|" replaces the line that follows the key line. For example,
                // "shapeChamber planarmonitor|400 400 400 10 1" replaces both "shapeChamber
                // cuboid" and "0.4 0.4 0.4".
                string[] parts = change.Split('|');
                string key = parts[0].TrimStart('-').Split(' ')[0];
                // Only the first line whose first word equals the key is found, and at is -1 when
                // no line has that key.
                int at = lines.FindIndex(l => l.Split(' ')[0] == key);
                // RemoveAt(-1) throws, so a "-key" change needs its key to be present when it is
                // applied. Changes apply in sequence, so each removal sees the lines left by the
                // earlier ones.
                if (change.StartsWith("-")) { lines.RemoveAt(at); continue; }
                // A key that is new to the lines goes just before "sourceType", among the global
                // settings and ahead of the source block. Text with embedded "\n", such as the
                // "object collector" change, is written by WriteAllLines as several lines.
                if (at < 0) { lines.Insert(lines.FindIndex(l => l.StartsWith("sourceType")), parts[0]); continue; }
                lines[at] = parts[0];
                // For "shape|0\ncylinderpiece target\n...", the key "shape" already exists, so
                // lines[at] stays "shape" and the "0" after it becomes the multi-line cylinder
                // description.
                if (parts.Length > 1) lines[at + 1] = parts[1];
            }
            string input = Path.Combine(dir, "in.sin");
            // Every "OUT" in the text is replaced, so the "outputfolder" line ends up holding the
            // absolute output path.
            File.WriteAllLines(input, lines.Select(l => l.Replace("OUT", outputFolder)));
            // A new application domain starts the engine from its first state, as a new simtra_cmd process does.
            AppDomain domain = AppDomain.CreateDomain(dir, null, AppDomain.CurrentDomain.SetupInformation);
            try
            {
                // FreshRun derives from MarshalByRefObject, so this returns a proxy and its Run
                // executes inside the new domain. The out string is marshalled back to the caller.
                var run = (FreshRun)domain.CreateInstanceAndUnwrap(typeof(FreshRun).Assembly.FullName, typeof(FreshRun).FullName);
                return run.Run(AppDomain.CurrentDomain.BaseDirectory, input, out log);
            }
            finally
            {
                // Unloading in finally discards the domain's engine state even when the run
                // throws. The output files stay on disk for the assertions.
                AppDomain.Unload(domain);
            }
        }

        /// <summary>
        /// This object is created inside the new domain, so the static members of SIMTRAcalculation
        /// it uses belong to that domain only.
        /// </summary>
        public class FreshRun : MarshalByRefObject
        {
            public bool Run(string basepath, string input, out string log)
            {
                TrialDialog.Pass();
                bool ok = SIMTRAcalculation.runSimulation(basepath, input);
                // errorlog is read after runSimulation returns, and the failure tests search it
                // for their reason text.
                log = SIMTRAcalculation.errorlog;
                return ok;
            }
        }

        [Fact]
        public void Run_from_input_file_writes_its_output()
        {
            // The log is passed as the assertion message, so a failed run shows the engine's
            // messages.
            Assert.True(Run(out string output, out string log), log);
            Assert.True(File.Exists(Path.Combine(output, "input.sin")));
            Assert.True(File.Exists(Path.Combine(output, "specificInformation.txt")));
            // the zmax wall grid asked for: 10 x 10 cells after 20 particles
            string[] header = File.ReadLines(Path.Combine(output, "depositionChamber", "zmax", "N.txt")).First().Split(new[] { ' ', '\t' }, StringSplitOptions.RemoveEmptyEntries);
            Assert.Equal(new[] { "10", "10", "20" }, header.Take(3));
            // "saveDepositionWall 6" saves only wall 6, which is zmax in the mapping used further
            // down, so no zmin folder is written.
            Assert.False(Directory.Exists(Path.Combine(output, "depositionChamber", "zmin")));
        }

        /// <summary>
        /// Each change makes runSimulation return false, and the reason is matched as a substring
        /// of the log, spelled exactly as in the engine's messages. "colour blue" is an unknown
        /// key, inserted before "sourceType".
        /// </summary>
        [Theory]
        [InlineData("-temperature", "necessery input missing from input file: temperature")]
        [InlineData("colour blue", "Improperly formulated input on line")]
        [InlineData("gasElement Xx", "necessery input missing from input file: gasElement")]
        [InlineData("shapeChamber sphere", "During reading of the input file")]
        [InlineData("energyDistribution constant", "necessery input missing from input file: sputteredEnergy")]
        [InlineData("maxIonEnergy 5", "The ion energy is too low to sputter")]
        public void Bad_input_is_refused_with_its_reason(string change, string reason)
        {
            Assert.False(Run(out _, out string log, change));
            Assert.Contains(reason, log);
        }

        /// <summary>
        /// Each of these single changes must still give a successful run that writes
        /// "specificInformation.txt".
        /// </summary>
        [Theory]
        [InlineData("gasElement H")]
        [InlineData("shapeChamber SRcuboid")]
        [InlineData("-saveDepositionWall")]
        public void Accepted_input_runs(string change)
        {
            Assert.True(Run(out string output, out string log, change), log);
            Assert.True(File.Exists(Path.Combine(output, "specificInformation.txt")));
        }

        [Fact]
        public void Base_option_without_its_folder_is_told_and_keeps_the_other_options()
        {
            // simtra_cmd --input in.sin --base: a message box says so, where the missing value ended the program
            var presser = new System.Threading.Thread(() =>
            {
                while (System.Windows.Forms.Application.OpenForms.Count == 0) System.Threading.Thread.Sleep(100);
                // The message box is taken to be the first open form. BeginInvoke clicks each of
                // its buttons on the form's own thread.
                var box = System.Windows.Forms.Application.OpenForms[0];
                box.BeginInvoke((Action)(() => { foreach (var c in box.Controls) (c as System.Windows.Forms.Button)?.PerformClick(); }));
            }) { IsBackground = true };
            // The presser starts before parsing because the message box blocks ParseCmdLineArgs
            // until it is closed. Running it as a background thread keeps it from holding the
            // process open.
            presser.Start();
            var options = SIMTRAcalculation.ParseCmdLineArgs(new[] { "simtra_cmd.exe", "--input", "in.sin", "--base" });
            presser.Join();
            // Exactly one option must survive: "--input" with "in.sin". The "--base" option, given
            // without a value, does not appear in the result.
            Assert.Equal("in.sin", Assert.Single(options).Value);
        }

        [Fact]
        public void Constant_energy_run_starts_every_particle_at_that_energy()
        {
            // The example has no "sputteredEnergy" line, so that key is inserted before
            // "sourceType".
            Assert.True(Run(out string output, out string log, "energyDistribution constant", "sputteredEnergy 5"), log);
            // E, f(E) in 50 log bins: all particles fall in the bin that holds 5 eV
            var filled = File.ReadLines(Path.Combine(output, "initialEnergyDistribution.txt"))
                .Select(l => l.Split(new[] { ' ', '\t' }, StringSplitOptions.RemoveEmptyEntries))
                .Where(f => f.Length == 2 && double.Parse(f[1]) > 0).ToList();
            // Only lines with two fields and a positive f(E) count, and exactly one such bin may
            // exist.
            Assert.Single(filled);
        }

        [Fact]
        public void Srim_file_run_finds_its_file()
        {
            string srim = Path.Combine(Path.GetTempPath(), "srim_" + Guid.NewGuid().ToString("N") + ".txt");
            var rows = new List<string> { "Table of sputtered atoms (test data)", "-------" };
            var rnd = new Random(1);
            // Random(1) makes the same 200 rows on every run, and InvariantCulture keeps the
            // decimal point the same in any locale. The third field lies between 5 and 25.
            for (int ion = 1; ion <= 200; ion++)
                rows.Add(string.Format(System.Globalization.CultureInfo.InvariantCulture, "S{0,5}{1,3}{2,13:F3}{3,14:F3}{4,11:F3}{5,11:F3}{6,11:F4}{7,10:F4}{8,10:F4}",
                    ion, 29, 5 + 20 * rnd.NextDouble(), 0, 0, 0, 0.7 + 0.3 * rnd.NextDouble(), 0.1, 0.1));
            File.WriteAllLines(srim, rows);
            // "-c_i" drops the user angular coefficients, since the angular distribution now comes
            // from the SRIM file. Only a successful run is checked.
            Assert.True(Run(out _, out string log, "energyDistribution srim", "srimType sputtered", "srimFile " + srim, "angularDistribution srim", "-c_i"), log);
        }

        /// <summary>
        /// The changes that turn the example into a fromFile run of these start rows (x y z E nx ny nz),
        /// each repeated the given number of times, with further changes after them.
        /// </summary>
        static string[] FromFile(string[] rows, int repetition, params string[] more)
        {
            string start = Path.Combine(Path.GetTempPath(), "start_" + Guid.NewGuid().ToString("N") + ".txt");
            // The header row comes first, and the spaces in each row become tabs.
            File.WriteAllLines(start, new[] { "x\ty\tz\tE\tnx\tny\tnz" }.Concat(rows.Select(r => r.Replace(' ', '\t'))));
            // These changes remove every line of the pointSource setup, including the source
            // object's block. "-0" finds the shape's "0" line, because no other line starts with
            // the word "0".
            return new[] { "sourceType fromFile", "fileInitial " + start, "repetition " + repetition,
                "-numberOfParticles", "-energyDistribution", "-maxIonEnergy", "-angularDistribution", "-c_i", "-magnetronObject", "-position", "-orientation", "-shape", "-0", "-}" }.Concat(more).ToArray();
        }

        /// <summary>
        /// Rows skips the header and splits each line on tabs, dropping empty fields.
        /// </summary>
        static string[][] Rows(string file) =>
            File.ReadLines(file).Skip(1).Select(l => l.Split(new[] { '\t' }, StringSplitOptions.RemoveEmptyEntries)).ToArray();

        /// <summary>
        /// An errors.txt that is empty or holds only whitespace means no particle failed.
        /// </summary>
        static bool NoFailedParticle(string output) => File.ReadAllText(Path.Combine(output, "errors.txt")).Trim() == "";

        [Fact]
        public void Run_from_file_of_start_data_completes()
        {
            // Two rows repeated 3 times start 6 particles.
            Assert.True(Run(out string output, out string log, FromFile(new[] { "0 0 0.2 10 0 0 1", "0.01 0 0.2 5 0.6 0 0.8" }, 3)), log);
            Assert.True(File.Exists(Path.Combine(output, "depositionChamber", "zmax", "N.txt")));
        }

        [Fact]
        public void Start_directions_along_an_axis_reach_their_walls()
        {
            // without gas each particle flies straight to the wall it points at: 1 xmin, 2 xmax, 3 ymin, 4 ymax, 5 zmin, 6 zmax
            string[] rows = { "0 0 0.2 10 0 0 1", "0 0 0.2 10 0 0 -1", "0 0 0.2 10 1 0 0", "0 0 0.2 10 -1 0 0", "0 0 0.2 10 0 1 0", "0 0 0.2 10 0 -1 0" };
            // The check takes the particle number in e[0] modulo 6 as its row index. For example,
            // particle 7 gives 7 % 6 = 1, the -z row, which must end on wall 5.
            int[] walls = { 6, 5, 2, 1, 4, 3 };
            // At a pressure this low the particles meet no gas. "saveOnAllSurfaces" lists every
            // end point in deposition.txt, giving 6 rows × 5 = 30 entries.
            Assert.True(Run(out string output, out string log, FromFile(rows, 5, "pressure 0.000001", "saveOnAllSurfaces")), log);
            var ends = Rows(Path.Combine(output, "deposition.txt"));
            Assert.Equal(30, ends.Length);
            Assert.All(ends, e => Assert.Equal(new[] { "1", walls[int.Parse(e[0]) % 6].ToString() }, e.Skip(1).Take(2)));
            // in the gas the first collision turns them, at 10 eV (zone I) and at 0.3 eV (zone II)
            Assert.True(Run(out output, out log, FromFile(rows.Concat(rows.Select(r => r.Replace(" 10 ", " 0.3 "))).ToArray(), 5, "saveOnAllSurfaces")), log);
            // The 12 rows (the six at 10 eV plus the same six at 0.3 eV), each repeated 5 times,
            // give 60 end points.
            Assert.Equal(60, Rows(Path.Combine(output, "deposition.txt")).Length);
            Assert.True(NoFailedParticle(output));
        }

        [Fact]
        public void Partial_saves_end_with_the_files_of_one_save()
        {
            // The first row starts outside the chamber, so the batches between saves end different numbers of particles.
            string[] rows = { "0 0 0.5 10 0 0 1", "0 0 0.2 10 0.6 0 0.8", "0.01 0 0.2 20 0 0.6 -0.8", "0 0.02 0.1 5 -0.36 0.48 0.8" };
            string[] options = { "saveDepositionWall 1 2 3 4 5 6", "densityData 4 4 4", "saveOnAllSurfaces", "trajectories" };
            Assert.True(Run(out string whole, out string log, FromFile(rows, 50, options)), log);
            // FromFile already removed "numberOfParticles", so this line is inserted as a new key.
            // Its output must match the whole run file for file.
            Assert.True(Run(out string parts, out log, FromFile(rows, 50, options.Concat(new[] { "numberOfParticles 0 30" }).ToArray())), log);
            // The paths are made relative to the run folder, and "specificInformation.txt" is left
            // out of the comparison.
            var files = Directory.GetFiles(whole, "*.txt", SearchOption.AllDirectories).Select(f => f.Substring(whole.Length)).Where(f => !f.EndsWith("specificInformation.txt")).ToList();
            // Substring leaves a leading separator on each path, so it is trimmed before the
            // match.
            Assert.Contains(Path.Combine("densityData", "densitySputter.txt"), files.Select(f => f.TrimStart(Path.DirectorySeparatorChar)));
            foreach (string file in files)
                Assert.True(File.ReadAllText(whole + file) == File.ReadAllText(parts + file), file + " differs");
            // 150 of the 200 particles end in the chamber, each once in the list of end points and of trajectories
            var ends = Rows(Path.Combine(parts, "deposition.txt"));
            Assert.Equal(150, ends.Select(e => e[0]).Distinct().Count());
            Assert.Equal(150, ends.Length);
            // Trajectory lines with exactly two tab fields are taken as one start line per
            // particle, with the particle number first.
            var starts = File.ReadLines(Path.Combine(parts, "trajectories.txt")).Where(l => l.Split('\t').Length == 2).Select(l => l.Split('\t')[0]).ToList();
            Assert.Equal(150, starts.Distinct().Count());
            Assert.Equal(150, starts.Count);
        }

        [Fact]
        public void Rotatable_target_launch_cells_fall_in_the_bins_of_their_start_angles()
        {
            // start angles 1.7 to 2.7 rad around the cylinder (a = x, b = -z); 4 angle bins over -pi..pi, so all lie in bin 3
            string racetrack = Path.Combine(Path.GetTempPath(), "rotatable_" + Guid.NewGuid().ToString("N") + ".txt");
            File.WriteAllLines(racetrack, new[] { "2 1", "0 0.1", "0 1", "1.7 0", "2.2 0.5", "2.7 1" });
            // The "shape|" change replaces the source's "0" line with a cylinder piece. The
            // "object collector" block is inserted before "sourceType" as a new dummy object.
            Assert.True(Run(out string output, out string log, "sourceType cylindricalTarget", "numberOfParticles 100",
                "shape|0\ncylinderpiece target\n0 -0.05 0\n0 0.05 0\n0.03 -0.05 0\n180\n1 4 1",
                "surfaceSputters 1", "fileRaceTrack " + racetrack, "racetrackType rotatable",
                "object collector {\nposition 0 0 0.01\norientation 0 0 0\nshape\n0\nplanepiece floor\n0 0 0\n1 0 0\n0 1 0\n1 0 0.19 0.19 0 0\n1 2 2\n}"), log);
            // launch cell, hit cell, count
            var cells = File.ReadLines(Path.Combine(output, "depositionDummyObjects", "collector", "floor", "LaunchAndHitCells.txt")).Select(l => l.Split('\t')).ToList();
            Assert.NotEmpty(cells);
            // Every row of LaunchAndHitCells must name launch cell 3 in its first column.
            Assert.All(cells, c => Assert.Equal("3", c[0]));
        }

        [Fact]
        public void Planar_monitor_run_saves_its_wall_and_the_particles_on_it()
        {
            // The planarmonitor change replaces the chamber shape line and its dimension line, and
            // "saveDepositionWall 1" replaces the example's 6.
            Assert.True(Run(out string output, out string log, "shapeChamber planarmonitor|400 400 400 10 1", "chamberWallsGrid 10 10 10", "saveDepositionWall 1", "saveIndividualData", "numberOfParticles 100"), log);
            Assert.True(NoFailedParticle(output));
            string monitor = Path.Combine(output, "depositionChamber", "monitor");
            // The sum of every cell below the N.txt header gives the number of particles that
            // arrived on the monitor.
            double arrived = File.ReadLines(Path.Combine(monitor, "N.txt")).Skip(1).SelectMany(l => l.Split('\t')).Sum(double.Parse);
            Assert.True(arrived > 0);
            // ParticleData must hold one row for each arrival counted in the grid.
            Assert.Equal(arrived, Rows(Path.Combine(monitor, "ParticleData.txt")).Length);
        }
    }
}
