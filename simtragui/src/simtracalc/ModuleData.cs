/*
 * Collects the per-particle results of a particle transport simulation into shared static
 * histograms and buffers, then writes them as tab-delimited text files under
 * SIMTRAcalculation.outputpad. initialisatieDataVerzameling must run first: it sizes every
 * histogram and buffer from the moduleConfiguratie and ModuleBegin settings and resets firstSave.
 * The per-particle methods read the current particle state from ModuleTrans fields: beginData
 * starts a particle, BotsingData counts a collision, overgangData records a zone transition,
 * updateBaanInfo adds cell-grid residence data for a flight segment, and opslaanBaan copies a
 * finished trajectory into banen. wegschrijvenData may be called more than once. Its first call
 * overwrites the row files, later calls append the rows buffered since then, and histogram files
 * are rewritten each time from totals that keep growing.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Text;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using simtracalc.My;

namespace simtracalc
{
    /// <summary>
    /// All members are static, so one set of histograms, buffers and counters is shared by the
    /// whole run, and the per-particle counters hold the values of one particle at a time.
    /// </summary>
    public sealed class ModuleData
    {
        #region Options and parameters
        // Chamber wall properties
        internal static int Ncham_x;
        /// <summary>
        /// Cell counts per chamber surface; each pair gives the first two dimensions of a Hcham
        /// histogram (x, y, z grids for the flat walls, theta by z for the cylinder mantle, rho
        /// bins for Hrho).
        /// </summary>
        internal static int Ncham_y;
        internal static int Ncham_z;
        internal static int Ncham_theta;
        internal static int Ncham_rho;
        /// <summary>
        /// Indexed like Hcham; only walls whose flag is true get a directory and output files in
        /// wegschrijvenData, so it needs at least as many entries as Hcham has walls.
        /// </summary>
        internal static bool[] saveDepCham;
        /// <summary>
        /// Turns on the cell-grid arrays; they are allocated only for cuboid and cylinder chambers,
        /// and updateBaanInfo fills them only for cuboid ones.
        /// </summary>
        internal static bool dichtheidsData;
        /// <summary>
        /// Cell widths of the density grid, computed in initialisatieDataVerzameling as chamber
        /// extent divided by the matching Ncel count.
        /// </summary>
        internal static double delta_xcel;
        internal static double delta_ycel;
        internal static double delta_zcel;
        /// <summary>
        /// When true, banen is allocated, beginData and BotsingData fill baan, and wegschrijvenData
        /// writes trajectories.txt.
        /// </summary>
        internal static bool outputBanen;
        /// <summary>
        /// When true, overgangData records zone transitions and the depositie, deeltjesII and
        /// deeltjesIII buffers are allocated with one row per simulated particle.
        /// </summary>
        internal static bool depAlles;
        /// <summary>
        /// Number of density cells per axis; each must be positive, since the cell widths are
        /// divided by them.
        /// </summary>
        internal static int Ncel_x;
        internal static int Ncel_y;
        internal static int Ncel_z;

        // detector properties
        internal static int Nx_det = 10;
        internal static int Ny_det = 10;
        internal static bool saveDepDet;
        /// <summary>
        /// When true, deeltjesGroepData and index_dGD are allocated for each detector of the
        /// selected group.
        /// </summary>
        internal static bool detectorSaveInd;
        #endregion
        #region Simulated particles, transport through vacuum chamber
        /// <summary>
        /// Written raw into transition rows and as the first value of baan[0], and as deeltjeNr + 1
        /// in histogram headers and trajectory files.
        /// </summary>
        internal static int deeltjeNr;
        /// <summary>
        /// Binned by beginData as Int(ksi * Ni_ksi), so values in [0, 1) land in a bin and others
        /// are dropped; the output file labels it cos(theta).
        /// </summary>
        internal static double ksi;
        /// <summary>
        /// Collision count of the current particle: reset by beginData, raised by BotsingData, used
        /// as the row index into baan and as the size of a stored trajectory.
        /// </summary>
        internal static int aantalBotsingen;
        /// <summary>
        /// With the next two fields: path length, total scattering angle and flight time of the
        /// current particle; beginData zeroes them and overgangData copies them into transition
        /// rows.
        /// </summary>
        internal static double afgelegdeWeg;
        internal static double totaleVerstrooiingshoek;
        internal static double reisTijd;
        #endregion
        #region Properties of particles in chamber
        // Initial angular distribution: data and histogram
        internal static double[][] tabelBeginData;
        // histogram initial angle with respect to normal on sputter surface
        internal static int[] Hi_ksi;
        /// <summary>
        /// Number of angle bins, set to 100 by initialisatieDataVerzameling.
        /// </summary>
        internal static int Ni_ksi;
        // histogram initial particle energies
        internal static int[] Hi_E;
        /// <summary>
        /// Energy histogram size: Ni_E bins spread evenly in log10(E) between log10Ei_min and
        /// log10Ei_max.
        /// </summary>
        internal static int Ni_E;
        internal static double log10Ei_min;
        internal static double log10Ei_max;
        // Initial data of particles
        internal static double[] vertrekDatadeeltje;
        // deposition in Zone II
        internal static double[][] deeltjesII;
        internal static int M_DeeltjesII;
        /// <summary>
        /// Next free row of deeltjesII; each transition row stored there raises it by one.
        /// </summary>
        internal static int indexII;
        // deposition in Zone III
        internal static double[][] deeltjesIII;
        internal static int M_DeeltjesIII;
        /// <summary>
        /// Next free row of deeltjesIII, raised by one per stored row.
        /// </summary>
        internal static int indexIII;
        // deposition at all positions in chamber
        public static double[][] depositie;
        /// <summary>
        /// Next free row of depositie; wegschrijvenData writes rows 0 to indexDep - 1 and then
        /// resets it to zero.
        /// </summary>
        internal static int indexDep;
        /// <summary>
        /// Last filled row of depositie at the latest save, indexDep - 1.
        /// </summary>
        internal static int M_Dep;
        /// <summary>
        /// Reset to zero by initialisatieDataVerzameling for magnetron source types.
        /// </summary>
        internal static int aantalTarget;
        // trajectories
        internal static double[][] baan;
        /// <summary>
        /// Highest row index baan can hold: 10000 after beginData, raised by 1000 each time
        /// updateBaan runs past it.
        /// </summary>
        internal static int grensbaan;
        /// <summary>
        /// Stored trajectories as [trajectory][point][value]; filled by opslaanBaan and written by
        /// writeTrajectoryData.
        /// </summary>
        internal static double[][][] banen;
        /// <summary>
        /// Next free slot of banen; reset to zero after each save.
        /// </summary>
        internal static int index_banen;
        internal static int M_banen;
        #endregion
        #region Properties of particles at detectors
        // Particle data at detectors
        internal static int[,] deeltjesDetector;
        internal static double[,] detectorData;
        internal static double[][][][] deeltjesGroepData;
        internal static int[] index_dGD;
        internal static int[] M_dGD;
        internal static double[][][] deeltjesDetectorData;
        internal static int M_dDD;
        internal static int index1;
        internal static int index2;
        #endregion
        #region Histograms for particle hits
        /// <summary>
        /// Histograms for particle hits at chamber surfaces.
        /// </summary>
        /// <remarks>
        /// The first two dimensions pertain to the hit position on the surface.
        /// The third dimension pertains to a description of the particles hitting the surface:
        /// 0: number of particles
        /// 1: total energy of arriving particles
        /// 2: total cosine incident angle of arriving particles
        /// 3: total number of collisions of arriving particles
        /// 4: total path length of arriving particles
        /// 5: total scattering angle of arriving particles
        /// 6: total time of flight of arriving particles
        /// </remarks>
        internal static double[][,,] Hcham;
        /// <summary>
        /// Magnetron surface histograms, one slot per entry of vlakkenlijst with the Hcham channel
        /// layout; slots of surfaces without opslaanDepositie stay null.
        /// </summary>
        internal static double[][,,] Hmag;
        /// <summary>
        /// Detector histograms as [position in selected group][surface], null where deposition is
        /// not saved.
        /// </summary>
        internal static double[][][,,] Hdet;
        /// <summary>
        /// Extra-object histograms as [object][surface], null where deposition is not saved.
        /// </summary>
        internal static double[][][,,] Hextra;
        /// <summary>
        /// Radial histogram for the planar monitor: Ncham_rho bins by the seven channels.
        /// </summary>
        internal static double[,] Hrho;
        // Sputter density within the plasma volume
        internal static double[][] deeltjesSubstraat;
        /// <summary>
        /// Next free row of deeltjesSubstraat, set to zero when the buffer is allocated.
        /// </summary>
        internal static int index_substraat;
        internal static int M_substraat;
        /// <summary>
        /// Accumulates the residence time per cell, and the vsdrift and Eave arrays their
        /// time-weighted sums. The save writes the time per simulated particle and the averages.
        /// </summary>
        internal static double[, ,] dichtheidSputter;
        /// <summary>
        /// Time-weighted sums of the drift velocity components per cell; wegschrijvenData divides
        /// them by the cell's dichtheidSputter total.
        /// </summary>
        internal static double[, ,] vsdrift_x;
        internal static double[, ,] vsdrift_y;
        internal static double[, ,] vsdrift_z;
        /// <summary>
        /// Time-weighted sums of m_s times a squared velocity component, divided by a fixed
        /// constant; averaged the same way as the drift velocities.
        /// </summary>
        internal static double[, ,] Eave_x;
        internal static double[, ,] Eave_y;
        internal static double[, ,] Eave_z;
        // Error tracking
        internal static int[][] errorDeeltjes;
        internal static int indexError;
        internal static int M_errorDeeltjes;
        internal static string[] errorBoodschappen;
        #endregion
        #region Individual data
        // headers for the individual data files
        private static string particleDataHeader = "particle no.\tstartpos_x (m)\tstartpos_y (m)\tstartpos_z (m)\tpos_x (m)\tpos_y (m)\tpos_z (m)\tlocal_1 (m)\tlocal_2\tlocal_3\tnvec_x\tnvec_y\tnvec_z\tnvec_a\tnvec_b\tnvec_c\tE (eV)\tKsi\t# coll\tpath(m)\ttotal scat angle (rad)\tflight time(s)";
        /// <summary>
        /// Column names matching the twelve values of each transition row built in overgangData.
        /// </summary>
        internal static string transitionDataHeader = "no.\tpos_x\tpos_y\tpos_z\tE (eV)\tn_x\tn_y\tn_z\tN coll\ttraveldist (m)\tscat angle (rad)\ttravel time";
        // the names of the data categories
        private static string[] chamberWallNames;
        // chamber individual data
        internal static bool saveChamberIndiData;
        /// <summary>
        /// One list of per-particle rows per chamber wall, indexed like Hcham; wegschrijvenData
        /// writes each list to the wall's ParticleData.txt and then empties it.
        /// </summary>
        internal static List<List<double[]>> chamberWallIndividualData = new List<List<double[]>>();
        #endregion
        /// <summary>
        /// Decides append mode: the first wegschrijvenData call after initialisatieDataVerzameling
        /// overwrites the row files, later calls append to them.
        /// </summary>
        private static bool firstSave = true;
        /// <summary>
        /// UTF-8 without a byte-order mark, shared by the writers that do not build their own
        /// encoding.
        /// </summary>
        private static UTF8Encoding utf8nobom = new UTF8Encoding(false);

        /// <summary>
        /// Allocates every histogram and buffer for the run, so it must run after the chamber,
        /// source, object and detector settings and the N, Ncel and flag fields are set, and before
        /// any data is recorded. Sizes are written as upper bound + 1, so n - 1 + 1 gives n
        /// elements with indices 0 to n - 1; a third dimension of 7 holds the channels listed on
        /// Hcham.
        /// </summary>
        public static void initialisatieDataVerzameling()
        {
            // The chamber type fixes how many wall histograms exist and the directory name of
            // each.
            switch (moduleConfiguratie.type_kamer)
            {
                case kamerType.cuboid:
                    // Six walls in order xmin, xmax, ymin, ymax, zmin, zmax; each pair of opposite
                    // walls uses the two cell counts of its plane.
                    Hcham = new double[6 - 1 + 1][,,];  // index -> chamber surfaces
                                                        // yz surfaces
                    Hcham[0] = new double[Ncham_y - 1 + 1, Ncham_z - 1 + 1, 7 - 1 + 1];
                    Hcham[1] = new double[Ncham_y - 1 + 1, Ncham_z - 1 + 1, 7 - 1 + 1];
                    // xz surfaces
                    Hcham[2] = new double[Ncham_x - 1 + 1, Ncham_z - 1 + 1, 7 - 1 + 1];
                    Hcham[3] = new double[Ncham_x - 1 + 1, Ncham_z - 1 + 1, 7 - 1 + 1];
                    // xy surfaces
                    Hcham[4] = new double[Ncham_x - 1 + 1, Ncham_y - 1 + 1, 7 - 1 + 1];
                    Hcham[5] = new double[Ncham_x - 1 + 1, Ncham_y - 1 + 1, 7 - 1 + 1];
                    // names of the chamber wall sections
                    chamberWallNames = new string[6] { "xmin", "xmax", "ymin", "ymax", "zmin", "zmax" };
                    // create lists to hold the individual data
                    for (int i = 0; i <= 5; i++)
                        chamberWallIndividualData.Add(new List<double[]>());
                    break;
                // Two end caps on the x by y grid plus the mantle on a theta by z grid.
                case kamerType.cylinder:
                    Hcham = new double[3 - 1 + 1][,,];  // index -> chamber surfaces
                                                        // zmin and zmax surfaces
                    Hcham[0] = new double[Ncham_x - 1 + 1, Ncham_y - 1 + 1, 7 - 1 + 1];
                    Hcham[1] = new double[Ncham_x - 1 + 1, Ncham_y - 1 + 1, 7 - 1 + 1];
                    // mantel surface
                    Hcham[2] = new double[Ncham_theta - 1 + 1, Ncham_z - 1 + 1, 7 - 1 + 1];
                    // names of the chamber wall sections
                    chamberWallNames = new string[3] { "zmin", "zmax", "mantle" };
                    // create lists to hold the individual data
                    for (int i = 0; i <= 2; i++)
                        chamberWallIndividualData.Add(new List<double[]>());
                    break;
                // No wall histograms or names are made for this type or the next, and
                // wegschrijvenData skips the chamber block for both.
                case kamerType.annular:
                    // no data collection yet
                    break;
                case kamerType.frustrum:
                    break;
                // One monitor histogram plus the radial Hrho histogram; eight individual-data
                // lists are made, but only index 0 has a name and is written.
                case kamerType.planarmonitor:
                    Hcham = new double[1][,,];  // index -> chamber surfaces
                    Hcham[0] = new double[Ncham_x - 1 + 1, Ncham_y - 1 + 1, 7 - 1 + 1];
                    Hrho = new double[Ncham_rho - 1 + 1 , 7 - 1 + 1];
                    chamberWallNames = new string[1] { "monitor" };
                    // one list per face (1 to 8); only the monitor (face 1) is written
                    for (int i = 0; i <= 7; i++)
                        chamberWallIndividualData.Add(new List<double[]>());
                    break;
            }

            // Magnetron surface histograms exist only for source types 1 to 3.
            if (ModuleBegin.sourceType == 1 | ModuleBegin.sourceType == 2 | ModuleBegin.sourceType == 3)
            {
                // define the magnetron histogram sizes
                Hmag = new double[ModuleBegin.magnetron.vlakkenlijst.GetUpperBound(0) + 1][,,];
                // A surface whose deposition is not saved leaves its Hmag slot null, so readers
                // check opslaanDepositie before touching it.
                for (int j = 0; j <= ModuleBegin.magnetron.vlakkenlijst.GetUpperBound(0); j++)
                {
                    // only use histograms for regions where the depositions are saved
                    if (ModuleBegin.magnetron.vlakkenlijst[j].opslaanDepositie)
                    {
                        Hmag[j] = new double[ModuleBegin.magnetron.vlakkenlijst[j].N_1 - 1 + 1, ModuleBegin.magnetron.vlakkenlijst[j].N_2 - 1 + 1, 7 - 1 + 1];
                    }
                }

                aantalTarget = 0;
            }

            // define the extraVoorwerpen histograms
            Hextra = new double[moduleConfiguratie.N_extraVoorwerpen - 1 + 1][][,,];
            // With no extra objects Hextra is an empty array and this loop does not run.
            for (int layersIndex = 0; layersIndex <= moduleConfiguratie.N_extraVoorwerpen - 1; layersIndex++)
            {
                // One slot per plane of the object.
                Hextra[layersIndex] = new double[moduleConfiguratie.extraVoorwerpen[layersIndex].vlakkenlijst.GetUpperBound(0) + 1][,,];
                for (int planesIndex = 0; planesIndex <= moduleConfiguratie.extraVoorwerpen[layersIndex].vlakkenlijst.GetUpperBound(0); planesIndex++)
                {
                    // only use histograms for regions where the depositions are saved
                    if (moduleConfiguratie.extraVoorwerpen[layersIndex].vlakkenlijst[planesIndex].opslaanDepositie)
                    {
                        Hextra[layersIndex][planesIndex] = new double[moduleConfiguratie.extraVoorwerpen[layersIndex].vlakkenlijst[planesIndex].N_1 - 1 + 1, moduleConfiguratie.extraVoorwerpen[layersIndex].vlakkenlijst[planesIndex].N_2 - 1 + 1, 7 - 1 + 1];
                    }
                }
            }

            // Separate substrate history keeping:
            if (moduleConfiguratie.metSubstraat)
            {
                // One row per particle up to a cap: Min(Nsim - 1, 1000000) + 1 rows, e.g. Nsim =
                // 5,000,000 gives 1,000,001 rows and Nsim = 200 gives 200.
                deeltjesSubstraat = new double[Math.Min(ModuleBegin.Nsim - 1, 1000000) + 1][];
                index_substraat = 0;
            }

            // 100 angle bins, each 0.01 wide in ksi.
            Ni_ksi = 100;

            Hi_ksi = new int[Ni_ksi - 1 + 1];

            // Energy bins span 10^-2 to 10^3 eV in 50 bins, ten per decade.
            log10Ei_min = -2d;
            log10Ei_max = 3d;
            Ni_E = 50;
            Hi_E = new int[Ni_E - 1 + 1];

            if (depAlles)
            {
                // Sized for Nsim rows.
                depositie = new double[ModuleBegin.Nsim - 1 + 1][];
                indexDep = 0;

                // deeltjesII exists only when zone II is used; overgangData checks the same flag
                // before writing to it.
                if (ModuleTrans.isZoneII)
                {
                    deeltjesII = new double[ModuleBegin.Nsim - 1 + 1][];
                    indexII = 0;
                }

                deeltjesIII = new double[ModuleBegin.Nsim - 1 + 1][];
                indexIII = 0;
            }

            if (outputBanen)
            {
                // Nsim + 1 slots; index_banen is reset at each save.
                banen = new double[ModuleBegin.Nsim + 1][][];
                index_banen = 0;
            }

            // The density grid spans the chamber's x_min..x_max, y_min..y_max and z_min..z_max
            // box.
            if (dichtheidsData && (moduleConfiguratie.type_kamer == kamerType.cuboid | moduleConfiguratie.type_kamer == kamerType.cylinder))
            {
                // Example: x_min = 0, x_max = 0.5 m and Ncel_x = 50 give cells 0.01 m wide.
                delta_xcel = (moduleConfiguratie.x_max - moduleConfiguratie.x_min) / Ncel_x;
                delta_ycel = (moduleConfiguratie.y_max - moduleConfiguratie.y_min) / Ncel_y;
                delta_zcel = (moduleConfiguratie.z_max - moduleConfiguratie.z_min) / Ncel_z;

                dichtheidSputter = new double[Ncel_x - 1 + 1, Ncel_y - 1 + 1, Ncel_z - 1 + 1];
                vsdrift_x = new double[Ncel_x - 1 + 1, Ncel_y - 1 + 1, Ncel_z - 1 + 1];
                vsdrift_y = new double[Ncel_x - 1 + 1, Ncel_y - 1 + 1, Ncel_z - 1 + 1];
                vsdrift_z = new double[Ncel_x - 1 + 1, Ncel_y - 1 + 1, Ncel_z - 1 + 1];
                Eave_x = new double[Ncel_x - 1 + 1, Ncel_y - 1 + 1, Ncel_z - 1 + 1];
                Eave_y = new double[Ncel_x - 1 + 1, Ncel_y - 1 + 1, Ncel_z - 1 + 1];
                Eave_z = new double[Ncel_x - 1 + 1, Ncel_y - 1 + 1, Ncel_z - 1 + 1];
            }

            // opname deeltjes per detectorgroep
            if (moduleConfiguratie.metDetectoren)
            {
                // The selected group NrGroep decides which detectors get histograms; its entries
                // are 1-based detector numbers, hence the vIndex - 1 lookups below.
                moduleConfiguratie.aantalDetInGroep = moduleConfiguratie.groepen[moduleConfiguratie.NrGroep].Length;
                if (detectorSaveInd)
                {
                    deeltjesGroepData = new double[moduleConfiguratie.aantalDetInGroep - 1 + 1][][][];
                    index_dGD = new int[moduleConfiguratie.aantalDetInGroep - 1 + 1];
                    for (int det_index = 0; det_index <= moduleConfiguratie.aantalDetInGroep - 1; det_index++)
                    {
                        // Each detector gets Round((Nsim - 1) / 100) + 1 slots, e.g. Nsim = 10000
                        // gives Round(99.99) + 1 = 101.
                        deeltjesGroepData[det_index] = new double[(int)Math.Round((ModuleBegin.Nsim - 1) / 100d) + 1][][];
                    }
                }

                // Hdet is indexed by position in the group, not by detector number.
                Hdet = new double[moduleConfiguratie.aantalDetInGroep - 1 + 1][][,,];

                // details: index group, index detector in group, N1, N2, dim 5
                for (int det_index = 0; det_index <= moduleConfiguratie.aantalDetInGroep - 1; det_index++)
                {
                    int vIndex = moduleConfiguratie.groepen[moduleConfiguratie.NrGroep][det_index];
                    Hdet[det_index] = new double[moduleConfiguratie.detectoren[vIndex - 1].vlakkenlijst.GetUpperBound(0) + 1][,,];
                    for (int aktIndex = 0; aktIndex <= moduleConfiguratie.detectoren[vIndex - 1].vlakkenlijst.GetUpperBound(0); aktIndex++)
                    {
                        if (moduleConfiguratie.detectoren[vIndex - 1].vlakkenlijst[aktIndex].opslaanDepositie)
                        {
                            Hdet[det_index][aktIndex] = new double[moduleConfiguratie.detectoren[vIndex - 1].vlakkenlijst[aktIndex].N_1 - 1 + 1, moduleConfiguratie.detectoren[vIndex - 1].vlakkenlijst[aktIndex].N_2 - 1 + 1, 7 - 1 + 1];
                        }
                    }
                }
            }

            // So the next wegschrijvenData call overwrites its row files instead of appending.
            firstSave = true;
        }

        /// <summary>
        /// Writes everything collected so far. Histogram files are rebuilt each call from the
        /// running totals, with per-particle averages made in copies, while buffered rows are
        /// appended after the first call and their buffers emptied. Headers carry deeltjeNr + 1 as
        /// the particle count, so deeltjeNr must be current before calling.
        /// </summary>
        public static void wegschrijvenData()
        {
            string path;
            string delimiter = "\t";
            // Output file name for each histogram channel 0 to 6; toplineData gives the matching
            // description for the header line.
            string[] columns = new string[7] { "N", "E", "Ksi", "NColl", "Path", "ScatAngle", "Fligth" };
            string[] toplineData = { "Number of arriving particles", "average energy of arriving particles (eV)", "average cosine incident angle", "average number of collisions", "average path length(m)", "average total scattered angle (rad)", "average time of flight (s)" };
            bool append;
            if (firstSave)
            {
                append = false;
                firstSave = false;
            }
            else
            {
                append = true;
            }

            // write chamber data
            string chamberdepdir = System.IO.Path.Combine(SIMTRAcalculation.outputpad, "depositionChamber");
            // Only these chamber types allocate Hcham and chamberWallNames.
            if (moduleConfiguratie.type_kamer == kamerType.cuboid | moduleConfiguratie.type_kamer == kamerType.cylinder | moduleConfiguratie.type_kamer == kamerType.planarmonitor)
            {
                for (int i = 0; i <= Information.UBound(Hcham, 1); i++)
                {
                    string chamberWallDir = System.IO.Path.Combine(chamberdepdir, chamberWallNames[i]);
                    if (saveDepCham[i])
                    {
                        if (!MyProject.Computer.FileSystem.DirectoryExists(chamberWallDir))
                            MyProject.Computer.FileSystem.CreateDirectory(chamberWallDir);

                        // make averaged deposition data

                        double[,,] Hgem = (double[,,])Hcham[i].Clone();
                        for (int i_chamber = 0; i_chamber <= Information.UBound(Hgem, 1); i_chamber++)
                        {
                            for (int j_chamber = 0; j_chamber <= Information.UBound(Hgem, 2); j_chamber++)
                            {
                                // Channels 1 to 6 of a copy are turned from totals into
                                // per-particle averages, while channel 0 keeps the count. Empty
                                // cells keep their zeros. Hcham itself keeps the totals, so a
                                // later batch adds to them and the next save averages again.
                                if (Hgem[i_chamber, j_chamber, 0] != 0d)
                                {
                                    for (int k_chamber = 1; k_chamber <= 6; k_chamber++)
                                        Hgem[i_chamber, j_chamber, k_chamber] = Hgem[i_chamber, j_chamber, k_chamber] / Hgem[i_chamber, j_chamber, 0];
                                }
                            }
                        }

                        if (saveChamberIndiData)
                        {
                            // write the individual data:
                            string bestand = System.IO.Path.Combine(chamberWallDir, string.Format("{0}.txt", "ParticleData"));
                            // The list is copied into an array for wegschrijvenArray; an empty
                            // list gives a zero-length array, so only the header is written, and
                            // only when not appending.
                            double[][] arrayTemp = new double[chamberWallIndividualData[i].Count - 1 + 1][];
                            int j = 0;
                            foreach (var particleData in chamberWallIndividualData[i])
                            {
                                arrayTemp[j] = particleData;
                                j = j + 1;
                            }

                            wegschrijvenArray(arrayTemp, bestand, "\t", particleDataHeader, append);
                            // Emptied so the next save appends only rows added after this one.
                            chamberWallIndividualData[i].Clear();
                        }

                        // Channel files are opened with append false, since Hgem already holds the
                        // totals for all particles so far.
                        for (int j_chamber = 0; j_chamber <= 6; j_chamber++)
                        {
                            string bestand = System.IO.Path.Combine(chamberWallDir, string.Format("{0}.txt", columns[j_chamber]));
                            using (var bestandstream = MyProject.Computer.FileSystem.OpenTextFileWriter(bestand, false, utf8nobom))
                            {
                                int col_aantal = Information.UBound(Hgem, 1) + 1;
                                int row_aantal = Information.UBound(Hgem, 2) + 1;
                                // Header: first-dimension size, second-dimension size, particle
                                // count and the channel's description.
                                bestandstream.WriteLine(Conversions.ToString(col_aantal) + "\t" + Conversions.ToString(row_aantal) + "\t" + Conversions.ToString(deeltjeNr + 1) + "\t" + toplineData[j_chamber]);
                                int numCols = col_aantal - 1;
                                // One line per first-dimension index; every value but the last
                                // ends in a tab, e.g. a 3 by 4 grid gives 3 lines of 4 values.
                                for (int irow = 0; irow <= numCols; irow++)
                                {
                                    int numCols1 = row_aantal - 2;
                                    for (int icol = 0; icol <= numCols1; icol++)
                                        bestandstream.Write(Conversions.ToString(Hgem[irow, icol, j_chamber]) + "\t");
                                    bestandstream.Write(Hgem[irow, row_aantal - 1, j_chamber]);
                                    bestandstream.Write("\r\n");
                                }
                            }
                        }
                    }
                }
            }

            // write data per magnetron group
            string magdepdir = System.IO.Path.Combine(SIMTRAcalculation.outputpad, "depositionMagnetron");
            if (ModuleBegin.sourceType == 1 | ModuleBegin.sourceType == 2 | ModuleBegin.sourceType == 3)
            {
                for (int magIndex = 0; magIndex <= Information.UBound(Hmag, 1); magIndex++)
                {
                    // The directory is named after the surface's Name, so surfaces with the same
                    // name share a directory.
                    string magSurfaceDir = System.IO.Path.Combine(magdepdir, ModuleBegin.magnetron.vlakkenlijst[magIndex].Name);
                    // Only surfaces with a histogram are averaged and written, since Hmag holds
                    // null for the rest.
                    if (ModuleBegin.magnetron.vlakkenlijst[magIndex].opslaanDepositie)
                    {
                        if (!MyProject.Computer.FileSystem.DirectoryExists(magSurfaceDir))
                            MyProject.Computer.FileSystem.CreateDirectory(magSurfaceDir);

                        // make averaged deposition data, in a copy as for the chamber walls
                        double[,,] Hgem = (double[,,])Hmag[magIndex].Clone();
                        for (int i_mag = 0; i_mag <= Information.UBound(Hgem, 1); i_mag++)
                        {
                            for (int j_mag = 0; j_mag <= Information.UBound(Hgem, 2); j_mag++)
                            {
                                if (Hgem[i_mag, j_mag, 0] != 0d)
                                {
                                    for (int k_mag = 1; k_mag <= 6; k_mag++)
                                        Hgem[i_mag, j_mag, k_mag] = Hgem[i_mag, j_mag, k_mag] / Hgem[i_mag, j_mag, 0];
                                }
                            }
                        }

                        for (int j_mag = 0; j_mag <= 6; j_mag++)
                        {
                            string bestand = System.IO.Path.Combine(magSurfaceDir, string.Format("{0}.txt", columns[j_mag]));
                            using (var bestandstream = MyProject.Computer.FileSystem.OpenTextFileWriter(bestand, false, utf8nobom))
                            {
                                int col_aantal = Information.UBound(Hgem, 1) + 1;
                                int row_aantal = Information.UBound(Hgem, 2) + 1;
                                bestandstream.WriteLine(Conversions.ToString(col_aantal) + "\t" + Conversions.ToString(row_aantal) + "\t" + Conversions.ToString(deeltjeNr + 1) + "\t" + toplineData[j_mag]);
                                int numRows = col_aantal - 1;
                                for (int irow = 0; irow <= numRows; irow++)
                                {
                                    int numCols = row_aantal - 2;
                                    for (int icol = 0; icol <= numCols; icol++)
                                        bestandstream.Write(Conversions.ToString(Hgem[irow, icol, j_mag]) + "\t");
                                    bestandstream.Write(Hgem[irow, row_aantal - 1, j_mag]);
                                    bestandstream.Write("\r\n");
                                }
                            }
                        }

                        // launchHitCells writes LaunchAndHitCells.txt into the surface directory.
                        ModuleBegin.magnetron.vlakkenlijst[magIndex].launchHitCells.WriteToFile(Path.Combine(magSurfaceDir, string.Format("{0}", "LaunchAndHitCells.txt")));
                    }

                    // write the individual data if needed
                    if (ModuleBegin.magnetron.vlakkenlijst[magIndex].saveIndividualParticleData)
                    {
                        // Individual data is written whether or not opslaanDepositie is set, so
                        // the directory is made here too if needed.
                        if (!MyProject.Computer.FileSystem.DirectoryExists(magSurfaceDir))
                            MyProject.Computer.FileSystem.CreateDirectory(magSurfaceDir);

                        // ParticleData.txt starts with particleDataHeader on the first save and
                        // grows by the new rows at each later save.
                        string bestand = System.IO.Path.Combine(magSurfaceDir, string.Format("{0}.txt", "ParticleData"));
                        double[][] arrayTemp = new double[ModuleBegin.magnetron.vlakkenlijst[magIndex].particleData.Count - 1 + 1][];
                        int j = 0;
                        foreach (var particleData in ModuleBegin.magnetron.vlakkenlijst[magIndex].particleData)
                        {
                            arrayTemp[j] = particleData;
                            j = j + 1;
                        }

                        wegschrijvenArray(arrayTemp, bestand, "\t", particleDataHeader, append);
                        // Emptied so the next save appends only new rows.
                        ModuleBegin.magnetron.vlakkenlijst[magIndex].particleData.Clear();
                    }
                }
            }

            if (depAlles)
            {
                // Only the filled rows are written, from a trimmed copy, so depositie keeps room
                // for every particle. The index is then reset so the next batch starts from slot 0
                // and, with append on, is added after the rows already written.
                M_Dep = indexDep - 1;
                double[][] depositieBatch = depositie;
                // Array.Resize puts a new array of M_Dep + 1 rows in the local variable and leaves
                // depositie untouched; e.g. indexDep = 3 gives rows 0 to 2, and indexDep = 0 gives
                // an empty array, so only the header is written on a first save.
                Array.Resize(ref depositieBatch, M_Dep + 1);
                path = System.IO.Path.Combine(SIMTRAcalculation.outputpad, "deposition.txt");
                wegschrijvenArray(depositieBatch, path, delimiter, "particleNr\tobject\tplane\tx(m)\ty(m)\tz(m)\tE(eV)\tKsi\t# coll\tpath(m)\ttotal scat angle (rad)\tflight time(s)", append);
                indexDep = 0;
            }

            // write local collision density distribution

            if (dichtheidsData)
            {
                // Cell-grid output goes to its own directory.
                string densitySputterdir = System.IO.Path.Combine(SIMTRAcalculation.outputpad, "densityData");
                if (!MyProject.Computer.FileSystem.DirectoryExists(densitySputterdir))
                    MyProject.Computer.FileSystem.CreateDirectory(densitySputterdir);
                // The averages are made in copies, so the totals go on adding up over later
                // batches.
                double[,,] dichtheid = (double[,,])dichtheidSputter.Clone();
                double[,,] vx = (double[,,])vsdrift_x.Clone(), vy = (double[,,])vsdrift_y.Clone(), vz = (double[,,])vsdrift_z.Clone();
                double[,,] Ex = (double[,,])Eave_x.Clone(), Ey = (double[,,])Eave_y.Clone(), Ez = (double[,,])Eave_z.Clone();
                for (int icell = 0; icell <= Ncel_x - 1; icell++)
                {
                    for (int jcell = 0; jcell <= Ncel_y - 1; jcell++)
                    {
                        for (int kcell = 0; kcell <= Ncel_z - 1; kcell++)
                        {
                            // Example: a cell with total time 2e-6 s and an x velocity sum of 1e-3
                            // m gives vx = 500 m/s; cells never visited get zeros rather than a
                            // division by zero.
                            if (dichtheidSputter[icell, jcell, kcell] != 0d)
                            {
                                // Divide velocities by density to get velocity components
                                vx[icell, jcell, kcell] = vsdrift_x[icell, jcell, kcell] / dichtheidSputter[icell, jcell, kcell];
                                vy[icell, jcell, kcell] = vsdrift_y[icell, jcell, kcell] / dichtheidSputter[icell, jcell, kcell];
                                vz[icell, jcell, kcell] = vsdrift_z[icell, jcell, kcell] / dichtheidSputter[icell, jcell, kcell];
                                // Divide energy by density to get average energy
                                Ex[icell, jcell, kcell] = Eave_x[icell, jcell, kcell] / dichtheidSputter[icell, jcell, kcell];
                                Ey[icell, jcell, kcell] = Eave_y[icell, jcell, kcell] / dichtheidSputter[icell, jcell, kcell];
                                Ez[icell, jcell, kcell] = Eave_z[icell, jcell, kcell] / dichtheidSputter[icell, jcell, kcell];
                            }
                            else
                            {
                                vx[icell, jcell, kcell] = 0;
                                vy[icell, jcell, kcell] = 0;
                                vz[icell, jcell, kcell] = 0;
                                Ex[icell, jcell, kcell] = 0;
                                Ey[icell, jcell, kcell] = 0;
                                Ez[icell, jcell, kcell] = 0;
                            }

                            // The velocity and energy sums are divided by the cell's raw total
                            // time; the time written is a per-particle value, divided by Nsim.
                            dichtheid[icell, jcell, kcell] = dichtheidSputter[icell, jcell, kcell] / ModuleBegin.Nsim;
                        }
                    }
                }

                path = System.IO.Path.Combine(densitySputterdir, "densitySputter.txt");
                // The three-dimensional writer always rewrites its file and starts it with the
                // three grid sizes.
                wegschrijvenArray(dichtheid, path, delimiter);
                path = System.IO.Path.Combine(densitySputterdir, "vsdriftx.txt");
                wegschrijvenArray(vx, path, delimiter);
                path = System.IO.Path.Combine(densitySputterdir, "vsdrifty.txt");
                wegschrijvenArray(vy, path, delimiter);
                path = System.IO.Path.Combine(densitySputterdir, "vsdriftz.txt");
                wegschrijvenArray(vz, path, delimiter);
                path = System.IO.Path.Combine(densitySputterdir, "Eavex.txt");
                wegschrijvenArray(Ex, path, delimiter);
                path = System.IO.Path.Combine(densitySputterdir, "Eavey.txt");
                wegschrijvenArray(Ey, path, delimiter);
                path = System.IO.Path.Combine(densitySputterdir, "Eavez.txt");
                wegschrijvenArray(Ez, path, delimiter);
            }

            // write particle trajectories
            if (outputBanen)
            {
                // The trajectories stored since the last save are written, and the index is reset
                // so the next batch fills banen from slot 0 and is appended after them.
                path = System.IO.Path.Combine(SIMTRAcalculation.outputpad, "trajectories.txt");
                // Writes banen slots 0 to index_banen - 1, in append mode after the first save.
                writeTrajectoryData(path, append);
                index_banen = 0;
            }

            // write deposition per extra object
            string extradepdir = System.IO.Path.Combine(SIMTRAcalculation.outputpad, "depositionDummyObjects");
            if (moduleConfiguratie.N_extraVoorwerpen != 0)
            {
                // Unlike the magnetron block, every object and plane gets a directory even when
                // nothing is saved for it.
                if (!MyProject.Computer.FileSystem.DirectoryExists(extradepdir))
                    MyProject.Computer.FileSystem.CreateDirectory(extradepdir);
                for (int layersIndex = 0; layersIndex <= Information.UBound(Hextra, 1); layersIndex++)
                {
                    // Named after the object's name, so objects with the same name share a
                    // directory.
                    string extraObjectDir = System.IO.Path.Combine(extradepdir, moduleConfiguratie.extraVoorwerpen[layersIndex].name);
                    if (!MyProject.Computer.FileSystem.DirectoryExists(extraObjectDir))
                        MyProject.Computer.FileSystem.CreateDirectory(extraObjectDir);
                    for (int plansIndex = 0; plansIndex <= Information.UBound(Hextra[layersIndex], 1); plansIndex++)
                    {
                        string extraObjectPlaneDir = System.IO.Path.Combine(extraObjectDir, moduleConfiguratie.extraVoorwerpen[layersIndex].vlakkenlijst[plansIndex].Name);
                        if (!MyProject.Computer.FileSystem.DirectoryExists(extraObjectPlaneDir))
                            MyProject.Computer.FileSystem.CreateDirectory(extraObjectPlaneDir);
                        if (moduleConfiguratie.extraVoorwerpen[layersIndex].vlakkenlijst[plansIndex].opslaanDepositie)
                        {
                            // Averaged in a copy, as for the walls and magnetron, so Hextra keeps
                            // its totals.
                            double[,,] Hgem = (double[,,])Hextra[layersIndex][plansIndex].Clone();
                            for (int iLocalHit = 0; iLocalHit <= Information.UBound(Hgem, 1); iLocalHit++)
                            {
                                for (int jLocalHit = 0; jLocalHit <= Information.UBound(Hgem, 2); jLocalHit++)
                                {
                                    if (Hgem[iLocalHit, jLocalHit, 0] != 0d)
                                    {
                                        for (int k_ExtraObject = 1; k_ExtraObject <= 6; k_ExtraObject++)
                                            Hgem[iLocalHit, jLocalHit, k_ExtraObject] = Hgem[iLocalHit, jLocalHit, k_ExtraObject] / Hgem[iLocalHit, jLocalHit, 0];
                                    }
                                }
                            }

                            for (int iFile = 0; iFile <= 6; iFile++)
                            {
                                string bestand = System.IO.Path.Combine(extraObjectPlaneDir, string.Format("{0}.txt", columns[iFile]));
                                using (var bestandstream = MyProject.Computer.FileSystem.OpenTextFileWriter(bestand, false, utf8nobom))
                                {
                                    int col_aantal = Information.UBound(Hgem, 1) + 1;
                                    int row_aantal = Information.UBound(Hgem, 2) + 1;
                                    // Same file layout as the wall and magnetron channel files.
                                    bestandstream.WriteLine(Conversions.ToString(col_aantal) + "\t" + Conversions.ToString(row_aantal) + "\t" + Conversions.ToString(deeltjeNr + 1) + "\t" + toplineData[iFile]);
                                    int numCols = col_aantal - 1;
                                    for (int icol = 0; icol <= numCols; icol++)
                                    {
                                        int numCols1 = row_aantal - 2;
                                        for (int irow = 0; irow <= numCols1; irow++)
                                            bestandstream.Write(Conversions.ToString(Hgem[icol, irow, iFile]) + "\t");
                                        bestandstream.Write(Hgem[icol, row_aantal - 1, iFile]);
                                        bestandstream.Write("\r\n");
                                    }
                                }
                            }

                            moduleConfiguratie.extraVoorwerpen[layersIndex].vlakkenlijst[plansIndex].launchHitCells.WriteToFile(Path.Combine(extraObjectPlaneDir, string.Format("{0}", "LaunchAndHitCells.txt")));
                        }

                        if (moduleConfiguratie.extraVoorwerpen[layersIndex].vlakkenlijst[plansIndex].saveIndividualParticleData)
                        {
                            if (!MyProject.Computer.FileSystem.DirectoryExists(extraObjectPlaneDir))
                                MyProject.Computer.FileSystem.CreateDirectory(extraObjectPlaneDir);

                            string bestand = System.IO.Path.Combine(extraObjectPlaneDir, string.Format("{0}.txt", "ParticleData"));
                            double[][] arrayTemp = new double[moduleConfiguratie.extraVoorwerpen[layersIndex].vlakkenlijst[plansIndex].particleData.Count - 1 + 1][];
                            int j = 0;
                            foreach (var particleData in moduleConfiguratie.extraVoorwerpen[layersIndex].vlakkenlijst[plansIndex].particleData)
                            {
                                arrayTemp[j] = particleData;
                                j = j + 1;
                            }

                            // Opened with append false, so each save replaces this file with the
                            // list's current contents.
                            wegschrijvenArray(arrayTemp, bestand, "\t", particleDataHeader, false);
                        }
                    }
                }
            }

            // write angular distribution
            int Ni_total = 0;
            // The angle histogram becomes a probability density over [0, 1]; Ni_total counts only
            // particles that fell in a bin.
            for (int it = 0; it <= Ni_ksi - 1; it++)
            {
                Ni_total = Ni_total + Hi_ksi[it];
            }

            var Hi_ksi_fraction = new double[Ni_ksi - 1 + 1, 1 + 1];
            for (int it = 0; it <= Ni_ksi - 1; it++)
            {
                // Bin centre, e.g. bin 0 is 0.005 and bin 99 is 0.995.
                Hi_ksi_fraction[it, 0] = (it + 0.5d) / Ni_ksi;
                // Fraction of binned particles times the bin count, which equals the fraction over
                // the 0.01 bin width; e.g. 200 of 10000 in one bin gives 2. With no binned
                // particles Ni_total is zero and the values are NaN.
                Hi_ksi_fraction[it, 1] = Hi_ksi[it] / (double)Ni_total * Ni_ksi;
            }

            path = System.IO.Path.Combine(SIMTRAcalculation.outputpad, "initialAngularDistribution.txt");
            wegschrijvenArray(Hi_ksi_fraction, path, "\t", "cos(theta)  f(cos(theta))");

            // Ni_E + 1 bin edges, one more than the bins.
            var Ihigh = new double[Ni_E + 1];
            Ni_total = 0;
            for (int it = 0; it <= Ni_E - 1; it++)
            {
                Ni_total = Ni_total + Hi_E[it];
            }

            // Edges are equally spaced in log10(E); e.g. edge 10 is 10^(-2 + 10 * 5 / 50) = 0.1 eV
            // and edge 50 is 1000 eV.
            for (int it = 0; it <= Ni_E; it++)
            {
                // calculate energy histogram bins
                Ihigh[it] = Math.Pow(10, log10Ei_min + it * (log10Ei_max - log10Ei_min) / Ni_E);
            }

            Hi_ksi_fraction = new double[Ni_E - 1 + 1, 1 + 1];
            for (int it = 0; it <= Ni_E - 1; it++)
            {
                // Arithmetic midpoint of the two edges, used as the bin's energy.
                Hi_ksi_fraction[it, 0] = (Ihigh[it] + Ihigh[it + 1]) / 2;
                // Count over total count and bin width, giving a density in 1/eV; e.g. bin 10 runs
                // from 0.1 to about 0.126 eV, a width of about 0.026 eV.
                Hi_ksi_fraction[it, 1] = Hi_E[it] / (Ni_total * (Ihigh[it + 1] - Ihigh[it]));
            }

            path = System.IO.Path.Combine(SIMTRAcalculation.outputpad, "initialEnergyDistribution.txt");
            wegschrijvenArray(Hi_ksi_fraction, path, "\t", "E (eV)\tf(E)(1/eV)");

            // write deposition data per surface
            int counter = 1;
            // The counter numbers every surface in the file names, magnetron surfaces first, then
            // extra-object planes; it rises for unsaved surfaces too, so a number stays tied to
            // list position.
            string depGraphDir = System.IO.Path.Combine(SIMTRAcalculation.outputpad, "depositiongraph");
            if (!MyProject.Computer.FileSystem.DirectoryExists(depGraphDir))
            {
                MyProject.Computer.FileSystem.CreateDirectory(depGraphDir);
            }

            var allSurfaces = new StringBuilder();
            // Gets the text of every listed surface, saved or not, for surfaces.txt.
            allSurfaces.Append("\r\n");
            if (ModuleBegin.sourceType > 0)
            {
                for (int i = 0; i <= ModuleBegin.magnetron.vlakkenlijst.GetUpperBound(0); i++)
                {
                    allSurfaces.Append(ModuleBegin.magnetron.vlakkenlijst[i].naarstring());
                    if (ModuleBegin.magnetron.vlakkenlijst[i].opslaanDepositie)
                    {
                        // File name holds the counter and the surface name, e.g.
                        // surfaceNr3_magnetron_ followed by the name.
                        path = System.IO.Path.Combine(depGraphDir, "surfaceNr" + Conversions.ToString(counter) + "_magnetron_" + ModuleBegin.magnetron.vlakkenlijst[i].Name + ".txt");
                        using (var bestandstream = MyProject.Computer.FileSystem.OpenTextFileWriter(path, false, utf8nobom))
                        {
                            // Only channel 0, the particle count, is written to these files.
                            int len_n = ModuleBegin.magnetron.vlakkenlijst[i].N_1;
                            int len_m = ModuleBegin.magnetron.vlakkenlijst[i].N_2;
                            bestandstream.WriteLine(Conversions.ToString(len_n) + "\t" + Conversions.ToString(len_m) + "\t" + Conversions.ToString(deeltjeNr + 1) + "\tNumber of particles");
                            int numRows = len_n - 1;
                            for (int irow = 0; irow <= numRows; irow++)
                            {
                                int numCols = len_m - 2;
                                for (int icol = 0; icol <= numCols; icol++)
                                    bestandstream.Write(Conversions.ToString(Hmag[i][irow, icol, 0]) + "\t");
                                bestandstream.Write(Hmag[i][irow, len_m - 1, 0]);
                                bestandstream.Write("\r\n");
                            }
                        }
                    }

                    counter = counter + 1;
                }
            }

            for (int i = 0; i <= moduleConfiguratie.N_extraVoorwerpen - 1; i++)
            {
                for (int j = 0; j <= moduleConfiguratie.extraVoorwerpen[i].vlakkenlijst.GetUpperBound(0); j++)
                {
                    allSurfaces.Append(moduleConfiguratie.extraVoorwerpen[i].vlakkenlijst[j].naarstring());
                    if (moduleConfiguratie.extraVoorwerpen[i].vlakkenlijst[j].opslaanDepositie)
                    {
                        path = System.IO.Path.Combine(depGraphDir, "surfaceNr" + Conversions.ToString(counter) + "_" + moduleConfiguratie.extraVoorwerpen[i].name + "_" + moduleConfiguratie.extraVoorwerpen[i].vlakkenlijst[j].Name + ".txt");
                        using (var bestandstream = MyProject.Computer.FileSystem.OpenTextFileWriter(path, false, utf8nobom))
                        {
                            int len_n = moduleConfiguratie.extraVoorwerpen[i].vlakkenlijst[j].N_1;
                            int len_m = moduleConfiguratie.extraVoorwerpen[i].vlakkenlijst[j].N_2;
                            bestandstream.WriteLine(Conversions.ToString(len_n) + "\t" + Conversions.ToString(len_m) + "\t" + Conversions.ToString(deeltjeNr + 1) + "\tNumber of particles");
                            int numRows = len_n - 1;
                            for (int irow = 0; irow <= numRows; irow++)
                            {
                                int numCols = len_m - 2;
                                for (int icol = 0; icol <= numCols; icol++)
                                    bestandstream.Write(Conversions.ToString(Hextra[i][j][irow, icol, 0]) + "\t");
                                bestandstream.Write(Hextra[i][j][irow, len_m - 1, 0]);
                                bestandstream.Write("\r\n");
                            }
                        }
                    }

                    counter = counter + 1;
                }
            }

            // Written last, after both surface loops have added to allSurfaces.
            path = System.IO.Path.Combine(depGraphDir, "surfaces.txt");
            using (var bestandstream = MyProject.Computer.FileSystem.OpenTextFileWriter(path, false, utf8nobom))
            {
                bestandstream.Write(allSurfaces.ToString());
            }
        }

        /// <summary>
        /// Stores the current position and energy in baan at row aantalBotsingen, so BotsingData
        /// raises the count first and row 0 stays the start point. Grows in steps of 1000: at
        /// grensbaan 10000 the 10001st collision sets grensbaan to 11000 and resizes baan to 11001
        /// rows, keeping earlier rows.
        /// </summary>
        public static void updateBaan()
        {
            if (aantalBotsingen > grensbaan)
            {
                grensbaan = grensbaan + 1000;
                Array.Resize(ref baan, grensbaan + 1);
            }

            baan[aantalBotsingen] = new double[] { ModuleTrans.pos_x, ModuleTrans.pos_y, ModuleTrans.pos_z, ModuleTrans.E_lab };
        }

        /// <summary>
        /// Copies baan into the next banen slot as aantalBotsingen + 2 points: the 5-value start
        /// row, one 4-value row per collision and a final row from the current ModuleTrans
        /// position. E.g. 2 collisions give 4 points, indices 0 to 3. baan must have been filled by
        /// beginData and updateBaan with outputBanen on, and banen allocated.
        /// </summary>
        public static void opslaanBaan()
        {
            banen[index_banen] = new double[aantalBotsingen + 1 + 1][];

            // The start row keeps the particle number in front, which writeTrajectoryData prints
            // as number + 1.
            banen[index_banen][0] = new double[] { baan[0][0], baan[0][1], baan[0][2], baan[0][3], baan[0][4] };

            int ib = aantalBotsingen;
            for (int i = 1; i <= ib; i++)
            {
                banen[index_banen][i] = new double[] { baan[i][0], baan[i][1], baan[i][2], baan[i][3] };
            }

            banen[index_banen][aantalBotsingen + 1] = new double[] { ModuleTrans.pos_x, ModuleTrans.pos_y, ModuleTrans.pos_z, ModuleTrans.E_lab };
            index_banen = index_banen + 1;
        }

        /// <summary>
        /// Counts one collision of the current particle and, when trajectories are recorded, logs
        /// its point; the count must rise before updateBaan uses it as the row index.
        /// </summary>
        public static void BotsingData()
        {
            aantalBotsingen = aantalBotsingen + 1;
            if (outputBanen)
            {
                updateBaan();
            }
        }

        /// <summary>
        /// Records a zone transition of the current particle as a 12-value row: zone 1 goes to
        /// deeltjesII when zone II is used and to deeltjesIII otherwise, zone 2 goes to
        /// deeltjesIII, and other zone numbers record nothing. Nothing is recorded unless depAlles
        /// is set.
        /// </summary>
        public static void overgangData()
        {
            if (depAlles)
            {
                int zone = ModuleTrans.zoneNr;
                switch (zone)
                {
                    case 1:
                        {
                            if (ModuleTrans.isZoneII)
                            {
                                deeltjesII[indexII] = new double[] { deeltjeNr, ModuleTrans.pos_x, ModuleTrans.pos_y, ModuleTrans.pos_z, ModuleTrans.E_lab, ModuleTrans.n_x, ModuleTrans.n_y, ModuleTrans.n_z, aantalBotsingen, afgelegdeWeg, totaleVerstrooiingshoek, reisTijd };
                                indexII = indexII + 1;
                            }
                            else
                            {
                                deeltjesIII[indexIII] = new double[] { deeltjeNr, ModuleTrans.pos_x, ModuleTrans.pos_y, ModuleTrans.pos_z, ModuleTrans.E_lab, ModuleTrans.n_x, ModuleTrans.n_y, ModuleTrans.n_z, aantalBotsingen, afgelegdeWeg, totaleVerstrooiingshoek, reisTijd };
                                indexIII = indexIII + 1;
                            }

                            break;
                        }

                    case 2:
                        {
                            deeltjesIII[indexIII] = new double[] { deeltjeNr, ModuleTrans.pos_x, ModuleTrans.pos_y, ModuleTrans.pos_z, ModuleTrans.E_lab, ModuleTrans.n_x, ModuleTrans.n_y, ModuleTrans.n_z, aantalBotsingen, afgelegdeWeg, totaleVerstrooiingshoek, reisTijd };
                            indexIII = indexIII + 1;
                            break;
                        }
                }
            }
        }

        /// <summary>
        /// Starts a new particle: zeroes its counters, bins its initial ksi and energy into Hi_ksi
        /// and Hi_E, keeps its start state, and when trajectories are recorded starts a fresh baan
        /// of 10001 rows. Reads ModuleTrans, so the start state must be set there first.
        /// </summary>
        public static void beginData()
        {
            aantalBotsingen = 0;
            afgelegdeWeg = 0d;
            totaleVerstrooiingshoek = 0d;
            reisTijd = 0d;

            int index;
            // Conversion.Int rounds down, e.g. ksi = 0.237 gives bin 23; ksi = 1 gives 100, which
            // is out of range and not counted.
            index = (int)Math.Round(Conversion.Int(ksi * Ni_ksi));
            if (index >= 0 & index < Ni_ksi)
                Hi_ksi[index] = Hi_ksi[index] + 1;

            // E_lab = 1 eV gives (0 + 2) / 5 * 50 = 20, bin 20; energies below 0.01 eV or from
            // 1000 eV up fall outside and are not counted.
            index = (int)Math.Round(Conversion.Int((Math.Log10(ModuleTrans.E_lab) - log10Ei_min) / (log10Ei_max - log10Ei_min) * Ni_E));
            if (index >= 0 & index < Ni_E)
                Hi_E[index] = Hi_E[index] + 1;
            // Position, energy and direction at the start, seven values.
            vertrekDatadeeltje = new double[] { ModuleTrans.pos_x, ModuleTrans.pos_y, ModuleTrans.pos_z, ModuleTrans.E_lab, ModuleTrans.n_x, ModuleTrans.n_y, ModuleTrans.n_z };

            if (outputBanen)
            {
                grensbaan = 10000;
                baan = new double[grensbaan + 1][];
                baan[0] = new double[] { deeltjeNr, ModuleTrans.pos_x, ModuleTrans.pos_y, ModuleTrans.pos_z, ModuleTrans.E_lab };
            }
        }

        /// <summary>
        /// Given a cuboid chamber and a trajectory segment, this routine accumulates the residence time, drift velocity and energy
        /// of the particle in the discrete cells traversed.
        /// </summary>
        public static void updateBaanInfo(double s_over)
        {
            // Only cuboid chambers are traversed; for other types the call does nothing. The
            // segment of length s_over starts at the current ModuleTrans position, runs along
            // direction n and must stay inside the grid, since cell indices are used unchecked.
            if (moduleConfiguratie.type_kamer == kamerType.cuboid)
            {
                double xpos = ModuleTrans.pos_x;
                double ypos = ModuleTrans.pos_y;
                double zpos = ModuleTrans.pos_z;
                // Starting cell is the floor of the offset over the cell width; e.g. x_min = 0,
                // delta_xcel = 0.01 and x = 0.034 give cell 3.
                int cellPositionx = (int)Math.Round(Conversion.Int((xpos - moduleConfiguratie.x_min) / delta_xcel));
                int cellPositiony = (int)Math.Round(Conversion.Int((ypos - moduleConfiguratie.y_min) / delta_ycel));
                int cellPositionz = (int)Math.Round(Conversion.Int((zpos - moduleConfiguratie.z_min) / delta_zcel));

                // velocity components associated with displacement s_over
                double vsx = ModuleTrans.v_s * ModuleTrans.n_x;
                double vsy = ModuleTrans.v_s * ModuleTrans.n_y;
                double vsz = ModuleTrans.v_s * ModuleTrans.n_z;
                double t_x, t_y, t_z;

                // Walks cell by cell: each pass finds the path length to the next boundary on each
                // axis, spends the shorter of that and the remaining length in the current cell,
                // then steps into the neighbour on the axis hit first.
                do
                {
                    // distance to next x-slice
                    if (ModuleTrans.n_x > 0d)
                    {
                        // Moving up, the boundary is the cell's upper face; e.g. cell 3, x = 0.034
                        // and n_x = 0.5 give (0.04 - 0.034) / 0.5 = 0.012 m.
                        t_x = ((cellPositionx + 1) * delta_xcel + moduleConfiguratie.x_min - xpos) / ModuleTrans.n_x;
                    }
                    else if (ModuleTrans.n_x < 0d)
                    {
                        // Moving down, the boundary is the lower face, and dividing by negative
                        // n_x keeps the distance positive.
                        t_x = (cellPositionx * delta_xcel + moduleConfiguratie.x_min - xpos) / ModuleTrans.n_x;
                    }
                    else
                    {
                        // No motion along this axis, so its boundary is never reached.
                        t_x = double.PositiveInfinity;
                    }
                    // distance to next y-slice
                    if (ModuleTrans.n_y > 0d)
                    {
                        t_y = ((cellPositiony + 1) * delta_ycel + moduleConfiguratie.y_min - ypos) / ModuleTrans.n_y;
                    }
                    else if (ModuleTrans.n_y < 0d)
                    {
                        t_y = (cellPositiony * delta_ycel + moduleConfiguratie.y_min - ypos) / ModuleTrans.n_y;
                    }
                    else
                    {
                        t_y = double.PositiveInfinity;
                    }
                    // distance to next z-slice
                    if (ModuleTrans.n_z > 0d)
                    {
                        t_z = ((cellPositionz + 1) * delta_zcel + moduleConfiguratie.z_min - zpos) / ModuleTrans.n_z;
                    }
                    else if (ModuleTrans.n_z < 0d)
                    {
                        t_z = (cellPositionz * delta_zcel + moduleConfiguratie.z_min - zpos) / ModuleTrans.n_z;
                    }
                    else
                    {
                        t_z = double.PositiveInfinity;
                    }

                    // if the remaining distance s_over is smaller than the distance to the end of all slice directions
                    double dist = s_over;
                    // Axis 0 means the segment ends inside this cell and no step follows; strict
                    // comparisons let x win a tie, and the tied axis is crossed on the next pass
                    // with zero length.
                    int slice_axis = 0;
                    if (t_x < dist)
                    {
                        dist = t_x;
                        slice_axis = 1;
                    }

                    if (t_y < dist)
                    {
                        dist = t_y;
                        slice_axis = 2;
                    }

                    if (t_z < dist)
                    {
                        dist = t_z;
                        slice_axis = 3;
                    }

                    // Time spent in the cell: path length over speed v_s.
                    double t_diff = dist / ModuleTrans.v_s;
                    // update dichtheid
                    dichtheidSputter[cellPositionx, cellPositiony, cellPositionz] = dichtheidSputter[cellPositionx, cellPositiony, cellPositionz] + t_diff;
                    // All sums are weighted by that time, so dividing by dichtheidSputter later
                    // gives time averages.
                    vsdrift_x[cellPositionx, cellPositiony, cellPositionz] = vsdrift_x[cellPositionx, cellPositiony, cellPositionz] + vsx * t_diff;
                    vsdrift_y[cellPositionx, cellPositiony, cellPositionz] = vsdrift_y[cellPositionx, cellPositiony, cellPositionz] + vsy * t_diff;
                    vsdrift_z[cellPositionx, cellPositiony, cellPositionz] = vsdrift_z[cellPositionx, cellPositiony, cellPositionz] + vsz * t_diff;
                    // Energy per axis is m_s times the squared velocity component over a fixed
                    // constant, weighted by the same time.
                    Eave_x[cellPositionx, cellPositiony, cellPositionz] = Eave_x[cellPositionx, cellPositiony, cellPositionz] + ModuleTrans.m_s * vsx * vsx / 3.204353061E-19d * t_diff;
                    Eave_y[cellPositionx, cellPositiony, cellPositionz] = Eave_y[cellPositionx, cellPositiony, cellPositionz] + ModuleTrans.m_s * vsy * vsy / 3.204353061E-19d * t_diff;
                    Eave_z[cellPositionx, cellPositiony, cellPositionz] = Eave_z[cellPositionx, cellPositiony, cellPositionz] + ModuleTrans.m_s * vsz * vsz / 3.204353061E-19d * t_diff;

                    // update positions and remaining distance
                    xpos = xpos + dist * ModuleTrans.n_x;
                    ypos = ypos + dist * ModuleTrans.n_y;
                    zpos = zpos + dist * ModuleTrans.n_z;
                    // The loop ends once the remaining length is eps or less; such a leftover is
                    // not added.
                    s_over = s_over - dist;

                    switch (slice_axis)
                    {
                        case 1:
                            {
                                // Steps one cell in the direction of travel along the crossed
                                // axis.
                                cellPositionx = cellPositionx + Math.Sign(ModuleTrans.n_x);
                                break;
                            }

                        case 2:
                            {
                                cellPositiony = cellPositiony + Math.Sign(ModuleTrans.n_y);
                                break;
                            }

                        case 3:
                            {
                                cellPositionz = cellPositionz + Math.Sign(ModuleTrans.n_z);
                                break;
                            }
                    }
                }
                while (s_over > moduleConfiguratie.eps);
            }
        }

        #region Schrijven van bestanden
        /// <summary>
        /// Writes a 1-based VB Collection whose items are double[] rows, one line per item with
        /// every value followed by delim, the last one included. The header is written only when
        /// not appending, so an appended file keeps its first header.
        /// </summary>
        public static void wegschrijvenCol(Collection data, string path, string delim, string firstline = "", bool append = false)
        {
            var chdata = new UTF8Encoding(false);
            var bestandstream = MyProject.Computer.FileSystem.OpenTextFileWriter(path, append, chdata);
            if (!append)
                bestandstream.Write(firstline + "\r\n");
            int len = data.Count;
            for (int iter = 1; iter <= len; iter++)
            {
                var row = (double[])data[iter];
                int numCols = row.Length - 1;
                for (int icol = 0; icol <= numCols; icol++)
                    bestandstream.Write(Conversions.ToString(row[icol]) + delim);
                bestandstream.Write("\r\n");
            }
            bestandstream.Close();
        }

        /// <summary>
        /// Writes data column by column: each line holds one second-dimension index with all
        /// first-dimension values, e.g. a 2 by 3 array gives 3 lines of 2 values.
        /// </summary>
        public static void wegschrijvenArrayTranspose(double[,] data, string path, string delim, string firstline = "", bool append = false)
        {
            int collen = Information.UBound(data, 2);
            int rowlen = Information.UBound(data, 1);
            var chdata = new UTF8Encoding(false);
            using (var bestandstream = MyProject.Computer.FileSystem.OpenTextFileWriter(path, append, chdata))
            {
                if (!append)
                    bestandstream.Write(firstline + "\r\n");
                int irow = collen;
                for (int icol = 0; icol <= irow; icol++)
                {
                    int irow1 = rowlen;
                    for (int icol1 = 0; icol1 <= irow1; icol1++)
                        bestandstream.Write(Conversions.ToString(data[icol1, icol]) + delim);
                    bestandstream.Write("\r\n");
                }
            }
        }

        /// <summary>
        /// Writes data row by row, one line per first index, every value followed by delim; e.g. a
        /// 50 by 2 array gives 50 lines of two values.
        /// </summary>
        public static void wegschrijvenArray(double[,] data, string path, string delim, string firstline = "", bool append = false)
        {
            int rowlen = Information.UBound(data, 1);
            int collen = Information.UBound(data, 2);
            var chdata = new UTF8Encoding(false);
            using (var bestandstream = MyProject.Computer.FileSystem.OpenTextFileWriter(path, append, chdata))
            {
                if (!append)
                    bestandstream.Write(firstline + "\r\n");
                int iterEnd = rowlen;
                for (int iter1 = 0; iter1 <= iterEnd; iter1++)
                {
                    int row = collen;
                    for (int iter2 = 0; iter2 <= row; iter2++)
                        bestandstream.Write(Conversions.ToString(data[iter1, iter2]) + delim);
                    bestandstream.Write("\r\n");
                }
            }
        }

        /// <summary>
        /// Writes a jagged array one line per row, so rows may differ in length; a zero-length
        /// array writes only the header.
        /// </summary>
        public static void wegschrijvenArray(double[][] data, string path, string delim, string firstline = "", bool append = false)
        {
            int row_len = Information.UBound(data, 1);
            var chdata = new UTF8Encoding(false);
            using (var bestandstream = MyProject.Computer.FileSystem.OpenTextFileWriter(path, append, chdata))
            {
                if (!append)
                    bestandstream.Write(firstline + "\r\n");
                int lenRows = row_len;
                for (int iRows = 0; iRows <= lenRows; iRows++)
                {
                    int maxCol = Information.UBound(data[iRows]);
                    for (int iCols = 0; iCols <= maxCol; iCols++)
                        bestandstream.Write(Conversions.ToString(data[iRows][iCols]) + delim);
                    bestandstream.Write("\r\n");
                }
            }
        }

        /// <summary>
        /// Integer version of the jagged writer, with the same layout.
        /// </summary>
        public static void wegschrijvenArray(int[][] data, string path, string delim, string firstline = "", bool append = false)
        {
            int row_len = Information.UBound(data, 1);
            var chdata = new UTF8Encoding(false);
            using (var bestandstream = MyProject.Computer.FileSystem.OpenTextFileWriter(path, append, chdata))
            {
                if (!append)
                    bestandstream.Write(firstline + "\r\n");
                int lenRows = row_len;
                for (int iRows = 0; iRows <= lenRows; iRows++)
                {
                    int maxCol = Information.UBound(data[iRows]);
                    for (int iCols = 0; iCols <= maxCol; iCols++)
                        bestandstream.Write(Conversions.ToString(data[iRows][iCols]) + delim);
                    bestandstream.Write("\r\n");
                }
            }
        }

        /// <summary>
        /// Writes a header of the three sizes, then one line per first index with the second and
        /// third dimensions flattened, the third running fastest; e.g. sizes 2, 2, 2 give 2 lines
        /// of 4 values, the last of each without a delimiter. The file is always opened with append
        /// false, so each call replaces it.
        /// </summary>
        public static void wegschrijvenArray(double[,,] data, string path, string delim, bool append = false)
        {
            int N1 = Information.UBound(data, 1);
            int N2 = Information.UBound(data, 2);
            int N3 = Information.UBound(data, 3);
            var chdata = new UTF8Encoding(false);
            using (var bestandstream = MyProject.Computer.FileSystem.OpenTextFileWriter(path, false, chdata))
            {
                bestandstream.WriteLine(Conversions.ToString(N1 + 1) + "\t" + Conversions.ToString(N2 + 1) + "\t" + Conversions.ToString(N3 + 1));
                for (int i1 = 0; i1 <= N1; i1++)
                {
                    for (int i2 = 0; i2 <= N2 - 1; i2++)
                    {
                        for (int i3 = 0; i3 <= N3; i3++)
                            bestandstream.Write(Conversions.ToString(data[i1, i2, i3]) + delim);
                    }

                    for (int i3 = 0; i3 <= N3 - 1; i3++)
                        bestandstream.Write(Conversions.ToString(data[i1, N2, i3]) + delim);
                    bestandstream.Write(data[i1, N2, N3]);
                    bestandstream.Write("\r\n");
                }
            }
        }

        /// <summary>
        /// Integer version with the same layout and the same overwrite behaviour.
        /// </summary>
        public static void wegschrijvenArray(int[,,] data, string path, string delim, bool append = false)
        {
            int N1 = Information.UBound(data, 1);
            int N2 = Information.UBound(data, 2);
            int N3 = Information.UBound(data, 3);
            var chdata = new UTF8Encoding(false);
            using (var bestandstream = MyProject.Computer.FileSystem.OpenTextFileWriter(path, false, chdata))
            {
                bestandstream.WriteLine(Conversions.ToString(N1 + 1) + "\t" + Conversions.ToString(N2 + 1) + "\t" + Conversions.ToString(N3 + 1));
                for (int i1 = 0; i1 <= N1; i1++)
                {
                    for (int i2 = 0; i2 <= N2 - 1; i2++)
                    {
                        for (int i3 = 0; i3 <= N3; i3++)
                            bestandstream.Write(Conversions.ToString(data[i1, i2, i3]) + delim);
                    }

                    for (int i3 = 0; i3 <= N3 - 1; i3++)
                        bestandstream.Write(Conversions.ToString(data[i1, N2, i3]) + delim);
                    bestandstream.Write(data[i1, N2, N3]);
                    bestandstream.Write("\r\n");
                }
            }
        }

        #endregion

        /// <summary>
        /// Writes each stored trajectory as a block: a line with particle number + 1 and collision
        /// count, a line with start position and energy, then one line of x, y, z and energy per
        /// collision plus the end point. E.g. a trajectory of 4 points has upper bound 3, so
        /// vlaknum is 2 and lines follow for points 1 to 3.
        /// </summary>
        public static void writeTrajectoryData(string bestand, bool append)
        {
            // Slots 0 to index_banen - 1 hold the trajectories stored since the last reset.
            M_banen = index_banen - 1;
            using (var bestandstream = MyProject.Computer.FileSystem.OpenTextFileWriter(bestand, append, utf8nobom))
            {
                for (int i = 0; i <= M_banen; i++)
                {
                    // Point count minus two, which equals the collision count stored by
                    // opslaanBaan.
                    int vlaknum = banen[i].GetUpperBound(0) - 1; // aantal vlakken waar het deeltje doorheen vliegt
                    bestandstream.WriteLine(Conversions.ToString(banen[i][0][0] + 1d) + "\t" + Conversions.ToString(vlaknum));
                    bestandstream.WriteLine(Conversions.ToString(banen[i][0][1]) + "\t" + Conversions.ToString(banen[i][0][2]) + "\t" + Conversions.ToString(banen[i][0][3]) + "\t" + Conversions.ToString(banen[i][0][4]));
                    int vlak_eind = vlaknum + 1;
                    for (int vlak = 1; vlak <= vlak_eind; vlak++)
                    {
                        for (int k = 0; k <= 3; k++)
                            bestandstream.Write(Conversions.ToString(banen[i][vlak][k]) + "\t");
                        bestandstream.Write("\r\n");
                    }
                }
            }
        }
    }
}
