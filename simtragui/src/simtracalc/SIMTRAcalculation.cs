/*
 * Runs one complete particle-transport simulation from a text input file. runSimulation checks the
 * trial period, reads and validates the input through readInput, prepares the output folder and
 * calls the configuration, start-condition and transport initializers. It then loops over detector
 * groups and, inside each group, over every particle, and ends by writing the collected data and
 * two summary files. readInput turns each keyword line split by readfields into values on shared
 * static modules, and readobject parses nested object blocks; the names of fields seen are
 * collected so conditionally required fields can be checked once the whole file is read. All state
 * here and in the modules it fills is static, so initializeVariables resets it before each read
 * and two runs in one process would share the same fields.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics;
using System.Linq;
using System.IO;
using System.Text;



namespace simtracalc
{
    /// <summary>
    /// StandardModule gives the class VB module semantics: it cannot be instantiated and every
    /// member is static.
    /// </summary>
    [StandardModule]
    public sealed class SIMTRAcalculation
    {
        #region "Declaraties"
        /// <summary>
        /// Program base folder; it must contain a scatteringAngleTables subfolder, which is checked
        /// before the input file is even read.
        /// </summary>
        internal static string basispad;
        /// <summary>
        /// Output folder of the run, emptied by initializeVariables and set only by an outputfolder
        /// input line; specificInformation.txt and errors.txt are written into it after all groups
        /// finish.
        /// </summary>
        internal static string outputpad;
        /// <summary>
        /// Path of the input file of the current run; it is also copied into a newly created output
        /// folder as input.sin.
        /// </summary>
        internal static string inputbestand;


        /// <summary>
        /// True when a BackgroundWorker was passed in; it routes WriteToLog to runlog instead of
        /// the console and enables progress reports and cancellation checks.
        /// </summary>
        private static bool runsAsync;
        /// <summary>
        /// Count of physical lines read by readfields, blank and comment lines included, so error
        /// messages point at the real line of the input file; reset to 0 at the start of readInput.
        /// </summary>
        private static int lineNr;
        /// <summary>
        /// Abort flag cleared before the three initializers run and tested only after all of them;
        /// a true value at that point ends the run with false.
        /// </summary>
        internal static bool terminate;

        /// <summary>
        /// Elapsed time of the transport loop over all groups only, excluding input reading and
        /// initialization; written to specificInformation.txt and the log.
        /// </summary>
        public static TimeSpan ts;

        private static double[,] startingPositions;

        /// <summary>
        /// Extra objects read from object blocks, kept in file order; cleared by
        /// initializeVariables and copied to moduleConfiguratie.extraVoorwerpenPar once the whole
        /// file has been read.
        /// </summary>
        private static List<voorwerpParameters> EVoorlijst = new List<voorwerpParameters>();

        /// <summary>
        /// Text log of one run, replaced at each runSimulation call; readInput and the base-folder
        /// check append here directly even in console mode, and errorlog exposes the contents.
        /// </summary>
        public static StringBuilder runlog = new StringBuilder();
        #endregion

        #region New
        /// <summary>
        /// Returns false when the trial has expired, the base folder, input or output folder is
        /// unusable, or initialization fails; returns true on completion and also on cancellation,
        /// in which case e.Cancel is set and neither the unfinished group's data nor the summary
        /// files are written. e must be non-null whenever worker is given, because cancellation
        /// writes to it.
        /// </summary>
        public static bool runSimulation(string basepath, string inputfile, BackgroundWorker worker = null, System.ComponentModel.DoWorkEventArgs e = null)
        {
            #region "Trial code"
            // DateTime.MinValue means no first-use date has been stored yet; on that first run the
            // current time is stored and saved in the user settings, so the trial counts from it.
            DateTime trialFirstUse = simtracalc.My.MySettingsProperty.Settings.FirstUseDate;
            // save first use date
            if (DateTime.Compare(trialFirstUse, DateTime.MinValue) == 0)
            {
                trialFirstUse = DateAndTime.Now;
                simtracalc.My.MySettingsProperty.Settings.FirstUseDate = DateAndTime.Now;
                simtracalc.My.MySettingsProperty.Settings.Save();
            }
            // check if trial is expired
            if (DateAndTime.DateDiff(DateInterval.Day, trialFirstUse, DateAndTime.Now, Microsoft.VisualBasic.FirstDayOfWeek.Sunday, Microsoft.VisualBasic.FirstWeekOfYear.Jan1) > 14L && Interaction.MsgBox("Sorry, your 14 days trial period is expired." + "\r\n" + "Did you liked it?" + "\r\n" + "Go to www.simtra.example and download your free unlimited version!" + "\r\n" + "Only a small registration is asked," + "\r\n" + "just to know who is happily using SiMTra.", MsgBoxStyle.Information, "Trial version") == MsgBoxResult.Ok)
            {
                // Reached when more than 14 days have passed since the stored first use and the
                // notice, which offers only an OK button, returns OK; the run stops before any
                // input is read.
                return false;
            }

            simtracalc.My.MySettingsProperty.Settings.Save();
            // inform that there are x days left
            long x = 14L - DateAndTime.DateDiff(DateInterval.Day, trialFirstUse, DateAndTime.Now, Microsoft.VisualBasic.FirstDayOfWeek.Sunday, Microsoft.VisualBasic.FirstWeekOfYear.Jan1);
            // x is 14 minus the days already used, e.g. first use 4 days ago gives 10; this notice
            // appears on every run that gets past the expiry check.
            Interaction.MsgBox("There are " + Conversions.ToString(x) + " days left of the 14 days trial period." + "\r\n" + "Do not hesitate to go to www.simtra.example, " + "\r\n" + "and download your free unlimited version!" + "\r\n" + "Only a small registration is asked," + "\r\n" + "just to know who is happily using SiMTra.", MsgBoxStyle.OkOnly, "Trial version");
            #endregion

            // Set before logging starts so every later step can build paths from them.
            basispad = basepath;
            inputbestand = inputfile;
            // Decided before the first WriteToLog call, which routes its text by runsAsync.
            if (worker != null)
            {
                runsAsync = true;
            }
            else
            {
                runsAsync = false;
            }
            // A fresh builder per run, so errorlog never shows messages from an earlier run in the
            // same process.
            runlog = new StringBuilder();

            // The version is reported as major.minor.build from the assembly information.
            WriteToLog("This is SIMTRA v" + Conversions.ToString(simtracalc.My.MyProject.Application.Info.Version.Major) + "." + Conversions.ToString(simtracalc.My.MyProject.Application.Info.Version.Minor) + "." + Conversions.ToString(simtracalc.My.MyProject.Application.Info.Version.Build));
            WriteToLog("Starting new simulation run.");

            // These two messages go straight into runlog, so in console mode they are not printed
            // and can be read only through errorlog.
            if (!simtracalc.My.MyProject.Computer.FileSystem.DirectoryExists(Path.Combine(basispad, "scatteringAngleTables")))
            {
                runlog.AppendLine("The program folder does not contain the folder scatteringAngleTables.");
                runlog.AppendLine("Simulation aborted");
                return false;
            }

            WriteToLog("Initializing variables...");
            // Every option is put back to its default before parsing; without this, settings from
            // a previous run in the same process would carry over into this one.
            initializeVariables();

            WriteToLog("Reading input file...");

            // On failure readInput has already written the specific reason, with its line number,
            // to runlog.
            if (!readInput(inputbestand))
            {
                WriteToLog("The provided inputfile could not be read properly");
                WriteToLog("Simulation aborted");
                return false;
            }

            //Creating the folder for the data output, if folder doesn't exist
            if (!simtracalc.My.MyProject.Computer.FileSystem.DirectoryExists(outputpad))
            {
                // The input file is copied as input.sin only when the folder is newly created; an
                // existing folder is used as it is and receives no copy.
                WriteToLog("Creating folder for output data: " + outputpad);
                try
                {
                    simtracalc.My.MyProject.Computer.FileSystem.CreateDirectory(outputpad);
                    File.Copy(inputfile, Path.Combine(outputpad, "input.sin"));
                }
                catch (Exception ex)
                {
                    // Any failure here, such as an invalid path or missing permission, logs the
                    // full exception text and aborts the run.
                    WriteToLog(ex.ToString());

                    WriteToLog("The provided outputfolder does not exist and could not be created");
                    WriteToLog("Simulation aborted");
                    return false;
                }
            }
            try
            {
                // Cleared before the initializers so a flag left set by an earlier run cannot
                // abort this one.
                terminate = false;

                WriteToLog("Initializing configuration... ");
                // The initializers run in this order: chamber configuration, then starting
                // conditions, then transport; Nsim is logged only after ModuleBegin has been
                // initialized.
                moduleConfiguratie.initialisatieConfiguratie();

                WriteToLog("Initializing starting conditions... ");
                ModuleBegin.initialisatieBegin();

                WriteToLog("Initializing transport... (" + Conversions.ToString(ModuleBegin.Nsim) + ")");
                ModuleTrans.initialisatieTransport();

                if (terminate)
                {
                    WriteToLog("Terminated during initialisatieConfig, Begin or Transport");
                    return false;
                }
            }
            catch (Exception ex)
            {
                // Initialization exceptions end the run with only the exception message logged,
                // not the stack trace.
                WriteToLog("Error occured during initialisation: {0}", ex.Message);
                WriteToLog("Simulation aborted");
                return false;
            }

            // Determine the number of groups
            int numberOfGroups;
            // With detectors the loop below runs once per detector group; without them a single
            // pass covers the whole chamber.
            if (moduleConfiguratie.metDetectoren)
            {
                if (!moduleConfiguratie.detectorenGegroepeerd)
                {
                    // Ungrouped detectors each become their own group, numbered from 1: three
                    // detectors give groepen {1}, {2}, {3} and aantalGroepen 3. When grouped, the
                    // aantalGroepen and groepen already present are used unchanged.
                    moduleConfiguratie.aantalGroepen = moduleConfiguratie.aantalDetectoren;
                    moduleConfiguratie.groepen = new int[moduleConfiguratie.aantalDetectoren - 1 + 1][];
                    for (int j = 0; j <= moduleConfiguratie.aantalDetectoren - 1; j++)
                    {
                        moduleConfiguratie.groepen[j] = new int[] { j + 1 };
                    }
                }
                numberOfGroups = moduleConfiguratie.aantalGroepen;
                // Initializeren arrays van het aantal deeltjes in detector
                ModuleData.deeltjesDetector = new int[(moduleConfiguratie.aantalDetectoren - 1 + 1), 3];
                ModuleData.detectorData = new double[(moduleConfiguratie.aantalDetectoren - 1 + 1), 7];
            }
            else
            {
                numberOfGroups = 1;
            }

            // Initializing error arrays
            ModuleData.errorDeeltjes = new int[1001][];
            ModuleData.errorBoodschappen = new string[1001];
            ModuleData.indexError = 0;


            WriteToLog("Initialization successfully finished.");

            if (runsAsync)
            {
                // A value of -2 is reported once after initialization, outside the 0 to 100 range
                // used for percentages.
                worker.ReportProgress(-2);
            }

            WriteToLog("Simulating transport...");

            // Only the transport phase over all groups is timed.
            var sw = new Stopwatch();
            sw.Start();

            int t;
            // Each iteration runs all Nsim particles again for one group.
            for (int groepNr = 0; groepNr <= numberOfGroups - 1; groepNr++)
            {
                if (runsAsync)
                {
                    //update progressbar
                    worker.ReportProgress(0);
                }

                // NrGroep tells the other modules which detector group is active during this pass.
                if (moduleConfiguratie.metDetectoren)
                    moduleConfiguratie.NrGroep = groepNr;

                // Initializing data collection arrays
                ModuleData.initialisatieDataVerzameling();

                // Initializing spherical angle data collection
                if (ModuleHoekData.hoekData)
                {
                    ModuleHoekData.initialisatieHoekData();
                }
                int percentage = 0;
                // The generator is recreated from the same seed at the start of every group, so
                // each group starts from the identical random sequence and a run with a given seed
                // is repeatable.
                ModuleTrans.rand = new Meisui.Random.MersenneTwister(ModuleTrans.seed);

                // This is the core of the program that simulates each individual particle
                for (int deeltjeNr = 0; deeltjeNr <= ModuleBegin.Nsim - 1; deeltjeNr++)
                {
                    // Cancellation is checked before every particle; the run returns at once
                    // without saving the current group or writing the summary files.
                    if (runsAsync && worker.CancellationPending)
                    {
                        e.Cancel = true;
                        return true;
                    }

                    // Published on ModuleData so the other modules and the error record below know
                    // which particle is current.
                    ModuleData.deeltjeNr = deeltjeNr;

                    // An exception for one particle is caught below, recorded with its group,
                    // particle and zone, and the particle is skipped; the loop then continues with
                    // the next one.
                    try { 
                        // Generating starting conditions
                        ModuleBegin.genereer();

                        // Startpositions for transport
                        ModuleTrans.startpos_x = ModuleTrans.pos_x;
                        ModuleTrans.startpos_y = ModuleTrans.pos_y;
                        ModuleTrans.startpos_z = ModuleTrans.pos_z;

                        // Only particles whose generated start lies inside the chamber are
                        // transported; others are logged and skipped without an error entry.
                        if (moduleConfiguratie.vertrektBinnenKamer())
                        {
                            // Initializing the particle data struct per particle
                            ModuleData.beginData();

                            if (ModuleHoekData.hoekData)
                            {
                                // One crossing flag per sphere, fresh for every particle.
                                ModuleHoekData.crossed = new bool[ModuleHoekData.N_Sfeer - 1 + 1];
                            }

                            // Main subroutine of the model.
                            // Simulates particle trajectory between 2 successive collisions.
                            ModuleTrans.Transport();
                        }
                        else
                        {
                            WriteToLog("Particle out of chamber");
                        }
                    }
                    catch (Exception ex)
                    {
                        // The message and the group, particle and zone record share the slot
                        // indexError, which then advances by one.
                        ModuleData.errorBoodschappen[ModuleData.indexError] = ex.Message.ToString();
                        WriteToLog(Conversions.ToString(ModuleData.deeltjeNr) + " > Error :" + ex.Message + "\r\n" + "Particle skipped due to computation error");

                        // The stack trace is logged as well, one entry per skipped particle.
                        WriteToLog(ex.StackTrace.ToString());


                        ModuleData.errorDeeltjes[ModuleData.indexError] = new int[] { groepNr, ModuleData.deeltjeNr, ModuleTrans.zoneNr };
                        ModuleData.indexError = ModuleData.indexError + 1;
                    }

                    // When indexError reaches the upper bound 1000 of the 1001 slots,
                    // errorDeeltjes is copied into 2001 slots; errorBoodschappen gets the same
                    // size because its new length is read from the already grown errorDeeltjes.
                    if (ModuleData.indexError >= Information.UBound(ModuleData.errorDeeltjes, 1))
                    {
                        ModuleData.errorDeeltjes = (int[][])Utils.CopyArray(ModuleData.errorDeeltjes, new int[Information.UBound(ModuleData.errorDeeltjes, 1) + 1000 + 1][]);
                        ModuleData.errorBoodschappen = (string[])Utils.CopyArray(ModuleData.errorBoodschappen, new string[Information.UBound(ModuleData.errorDeeltjes, 1) + 1]);
                    }

                    // Whole percent completed before this particle, rounded down: Nsim 200 and
                    // deeltjeNr 3 give floor(1.5) = 1. Reports happen only when the value rises,
                    // so at most 100 per group.
                    t = (int)Math.Round(Math.Floor(deeltjeNr / (double)ModuleBegin.Nsim * 100d));
                    if (t > percentage)
                    {
                        if (runsAsync)
                        {
                            //update progressbar (only when the percentage increases)
                            worker.ReportProgress(t);
                        }
                        else if (t % 1 == 0)
                        {
                            // The leading carriage return makes each console update overwrite the
                            // previous one; the shown value is t + 1.
                            Console.Write("{0}completed: {2} %", "\r", groepNr, t + 1);
                        }
                        percentage = t;
                    }

                    // Saving collected data after n turns...
                    if (ModuleBegin.partialSave && ((deeltjeNr + 1) % ModuleBegin.NautoSave == 0) & !(deeltjeNr + 1 == ModuleBegin.Nsim))
                    {
                        // An intermediate save after every NautoSave particles, skipped at the
                        // last particle because the save after the loop covers it: Nsim 1000 and
                        // NautoSave 250 save after 250, 500 and 750. partialSave is true only with
                        // a non-zero NautoSave, and the && keeps the modulo from running
                        // otherwise.
                        WriteToLog(" -> particle " + Conversions.ToString(ModuleData.deeltjeNr + 1) + ": saving data...");
                        ModuleData.wegschrijvenData();
                    }

                } // end of for-loop over all particles

                // Saving output to file
                if (ModuleBegin.partialSave)
                {
                    // With partial saving the final save is announced like the intermediate ones.
                    WriteToLog(" -> particle " + Conversions.ToString(ModuleData.deeltjeNr + 1) + ": saving data...");
                }
                else
                {
                    WriteToLog("\r\nSimulation successfully completed. Saving data...");
                }
                // Data are saved once per group after all its particles, overwriting or adding to
                // what the intermediate saves wrote as ModuleData decides.
                ModuleData.wegschrijvenData();

                // Spherical angle data are also written once per group.
                if (ModuleHoekData.hoekData)
                    ModuleHoekData.wegschrijvenHoekData();
            }

            sw.Stop();
            ts = sw.Elapsed;

            // Number of recorded errors minus one; -1 when no particle failed, which leaves
            // errors.txt holding only a blank line.
            ModuleData.M_errorDeeltjes = ModuleData.indexError - 1;

            // Specific Information
            string filepath = Path.Combine(outputpad, "specificInformation.txt");
            // UTF-8 without a byte-order mark; both summary files are opened with append false, so
            // each run overwrites them.
            var encoding = new System.Text.UTF8Encoding(false);
            using (var outfile = simtracalc.My.MyProject.Computer.FileSystem.OpenTextFileWriter(filepath, false, encoding))
            {
                outfile.Write("\r\n");
                // Milliseconds / 10 gives hundredths as a double that the 00 format rounds: 456 ms
                // gives 45.6, printed as 46.
                outfile.WriteLine("Run time : {0:00}.{1:00}:{2:00}:{3:00}.{4:00}\r\n", ts.Days, ts.Hours, ts.Minutes, ts.Seconds, ts.Milliseconds / 10d);
                outfile.Write("Date and time: ");
                outfile.WriteLine(System.DateTime.Now);
                outfile.WriteLine("Particles redeposited on the target :\t" + Conversions.ToString(ModuleData.aantalTarget));
                outfile.WriteLine("Diffusionlength :\t" + Conversions.ToString(ModuleTrans.lambda_diff));
            }

            // Errors
            filepath = Path.Combine(outputpad, "errors.txt");
            using (var outfile = simtracalc.My.MyProject.Computer.FileSystem.OpenTextFileWriter(filepath, false, encoding))
            {
                outfile.Write("\r\n");
                if (ModuleData.M_errorDeeltjes > -1)
                {
                    for (int k = 0; k <= ModuleData.M_errorDeeltjes; k++)
                    {
                        // One record per failed particle: group, particle and zone separated by
                        // tabs, followed on the next line by its exception message.
                        outfile.WriteLine(Conversions.ToString(ModuleData.errorDeeltjes[k][0]) + "\t" + Conversions.ToString(ModuleData.errorDeeltjes[k][1]) + "\t" + Conversions.ToString(ModuleData.errorDeeltjes[k][2]));
                        outfile.WriteLine(ModuleData.errorBoodschappen[k]);
                    }
                }
            }

            if (ModuleBegin.partialSave)
            {
                WriteToLog("Simulation succesfully completed. Data saved.");
            }
            else
            {
                WriteToLog("Finished.");
            }

            WriteToLog("Run time : {0:00}.{1:00}:{2:00}:{3:00}.{4:00}", ts.Days, ts.Hours, ts.Minutes, ts.Seconds, ts.Milliseconds / 10d);
            // The same elapsed time again as a single number of milliseconds.
            WriteToLog("Elapsed time: " + Conversions.ToString(ts.TotalMilliseconds));
            return true;
        }
        #endregion

        #region "Subroutines determining simulation"

        // Initializes variables and arrays, and sets default values.
        // Arrays are resized if variable is stated.
        // Variables are declared in the accompanying code ur underway by initialization routines.
        private static void initializeVariables()
        {
            // Default seed; seed is a required field, so any input that passes the final check
            // replaces it.
            ModuleTrans.seed = 4317u;

            moduleConfiguratie.metSubstraat = false;

            ModuleData.dichtheidsData = false;
            ModuleData.depAlles = false;
            ModuleData.outputBanen = false;
            ModuleHoekData.hoekData = false;

            ModuleTrans.isAlgemenePotentiaal = false;

            // Gas motion and diffusion default to on; when withGasMotion is no, goToDiffusion is
            // not required and keeps this default.
            ModuleTrans.isThermBew = true;
            ModuleTrans.goToDiffusion = true;

            ModuleTrans.thetaLabCutOff = 0d;

            ModuleTrans.noEnergyLoss = false;
            ModuleBegin.eigenU_s = false;
            ModuleBegin.V_acceleration = 0d;
            ModuleBegin.partialSave = false;
            // -10 marks the racetrack type as not given; after reading, readInput derives it from
            // the source type.
            ModuleBegin.racetrackType = -10;
            // Every chamber has at most 6 walls; saveDepositionWall replaces this with its own.
            ModuleData.saveDepCham = new bool[6];

            moduleConfiguratie.metDetectoren = false;
            moduleConfiguratie.PosOrUitBestand = false;
            moduleConfiguratie.detectorenGegroepeerd = false;
            ModuleData.saveDepDet = false;
            ModuleData.detectorSaveInd = false;

            // Empty object list
            EVoorlijst.Clear();

            // Initializing arrays
            ModuleData.deeltjesII = new double[0][];
            ModuleData.deeltjesIII = new double[0][];
            ModuleData.depositie = new double[0][];
            ModuleTrans.DeeltjesTerugI.Clear();
            ModuleData.baan = new double[0][];
            ModuleData.banen = new double[0][][];
            ModuleData.errorDeeltjes = new int[0][];
            ModuleData.errorBoodschappen = new string[0];
            ModuleData.deeltjesGroepData = new double[0][][][];
            ModuleData.deeltjesDetectorData = new double[0][][];
            ModuleData.Hcham = new double[0][, ,];
            ModuleData.Hmag = new double[0][, ,];
            ModuleData.Hdet = new double[0][][, ,];
            ModuleData.deeltjesSubstraat = new double[0][];
            ModuleData.dichtheidSputter = new double[0, 0, 0];
            ModuleData.vsdrift_x = new double[0, 0, 0];
            ModuleData.vsdrift_y = new double[0, 0, 0];
            ModuleData.vsdrift_z = new double[0, 0, 0];
            ModuleData.Eave_x = new double[0, 0, 0];
            ModuleData.Eave_y = new double[0, 0, 0];
            ModuleData.Eave_z = new double[0, 0, 0];
            ModuleHoekData.f_wand_NRksi = new int[0, 0, 0];
            ModuleHoekData.f_trans_NRksi = new int[0, 0, 0];

            // Empty string
            ModuleBegin.bestandRaceTrack = string.Empty;
            ModuleBegin.bestandSRIM = string.Empty;
            outputpad = string.Empty;
        }
        #endregion

        #region "Subroutines related to input/output"
        #region "Read Input"

        /// <summary>
        /// Each line's first field, lowercased, selects a case; keys that span several lines
        /// (shapeChamber, detector, object, magnetronObject) read their extra lines themselves.
        /// Returns false with a reason in runlog on an unknown key, a bad option value, a missing
        /// required field, too many particles with save-all, or any exception, which is reported
        /// with the current line number.
        /// </summary>
        private static bool readInput(string inputfile)
        {
            // Always-required field names; choices made further down add more. Names must match
            // the inputFields entries exactly, including case.
            var requiredFields = new List<string> { "shapeChamber", "seed", "gasElement", "temperature", "pressure" };

            requiredFields.AddRange(new string[] { "transportedElement", "surfBindEnergy", "potential", "withGasMotion", "sourceType" });

            // Names of fields actually seen; a key given twice is harmless because only membership
            // is tested.
            var inputFields = new List<string>();

            try
            {
                using (var infile = new StreamReader(inputfile))
                {
                    lineNr = 0;

                    while (!infile.EndOfStream)
                    {
                        var values = readfields(infile);
                        // readfields returns null when the rest of the file holds only blank or
                        // comment lines.
                        if (values is object)
                        {
                            string key = values[0].ToLower();
                            switch (key)
                            {
                                // Accepted and ignored; the base folder comes from the basepath
                                // argument of runSimulation.
                                case "basefolder":
                                    break;

                                case "outputfolder":
                                    {
                                        // A folder path with spaces arrives as several fields,
                                        // which are joined again with single spaces.
                                        if (values.Length > 2)
                                        {
                                            outputpad = string.Join(" ", values, 1, values.Length - 1);
                                        }
                                        else
                                        {
                                            outputpad = values[1];
                                        }
                                        break;
                                    }

                                case "shapechamber":
                                    {
                                        // The chamber name must match a kamerType member as
                                        // written, and the next non-blank line carries the
                                        // dimensions. This line must come before chamberWallsGrid
                                        // and saveDepositionWall, which branch on type_kamer.
                                        moduleConfiguratie.type_kamer = (kamerType)Conversions.ToInteger(Enum.Parse(typeof(kamerType), values[1]));
                                        values = readfields(infile);

                                        switch (moduleConfiguratie.type_kamer)
                                        {
                                            case kamerType.SRcuboid:
                                                moduleConfiguratie.kamerlengte_x = Conversions.ToDouble(values[0]);
                                                moduleConfiguratie.kamerlengte_y = Conversions.ToDouble(values[1]);
                                                moduleConfiguratie.kamerlengte_z = Conversions.ToDouble(values[2]);
                                                break;
                                            case kamerType.ZScylinder:
                                                moduleConfiguratie.kamerstraal = Conversions.ToDouble(values[0]);
                                                moduleConfiguratie.kamerlengte_z = Conversions.ToDouble(values[1]);
                                                break;
                                            case kamerType.SRcross:
                                                break;
                                            case kamerType.SRL25:
                                                break;
                                            case kamerType.SRsign:
                                                // SRsign values are divided by 1000, the fourth by
                                                // 2000: inputs 2000, 1500, 800, 50, 3 give 2, 1.5,
                                                // 0.8, 0.025, 0.003. For SRcross and SRL25 the
                                                // dimension line is still consumed but no number is
                                                // taken from it.
                                                moduleConfiguratie.kamerlengte_x = Conversions.ToDouble(values[0]) / 1000d;
                                                moduleConfiguratie.kamerlengte_y = Conversions.ToDouble(values[1]) / 1000d;
                                                moduleConfiguratie.kamerlengte_z = Conversions.ToDouble(values[2]) / 1000d;
                                                moduleConfiguratie.straal_orof = Conversions.ToDouble(values[3]) / 2000d;
                                                moduleConfiguratie.dikte_orof = Conversions.ToDouble(values[4]) / 1000d;
                                                break;
                                        }

                                        inputFields.Add("shapeChamber");
                                        break;
                                    }

                                case "temperature":
                                    // Temperature and pressure are stored exactly as given,
                                    // without any unit conversion.
                                    ModuleTrans.Temperatuur = Conversions.ToDouble(values[1]);
                                    inputFields.Add("temperature");
                                    break;

                                case "pressure":
                                    ModuleTrans.P_g = Conversions.ToDouble(values[1]);
                                    inputFields.Add("pressure");
                                    break;

                                case "gaselement":
                                    {
                                        // The symbol lookup is case-sensitive; an unknown symbol
                                        // sets nothing and leaves gasElement missing, which fails
                                        // the final check.
                                        PTable periodicTable = new PTable();
                                        int nEl = periodicTable.Nel;
                                        for (int i = 0; i < nEl; i++)
                                        {
                                            if (Operators.CompareString(periodicTable.EData[i].symbol, values[1], false) == 0)
                                            {
                                                ModuleTrans.GasElData = periodicTable.EData[i];
                                                inputFields.Add("gasElement");
                                                break;
                                            }
                                        }
                                        break;
                                    }

                                case "seed":
                                    // The value must parse as an unsigned integer; otherwise the
                                    // exception ends reading with the line number.
                                    ModuleTrans.seed = Conversions.ToUInteger(values[1]);
                                    inputFields.Add("seed");
                                    break;

                                case "substrate":
                                    // The line's presence enables the substrate, followed by
                                    // x_sub, y_sub and rho_sub.
                                    moduleConfiguratie.metSubstraat = true;
                                    moduleConfiguratie.x_sub = Conversions.ToDouble(values[1]);
                                    moduleConfiguratie.y_sub = Conversions.ToDouble(values[2]);
                                    moduleConfiguratie.rho_sub = Conversions.ToDouble(values[3]);
                                    break;

                                case "chamberwallsgrid":
                                    // Grid counts per chamber type: the cylinder takes a fourth
                                    // count for theta, and SRsign reads a rho count in place of a
                                    // z count.
                                    switch (moduleConfiguratie.type_kamer)
                                    {
                                        case kamerType.SRcuboid:
                                            ModuleData.Ncham_x = Conversions.ToInteger(values[1]);
                                            ModuleData.Ncham_y = Conversions.ToInteger(values[2]);
                                            ModuleData.Ncham_z = Conversions.ToInteger(values[3]);
                                            break;
                                        case kamerType.ZScylinder:
                                            ModuleData.Ncham_x = Conversions.ToInteger(values[1]);
                                            ModuleData.Ncham_y = Conversions.ToInteger(values[2]);
                                            ModuleData.Ncham_z = Conversions.ToInteger(values[3]);
                                            ModuleData.Ncham_theta = Conversions.ToInteger(values[4]);
                                            break;
                                        case kamerType.SRcross:
                                            break;
                                        case kamerType.SRL25:
                                            break;
                                        case kamerType.SRsign:
                                            ModuleData.Ncham_x = Conversions.ToInteger(values[1]);
                                            ModuleData.Ncham_y = Conversions.ToInteger(values[2]);
                                            ModuleData.Ncham_rho = Conversions.ToInteger(values[3]);
                                            break;
                                    }
                                    break;

                                case "savedepositionwall":
                                    {
                                        // The flag array is sized per chamber type, then each
                                        // listed wall number, counted from 1, is switched on:
                                        // saveDepositionWall 1 3 on a cuboid sets indices 0 and 2
                                        // of six. For SRsign the single flag is already true.
                                        switch (moduleConfiguratie.type_kamer)
                                        {
                                            case kamerType.SRcuboid:
                                                ModuleData.saveDepCham = new bool[6];
                                                break;
                                            case kamerType.ZScylinder:
                                                ModuleData.saveDepCham = new bool[3];
                                                break;
                                            case kamerType.SRcross:
                                                break;
                                            case kamerType.SRL25:
                                                break;
                                            case kamerType.SRsign:
                                                ModuleData.saveDepCham = new bool[] { true };
                                                break;
                                        }

                                        for (int i = 1; i <= Information.UBound(values, 1); i++)
                                            ModuleData.saveDepCham[Conversions.ToInteger(values[i]) - 1] = true;
                                        break;
                                    }

                                case "densitydata":
                                    // Enables density data on a cell grid of Ncel_x by Ncel_y by
                                    // Ncel_z.
                                    ModuleData.dichtheidsData = true;
                                    ModuleData.Ncel_x = Conversions.ToInteger(values[1]);
                                    ModuleData.Ncel_y = Conversions.ToInteger(values[2]);
                                    ModuleData.Ncel_z = Conversions.ToInteger(values[3]);
                                    break;

                                case "saveonallsurfaces":
                                    ModuleData.depAlles = true;
                                    break;

                                case "saveindividualdata":
                                    ModuleData.saveChamberIndiData = true;
                                    break;

                                case "trajectories":
                                    ModuleData.outputBanen = true;
                                    break;

                                case "transportedelement":
                                    {
                                        PTable periodicTable = new PTable();
                                        int nEl = periodicTable.Nel;
                                        for (int i = 0; i < nEl; i++)
                                        {
                                            if (Operators.CompareString(periodicTable.EData[i].symbol, values[1], false) == 0)
                                            {
                                                ModuleTrans.TransElData = periodicTable.EData[i];
                                                inputFields.Add("transportedElement");
                                                break;
                                            }
                                        }
                                        break;
                                    }

                                case "potential":
                                    // The option value is compared lowercased; each potential kind
                                    // makes its own follow-up field required.
                                    if (Operators.CompareString(values[1].ToLower(), "screenedcoulomb", false) == 0)
                                    {
                                        ModuleTrans.isAlgemenePotentiaal = false;
                                        inputFields.Add("potential");
                                        requiredFields.Add("screeningFunction");
                                    }
                                    else if (Operators.CompareString(values[1].ToLower(), "specified", false) == 0)
                                    {
                                        ModuleTrans.isAlgemenePotentiaal = true;
                                        inputFields.Add("potential");
                                        requiredFields.Add("scatteringTable");
                                    }
                                    else
                                    {
                                        runlog.AppendFormat("At line {0}, potential argument must be either 'screenedcoulomb' or 'specified'", lineNr).AppendLine();
                                        return false;
                                    }
                                    break;

                                case "scatteringtable":
                                    ModuleTrans.naamTabeltheta = values[1];
                                    inputFields.Add("scatteringTable");
                                    break;

                                case "screeningfunction":
                                    ModuleTrans.screeningFunctie = values[1];
                                    // The spelling with an accented è is stored as plain Moliere;
                                    // any other name is kept exactly as given.
                                    if (Operators.CompareString(ModuleTrans.screeningFunctie, "Molière", false) == 0)
                                        ModuleTrans.screeningFunctie = "Moliere";
                                    inputFields.Add("screeningFunction");
                                    break;

                                case "withgasmotion":
                                    // A value other than yes or no still counts as given, adds no
                                    // follow-up requirement and leaves isThermBew at its default
                                    // true.
                                    if (Operators.CompareString(values[1].ToLower(), "yes", false) == 0)
                                    {
                                        ModuleTrans.isThermBew = true;
                                        requiredFields.Add("goToDiffusion");
                                    }
                                    else if (Operators.CompareString(values[1].ToLower(), "no", false) == 0)
                                    {
                                        ModuleTrans.isThermBew = false;
                                        requiredFields.Add("Emin");
                                    }
                                    inputFields.Add("withGasMotion");
                                    break;

                                case "emin":
                                    ModuleTrans.E_minGeenTherm = Conversions.ToDouble(values[1]);
                                    inputFields.Add("Emin");
                                    break;

                                case "gotodiffusion":
                                    // Likewise a value other than yes or no keeps the default true
                                    // while still marking the field as given.
                                    if (Operators.CompareString(values[1].ToLower(), "yes", false) == 0)
                                    {
                                        ModuleTrans.goToDiffusion = true;
                                    }
                                    if (Operators.CompareString(values[1].ToLower(), "no", false) == 0)
                                    {
                                        ModuleTrans.goToDiffusion = false;
                                    }
                                    inputFields.Add("goToDiffusion");
                                    break;

                                case "scatteringanglecutoff":
                                    // Given in degrees and stored in radians: 5 degrees gives 5 /
                                    // 180 · π ≈ 0.0873. Without this line the cutoff stays 0.
                                    ModuleTrans.thetaLabCutOff = Conversions.ToDouble(values[1]) / 180d * Math.PI;
                                    break;

                                case "noenergyloss":
                                    ModuleTrans.noEnergyLoss = true;
                                    break;

                                case "sourcetype":
                                    {
                                        // Source codes: fromFile -1, pointSource 0, planarTarget
                                        // 1, cylindricalTarget 2. A fromFile source requires
                                        // fileInitial and repetition; all others require particle
                                        // count, energy and angular distributions and a magnetron
                                        // object, and the two targets also need surfaceSputters
                                        // and fileRaceTrack.
                                        string sot = values[1].ToLower();
                                        if (Operators.CompareString(sot, "fromfile", false) == 0)
                                        {
                                            ModuleBegin.sourceType = -1;
                                            inputFields.Add("sourceType");
                                            requiredFields.AddRange(new string[] { "fileInitial", "repetition" });
                                        }
                                        else if (Operators.CompareString(sot, "pointsource", false) == 0)
                                        {
                                            ModuleBegin.sourceType = 0;
                                            inputFields.Add("sourceType");
                                        }
                                        else if (Operators.CompareString(sot, "planartarget", false) == 0)
                                        {
                                            ModuleBegin.sourceType = 1;
                                            inputFields.Add("sourceType");
                                        }
                                        else if (Operators.CompareString(sot, "cylindricaltarget", false) == 0)
                                        {
                                            ModuleBegin.sourceType = 2;
                                            inputFields.Add("sourceType");
                                        }
                                        else
                                        {
                                            runlog.AppendFormat("At line {0}, sourceType argument must be or : 'fromFile', 'planarTarget, 'cylindricalTarget'", lineNr).AppendLine();
                                            return false;
                                        }

                                        if (Operators.CompareString(values[1].ToLower(), "fromfile", false) != 0)
                                        {
                                            requiredFields.AddRange(new string[] { "numberOfParticles", "energyDistribution", "angularDistribution", "magnetronObject" });
                                            if (Operators.CompareString(values[1].ToLower(), "pointsource", false) != 0)
                                            {
                                                requiredFields.AddRange(new string[] { "surfaceSputters", "fileRaceTrack" });
                                            }
                                        }
                                        break;
                                    }

                                case "fileinitial":
                                    ModuleBegin.bestandVertrekData = values[1];
                                    inputFields.Add("fileInitial");
                                    break;

                                case "repetition":
                                    // Repetition count for the initial-data file of a fromFile
                                    // source.
                                    ModuleBegin.herhalingVertrekData = Conversions.ToInteger(values[1]);
                                    inputFields.Add("repetition");
                                    break;

                                case "numberofparticles":
                                    // An optional second number sets the partial save interval:
                                    // numberOfParticles 100000 10000 saves every 10000 particles.
                                    // A 0 or no second number turns partial saving off, and so
                                    // does any fourth field, since only exactly three fields are
                                    // checked.
                                    ModuleBegin.Nsim = Conversions.ToInteger(values[1]);
                                    inputFields.Add("numberOfParticles");
                                    if (Information.UBound(values, 1) == 2)
                                    {
                                        if (Conversions.ToInteger(values[2]) != 0)
                                        {
                                            ModuleBegin.NautoSave = Conversions.ToInteger(values[2]);
                                            ModuleBegin.partialSave = true;
                                        }
                                        else
                                        {
                                            ModuleBegin.partialSave = false;
                                        }
                                    }
                                    else
                                    {
                                        ModuleBegin.partialSave = false;
                                    }
                                    break;

                                case "energydistribution":
                                    // Energy distribution codes srim 0, thompson 1, constant 2,
                                    // each adding its own required parameter fields.
                                    switch (values[1].ToLower())
                                    {
                                        case "srim":
                                            ModuleBegin.bronEnergie = 0;
                                            requiredFields.AddRange(new string[] { "srimType", "srimFile" });
                                            break;
                                        case "thompson":
                                            ModuleBegin.bronEnergie = 1;
                                            requiredFields.Add("maxIonEnergy");
                                            break;
                                        case "constant":
                                            ModuleBegin.bronEnergie = 2;
                                            requiredFields.Add("sputteredEnergy");
                                            break;
                                        default:
                                            runlog.AppendFormat("At line {0}, energyDistribution argument must be or : 'srim', 'thompson', 'constant'", lineNr).AppendLine();
                                            return false;
                                    }

                                    inputFields.Add("energyDistribution");
                                    break;

                                case "srimtype":
                                    // Selects whether the SRIM data are treated as sputtered or as
                                    // backscattered particles.
                                    if (Operators.CompareString(values[1].ToLower(), "sputtered", false) == 0)
                                    {
                                        ModuleBegin.isSputterSimulatie = true;
                                    }
                                    else if (Operators.CompareString(values[1].ToLower(), "backscattered", false) == 0)
                                    {
                                        ModuleBegin.isSputterSimulatie = false;
                                    }
                                    else
                                    {
                                        runlog.AppendFormat("At line {0}, srimType argument must be or : 'sputtered', 'backscattered'", lineNr).AppendLine();
                                        return false;
                                    }
                                    inputFields.Add("srimType");
                                    break;

                                case "srimfile":
                                    {
                                        // Everything after the key is joined into the file name
                                        // with single spaces: srimFile my   data.txt gives my
                                        // data.txt.
                                        ModuleBegin.bestandSRIM = string.Join(" ", values, 1, values.Length - 1);
                                        inputFields.Add("srimFile");
                                        break;
                                    }

                                case "sputteredenergy":
                                    ModuleBegin.E_sput = Conversions.ToDouble(values[1]);
                                    inputFields.Add("sputteredEnergy");
                                    break;

                                case "maxionenergy":
                                    // Only required for the thompson energy distribution.
                                    ModuleBegin.E_ion = Conversions.ToDouble(values[1]);
                                    inputFields.Add("maxIonEnergy");
                                    break;

                                case "angulardistribution":
                                    switch (values[1].ToLower())
                                    {
                                        case "srim":
                                            // srim needs no extra field; user requires the c_i
                                            // coefficient line.
                                            ModuleBegin.bronAngulair = 0;
                                            break;
                                        case "user":
                                            ModuleBegin.bronAngulair = 1;
                                            requiredFields.Add("c_i");
                                            break;
                                        default:
                                            runlog.AppendFormat("At line {0}, angularDistribution argument must be or : 'srim', 'user'", lineNr).AppendLine();
                                            return false;
                                    }

                                    inputFields.Add("angularDistribution");
                                    break;

                                case "c_i":
                                    {
                                        // Up to six coefficients, stored from index 0; a seventh
                                        // value raises an exception that ends reading.
                                        ModuleBegin.c_cos = new double[6];
                                        for (int i = 1; i <= Information.UBound(values, 1); i++)
                                            ModuleBegin.c_cos[i - 1] = Conversions.ToDouble(values[i]);
                                        inputFields.Add("c_i");
                                        break;
                                    }

                                case "surfbindenergy":
                                // Both key spellings set the same value, mark the binding energy
                                // as user-given and satisfy surfBindEnergy.
                                case "u_s":
                                    ModuleBegin.U_s = Conversions.ToDouble(values[1]);
                                    ModuleBegin.eigenU_s = true;
                                    inputFields.Add("surfBindEnergy");
                                    break;

                                case "magnetronobject":
                                    {
                                        // readobject fills the struct from the following lines;
                                        // afterwards its name is overwritten with magnetron.
                                        voorwerpParameters magVoorwerp = default;
                                        var isr = infile;
                                        if (readobject(ref isr, ref magVoorwerp))
                                        {
                                            ModuleBegin.magnetronPar = magVoorwerp;
                                        }
                                        else
                                        {
                                            runlog.AppendLine("magnetron object could not be read");
                                            return false;
                                        }
                                        ModuleBegin.magnetronPar.naam = "magnetron";
                                        inputFields.Add("magnetronObject");
                                        break;
                                    }

                                case "surfacesputters":
                                    ModuleBegin.surfaceSputters = Conversions.ToInteger(values[1]);
                                    inputFields.Add("surfaceSputters");
                                    break;

                                case "fileracetrack":
                                    {
                                        // Joined like outputfolder so a path with spaces is kept
                                        // whole.
                                        if (values.Length > 2)
                                        {
                                            ModuleBegin.bestandRaceTrack = string.Join(" ", values, 1, values.Length - 1);
                                        }
                                        else
                                        {
                                            ModuleBegin.bestandRaceTrack = values[1];
                                        }
                                        inputFields.Add("fileRaceTrack");
                                        break;
                                    }

                                case "racetrack_t0":
                                    ModuleBegin.raceTrack_t0 = Conversions.ToDouble(values[1]);
                                    inputFields.Add("raceTrack_t0");
                                    break;

                                case "racetracktype":
                                    {
                                        // Racetrack codes: axialSymmetric 1, profilometry 2 (which
                                        // also requires row and column resolutions), rotatable 3.
                                        // An explicit line here overrides the mapping from the
                                        // source type done after reading.
                                        string rst = values[1].ToLower();
                                        if (Operators.CompareString(rst, "axialsymmetric", false) == 0)
                                        {
                                            ModuleBegin.racetrackType = 1;
                                        }
                                        else if (Operators.CompareString(rst, "profilometry", false) == 0)
                                        {
                                            ModuleBegin.racetrackType = 2;
                                            requiredFields.Add("rowResolution");
                                            requiredFields.Add("colResolution");
                                        }
                                        else if (Operators.CompareString(rst, "rotatable", false) == 0)
                                        {
                                            ModuleBegin.racetrackType = 3;
                                        }
                                        else
                                        {
                                            runlog.AppendFormat("At line {0}, racetrackType must be either: 'axialSymmetric', 'profilometry' or 'rotatable'", lineNr).AppendLine();
                                            return false;
                                        }
                                        break;
                                    }

                                case "rowresolution":
                                    ModuleBegin.rowResolution = Conversions.ToDouble(values[1]);
                                    inputFields.Add("rowResolution");
                                    break;

                                case "colresolution":
                                    ModuleBegin.colResolution = Conversions.ToDouble(values[1]);
                                    inputFields.Add("colResolution");
                                    break;

                                case "detector":
                                    {
                                        // Lines are read until one whose first field is }; each
                                        // sub-key sets detector geometry or output options, and
                                        // any other key fails the whole read.
                                        moduleConfiguratie.metDetectoren = true;
                                        requiredFields.AddRange(new string[] { "detectorDimensions", "detectorPosition", "detectorOrientation" });

                                        values = readfields(infile);

                                        while (Operators.CompareString(values[0], "}", false) != 0)
                                        {
                                            string detrst = values[0].ToLower();
                                            switch (detrst)
                                            {
                                                case "dimensions":
                                                    // Six dimension values are read in order, so the
                                                    // line must supply all six.
                                                    moduleConfiguratie.delta_xdet = Conversions.ToDouble(values[1]);
                                                    moduleConfiguratie.delta_ydet = Conversions.ToDouble(values[2]);
                                                    moduleConfiguratie.delta_zdet = Conversions.ToDouble(values[3]);
                                                    moduleConfiguratie.delta_rho1det = Conversions.ToDouble(values[4]);
                                                    moduleConfiguratie.delta_rho2det = Conversions.ToDouble(values[5]);
                                                    moduleConfiguratie.delta_hdet = Conversions.ToDouble(values[6]);
                                                    inputFields.Add("detectorDimensions");
                                                    break;

                                                case "position":
                                                    moduleConfiguratie.xvoor_det = Conversions.ToDouble(values[1]);
                                                    moduleConfiguratie.yvoor_det = Conversions.ToDouble(values[2]);
                                                    moduleConfiguratie.zvoor_det = Conversions.ToDouble(values[3]);
                                                    inputFields.Add("detectorPosition");
                                                    break;

                                                case "orientation":
                                                    moduleConfiguratie.phi_det = Conversions.ToDouble(values[1]);
                                                    moduleConfiguratie.theta_det = Conversions.ToDouble(values[2]);
                                                    moduleConfiguratie.psi_det = Conversions.ToDouble(values[3]);
                                                    inputFields.Add("detectorOrientation");
                                                    break;

                                                case "savedeposition":
                                                    ModuleData.saveDepDet = true;
                                                    // Deposition on the detector is collected on an
                                                    // Nx_det by Ny_det grid.
                                                    ModuleData.Nx_det = Conversions.ToInteger(values[1]);
                                                    ModuleData.Ny_det = Conversions.ToInteger(values[2]);
                                                    break;

                                                case "saveindparticles":
                                                    ModuleData.detectorSaveInd = true;
                                                    break;

                                                case "posorfromfile":
                                                    // Positions and orientations from a file satisfy
                                                    // both the position and the orientation requirement.
                                                    moduleConfiguratie.PosOrUitBestand = true;
                                                    moduleConfiguratie.bestandPosOrDet = values[1];
                                                    inputFields.Add("detectorPosition");
                                                    inputFields.Add("detectorOrientation");
                                                    break;

                                                case "grouped":
                                                    // Grouping reads its groups from the named file, and
                                                    // that file then decides the group count used by
                                                    // runSimulation.
                                                    moduleConfiguratie.detectorenGegroepeerd = true;
                                                    if (moduleConfiguratie.detectorenGegroepeerd)
                                                    {
                                                        moduleConfiguratie.bestandDetGroepen = values[1];
                                                    }
                                                    break;

                                                default:
                                                    runlog.AppendFormat("At line {0}, detector object has improperly formulated input", lineNr).AppendLine();
                                                    return false;
                                            }

                                            values = readfields(infile);
                                        }

                                        break;
                                    }

                                case "object":
                                    {
                                        voorwerpParameters voorwerp = default;
                                        // The object name comes from the second field; on failure
                                        // readobject has logged the line and skipped to the next
                                        // }.
                                        voorwerp.naam = values[1];
                                        var isr = infile;
                                        if (readobject(ref isr, ref voorwerp))
                                        {
                                            EVoorlijst.Add(voorwerp);
                                        }
                                        else
                                        {
                                            return false;
                                        }
                                        break;
                                    }

                                case "rotation":
                                    // The rest of the file is consumed unread, so any line after
                                    // rotation or translation is ignored and the loop ends.
                                    infile.ReadToEnd();
                                    break;

                                case "translation":
                                    infile.ReadToEnd();
                                    break;

                                default:
                                    // An unknown key fails the whole read.
                                    runlog.AppendFormat("Improperly formulated input on line {0}", lineNr).AppendLine();
                                    return false;
                            }
                        }
                    }
                }

                // Objects are handed over only after the whole file has been read.
                moduleConfiguratie.extraVoorwerpenPar = EVoorlijst.ToArray();

                // the source type is converted to a racetrack type
                if (ModuleBegin.racetrackType == -10)
                {
                    // Default racetrack mapping: fromFile -1, pointSource 0, planarTarget 1,
                    // cylindricalTarget 3.
                    if (ModuleBegin.sourceType == -1)
                    {
                        ModuleBegin.racetrackType = -1;
                    }
                    else if (ModuleBegin.sourceType == 0)
                    {
                        ModuleBegin.racetrackType = 0;
                    }
                    else if (ModuleBegin.sourceType == 1)
                    {
                        ModuleBegin.racetrackType = 1;
                    }
                    else if (ModuleBegin.sourceType == 2)
                    {
                        ModuleBegin.racetrackType = 3;
                    }
                }
                // check if all required fields are there
                bool fieldsOk = false;
                // Every missing required field is logged, not only the first; fieldsOk turns true
                // as soon as one is missing and then fails the read.
                for (int i = 1; i <= requiredFields.Count; i++)
                {
                    if (!inputFields.Contains(requiredFields[i - 1]))
                    {
                        runlog.AppendFormat("necessery input missing from input file: {0}", requiredFields[i - 1]).AppendLine();
                        fieldsOk = true;
                    }
                }
                if (fieldsOk)
                {
                    return false;
                }
                // save all is turned on, but all particles are saved in one file before the one file is written
                // => memory issues!
                if (ModuleData.depAlles && ModuleBegin.Nsim > 10000000)
                {
                    // The limit is strict: exactly 10,000,000 particles with save-all still pass.
                    runlog.AppendLine("Too many particles for creating file deposition.txt. Either reduce the number of simulated particles or uncheck the box 'save all'");
                    return false;
                }

                return true;
            }
            catch (Exception ex)
            {
                // Any conversion, parse or index exception inside the loop lands here, reported
                // with the line number readfields had reached.
                runlog.AppendFormat("During reading of the input file, following error occured on line {0}: {1}", lineNr, ex.Message).AppendLine();

                return false;
            }
        }

        /// <summary>
        /// Current contents of runlog, including readInput messages written there in console mode.
        /// </summary>
        public static string errorlog
        {
            get
            {
                return runlog.ToString();
            }
        }

        /// <summary>
        /// Returns the fields of the next line that is non-empty after trimming leading spaces and
        /// tabs and cutting everything from the first apostrophe; fields are split on spaces and
        /// tabs with empty ones dropped, so "  pressure 0.5 ' Pa" gives pressure and 0.5. Skipped
        /// blank and comment lines still count in lineNr, and null is returned when the stream ends
        /// without such a line. An apostrophe inside a value also cuts the line there.
        /// </summary>
        private static string[] readfields(StreamReader sr)
        {
            char[] sep = new char[] { ' ', '\t' };

            string line;
            int pos;
            do
            {
                line = sr.ReadLine().TrimStart(sep); lineNr += 1;
                pos = line.IndexOf("'");
                if (pos > -1) // remove comments
                {
                    line = line.Remove(pos);
                }

                if (Operators.CompareString(line, string.Empty, false) != 0)
                {
                    return line.Split(sep, StringSplitOptions.RemoveEmptyEntries);
                }
            }
            while (!sr.EndOfStream & Operators.CompareString(line, string.Empty, false) == 0);


            return null;
        }

        /// <summary>
        /// Reads three keyword lines (position, orientation, shape) in any order. Shape is followed
        /// by a line whose first value 1 enables MaxAf with the second value, then surface entries
        /// up to a line starting with }. Returns false after skipping to the next } on an unknown
        /// keyword or an exception.
        /// </summary>
        private static bool readobject(ref StreamReader sr, ref voorwerpParameters vp)
        {
            try
            {
                List<oppervlakparameters> opVoorlijst = default;
                oppervlakparameters vlakPar = default;
                for (int i = 0; i <= 2; i++)
                {
                    string[] values = readfields(sr);
                    string vKey = values[0].ToLower();
                    if (Operators.CompareString(vKey, "position", false) == 0)
                    {
                        vp.x = Conversions.ToDouble(values[1]);
                        vp.y = Conversions.ToDouble(values[2]);
                        vp.z = Conversions.ToDouble(values[3]);
                    }
                    else if (Operators.CompareString(vKey, "orientation", false) == 0)
                    {
                        vp.phi = Conversions.ToDouble(values[1]);
                        vp.theta = Conversions.ToDouble(values[2]);
                        vp.psi = Conversions.ToDouble(values[3]);

                    }
                    else if (Operators.CompareString(vKey, "shape", false) == 0)
                    {
                        values = readfields(sr);
                        // Any first value other than 1 disables the MaxAf limit and sets it to 0.
                        if (Conversions.ToInteger(values[0]) == 1)
                        {
                            vp.heeftMaxaf = true;
                            vp.MaxAf = Conversions.ToDouble(values[1]);
                        }
                        else
                        {
                            vp.heeftMaxaf = false;
                            vp.MaxAf = 0d;
                        }
                        opVoorlijst = new List<oppervlakparameters>();
                        values = readfields(sr);

                        while (Operators.CompareString(values[0], "}", false) != 0)
                        {
                            vlakPar = default;
                            // Each surface takes five lines: a header with the vlaktype name and
                            // the surface name, three vector lines r1, r2 and r3, a parameter line
                            // and a save-mode line.
                            vlakPar.soortvlak = (vlaktype)Conversions.ToInteger(Enum.Parse(typeof(vlaktype), values[0]));
                            vlakPar.name = values[1];

                            values = readfields(sr);
                            vlakPar.r1 = new double[] { Conversions.ToDouble(values[0]), Conversions.ToDouble(values[1]), Conversions.ToDouble(values[2]) };

                            values = readfields(sr);
                            vlakPar.r2 = new double[] { Conversions.ToDouble(values[0]), Conversions.ToDouble(values[1]), Conversions.ToDouble(values[2]) };

                            values = readfields(sr);
                            vlakPar.r3 = new double[] { Conversions.ToDouble(values[0]), Conversions.ToDouble(values[1]), Conversions.ToDouble(values[2]) };

                            values = readfields(sr);
                            // The parameter array takes as many values as the line holds, so its
                            // length can differ per surface.
                            vlakPar.param = new double[Information.UBound(values, 1) + 1];
                            for (int j = 0; j <= Information.UBound(values, 1); j++)
                            {
                                vlakPar.param[j] = Conversions.ToDouble(values[j]);
                            }



                            values = readfields(sr);
                            // Save modes: 0 none, 1 deposition on an N1 by N2 grid, 2 individual
                            // particle data, 3 both with the grid.
                            if (Conversions.ToInteger(values[0]) == 0)
                            {
                                vlakPar.opslaanDepositie = false;
                                vlakPar.saveIndividualParticleData = false;
                            }
                            else if (Conversions.ToInteger(values[0]) == 1)
                            {
                                vlakPar.opslaanDepositie = true;
                                vlakPar.N1 = Conversions.ToInteger(values[1]);
                                vlakPar.N2 = Conversions.ToInteger(values[2]);
                                vlakPar.saveIndividualParticleData = false;
                            }
                            else if (Conversions.ToInteger(values[0]) == 2)
                            {
                                vlakPar.saveIndividualParticleData = true;
                                vlakPar.opslaanDepositie = false;
                            }
                            else if (Conversions.ToInteger(values[0]) == 3)
                            {
                                vlakPar.opslaanDepositie = true;
                                vlakPar.saveIndividualParticleData = true;
                                vlakPar.N1 = Conversions.ToInteger(values[1]);
                                vlakPar.N2 = Conversions.ToInteger(values[2]);
                            }
                            else
                            {
                                // An unknown mode is only logged; the surface is still added with
                                // both flags off.
                                runlog.AppendFormat("Bad input on line {0}, value for surface data collection should either be 0, 1, 2 or 3.", lineNr).AppendLine();
                            }


                            opVoorlijst.Add(vlakPar);
                            values = readfields(sr);
                        }

                        vp.vlakkenPar = opVoorlijst.ToArray();
                    }
                    else
                    {
                        runlog.AppendFormat("Improperly formulated input on line {0}, rest of object is skipped", lineNr).AppendLine();

                        // Skips lines up to the first one starting with } or the end of the
                        // stream.
                        while (!sr.EndOfStream & Operators.CompareString(readfields(sr)[0], "}", false) != 0) { }
                        return false;
                    }
                }
                return true;
            }
            catch (Exception)
            {
                runlog.AppendFormat("Improperly formulated input on line {0}, rest of object is skipped", lineNr);

                while (!sr.EndOfStream & Operators.CompareString(readfields(sr)[0], "}", false) != 0) { }
                return false;
            }
        }
        #endregion
        #endregion
        #region "NonGUI"
        /// <summary>
        /// Scans from index 1, since index 0 holds the application path. -i/--input, -o/--output
        /// and -b/--base store the next argument under their long name; a missing value or a
        /// repeated option raises an exception that shows a message box and skips two places. The
        /// first unknown argument is stored with value "0" and ends the scan: app -i a.sin -x -o
        /// out gives --input a.sin and -x 0, with -o out ignored.
        /// </summary>
        public static Dictionary<string, string> ParseCmdLineArgs(string[] args)
        {
            var argDictionary = new Dictionary<string, string>();

            int i = 1; // argument index 0 is application path...
            while (i < args.Count())
            {
                string arg = args[i];
                if (arg == "-i" || arg == "--input")
                {
                    try
                    {
                        argDictionary.Add("--input", args[i + 1]);
                        i = i + 2;
                    }
                    catch (Exception)
                    {
                        Interaction.MsgBox("no path to input file given", MsgBoxStyle.OkOnly);
                        i = i + 2;
                    }
                }
                else if (arg == "-o" || arg == "--output")
                {
                    try
                    {
                        argDictionary.Add("--output", args[i + 1]);
                        i = i + 2;
                    }
                    catch (Exception)
                    {
                        Interaction.MsgBox("no output folder given", MsgBoxStyle.OkOnly);
                        i = i + 2;
                    }
                }
                else if (arg == "-b" || arg == "--base")
                {
                    try
                    {
                        argDictionary.Add("--base", args[i + 1]);
                        i = i + 2;
                    }
                    catch (Exception)
                    {
                        Interaction.MsgBox("no base folder given", MsgBoxStyle.OkOnly);
                        i = i + 2;
                    }
                }
                else
                {
                    argDictionary.Add(args[i], Conversions.ToString(0));
                    i = args.Count();
                }
            }

            return argDictionary;
        }
        #endregion

        #region Logging
        /// <summary>
        /// Asynchronous runs collect the text in runlog for errorlog; console runs print it
        /// immediately and keep no copy.
        /// </summary>
        private static void WriteToLog(string text)
        {
            if (runsAsync)
            {
                runlog.AppendLine(text);
            }
            else
            {
                Console.WriteLine(text);
            }
        }

        /// <summary>
        /// Same routing for a composite format string, with the arguments filled in by standard
        /// String.Format rules.
        /// </summary>
        private static void WriteToLog(string format, params object[] text)
        {
            if (runsAsync)
            {
                runlog.AppendFormat(format, text).AppendLine();
            }
            else
            {
                Console.WriteLine(format, text);
            }
        }
        #endregion
    }
}
