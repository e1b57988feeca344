using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Xunit;

namespace simtracalc.Tests
{
    public class SimulationTests
    {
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
            string dir = Path.Combine(Path.GetTempPath(), "simtra_" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(dir);
            string outputFolder = Path.Combine(dir, "out");
            output = outputFolder;
            var lines = Example.ToList();
            foreach (string change in changes)
            {
                string[] parts = change.Split('|');
                string key = parts[0].TrimStart('-').Split(' ')[0];
                int at = lines.FindIndex(l => l.Split(' ')[0] == key);
                if (change.StartsWith("-")) { lines.RemoveAt(at); continue; }
                if (at < 0) { lines.Insert(lines.FindIndex(l => l.StartsWith("sourceType")), parts[0]); continue; }
                lines[at] = parts[0];
                if (parts.Length > 1) lines[at + 1] = parts[1];
            }
            string input = Path.Combine(dir, "in.sin");
            File.WriteAllLines(input, lines.Select(l => l.Replace("OUT", outputFolder)));
            // A new application domain starts the engine from its first state, as a new simtra_cmd process does.
            AppDomain domain = AppDomain.CreateDomain(dir, null, AppDomain.CurrentDomain.SetupInformation);
            try
            {
                var run = (FreshRun)domain.CreateInstanceAndUnwrap(typeof(FreshRun).Assembly.FullName, typeof(FreshRun).FullName);
                return run.Run(AppDomain.CurrentDomain.BaseDirectory, input, out log);
            }
            finally
            {
                AppDomain.Unload(domain);
            }
        }

        public class FreshRun : MarshalByRefObject
        {
            public bool Run(string basepath, string input, out string log)
            {
                TrialDialog.Pass();
                bool ok = SIMTRAcalculation.runSimulation(basepath, input);
                log = SIMTRAcalculation.errorlog;
                return ok;
            }
        }

        [Fact]
        public void Run_from_input_file_writes_its_output()
        {
            Assert.True(Run(out string output, out string log), log);
            Assert.True(File.Exists(Path.Combine(output, "input.sin")));
            Assert.True(File.Exists(Path.Combine(output, "specificInformation.txt")));
            // the zmax wall grid asked for: 10 x 10 cells after 20 particles
            string[] header = File.ReadLines(Path.Combine(output, "depositionChamber", "zmax", "N.txt")).First().Split(new[] { ' ', '\t' }, StringSplitOptions.RemoveEmptyEntries);
            Assert.Equal(new[] { "10", "10", "20" }, header.Take(3));
            Assert.False(Directory.Exists(Path.Combine(output, "depositionChamber", "zmin")));
        }

        [Theory]
        [InlineData("-temperature", "necessery input missing from input file: temperature")]
        [InlineData("colour blue", "Improperly formulated input on line")]
        [InlineData("gasElement Xx", "necessery input missing from input file: gasElement")]
        [InlineData("shapeChamber sphere", "During reading of the input file")]
        [InlineData("energyDistribution constant", "necessery input missing from input file: sputteredEnergy")]
        public void Bad_input_is_refused_with_its_reason(string change, string reason)
        {
            Assert.False(Run(out _, out string log, change));
            Assert.Contains(reason, log);
        }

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
        public void Constant_energy_run_starts_every_particle_at_that_energy()
        {
            Assert.True(Run(out string output, out string log, "energyDistribution constant", "sputteredEnergy 5"), log);
            // E, f(E) in 50 log bins: all particles fall in the bin that holds 5 eV
            var filled = File.ReadLines(Path.Combine(output, "initialEnergyDistribution.txt"))
                .Select(l => l.Split(new[] { ' ', '\t' }, StringSplitOptions.RemoveEmptyEntries))
                .Where(f => f.Length == 2 && double.Parse(f[1]) > 0).ToList();
            Assert.Single(filled);
        }

        [Fact]
        public void Srim_file_run_finds_its_file()
        {
            string srim = Path.Combine(Path.GetTempPath(), "srim_" + Guid.NewGuid().ToString("N") + ".txt");
            var rows = new List<string> { "Table of sputtered atoms (test data)", "-------" };
            var rnd = new Random(1);
            for (int ion = 1; ion <= 200; ion++)
                rows.Add(string.Format(System.Globalization.CultureInfo.InvariantCulture, "S{0,5}{1,3}{2,13:F3}{3,14:F3}{4,11:F3}{5,11:F3}{6,11:F4}{7,10:F4}{8,10:F4}",
                    ion, 29, 5 + 20 * rnd.NextDouble(), 0, 0, 0, 0.7 + 0.3 * rnd.NextDouble(), 0.1, 0.1));
            File.WriteAllLines(srim, rows);
            Assert.True(Run(out _, out string log, "energyDistribution srim", "srimType sputtered", "srimFile " + srim, "angularDistribution srim", "-c_i"), log);
        }

        [Fact]
        public void Run_from_file_of_start_data_completes()
        {
            string start = Path.Combine(Path.GetTempPath(), "start_" + Guid.NewGuid().ToString("N") + ".txt");
            File.WriteAllLines(start, new[] { "x\ty\tz\tE\tnx\tny\tnz", "0\t0\t0.2\t10\t0\t0\t1", "0.01\t0\t0.2\t5\t0.6\t0\t0.8" });
            Assert.True(Run(out string output, out string log, "sourceType fromFile", "fileInitial " + start, "repetition 3",
                "-numberOfParticles", "-energyDistribution", "-maxIonEnergy", "-angularDistribution", "-c_i", "-magnetronObject", "-position", "-orientation", "-shape", "-0", "-}"), log);
            Assert.True(File.Exists(Path.Combine(output, "depositionChamber", "zmax", "N.txt")));
        }

        [Fact]
        public void Planar_monitor_run_saves_its_wall()
        {
            Assert.True(Run(out string output, out string log, "shapeChamber planarmonitor|400 400 400 10 1", "chamberWallsGrid 10 10 10", "saveDepositionWall 1"), log);
            Assert.True(File.Exists(Path.Combine(output, "specificInformation.txt")));
        }
    }
}
