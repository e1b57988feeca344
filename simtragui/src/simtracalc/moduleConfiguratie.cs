/*
 * Holds the chamber and object geometry for a particle-transport simulation, and for each flight
 * step it decides which surface a particle reaches first and what is tallied there.
 * initialisatieConfiguratie must run first: it derives chamber bounds from type_kamer and the
 * lengths, loads detector poses and groups, and builds detectoren and extraVoorwerpen as voorWerp
 * objects made of oppervlak faces (vlakstuk, kegelstuk, cilinderstuk, sfeerstuk). grenzen takes a
 * free path length and shrinks the shared step s to the nearest chamber wall, magnetron, detector
 * or extra-object face. It records the winner in doelwit and vlak and moves the particle held in
 * ModuleTrans. depositieData then reads doelwit, vlak and the local hit data the face tests left
 * behind, and adds the particle to the matching tallies in ModuleData. All of this state is static
 * and shared, so for a given step grenzen must run before depositieData.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.VisualBasic.FileIO;
using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.CompilerServices;

namespace simtracalc
{
    /// <summary>
    /// All members are static. The fields below form one shared state: initialisatieConfiguratie
    /// fills it, grenzen and the face tests update it on each step, and depositieData reads it.
    /// </summary>
    [StandardModule]
    internal sealed class moduleConfiguratie
    {
        /// <summary>
        /// Chamber shape. It picks the branch taken in initialisatieConfiguratie,
        /// vertrektBinnenKamer, grenzen and depositieData, and so fixes what each wall number
        /// stored in vlak means.
        /// </summary>
        internal static kamerType type_kamer;

        /// <summary>
        /// Full chamber lengths. For cuboid and planarmonitor the x and y extents are centred on
        /// zero, so kamerlengte_x = 10 puts walls at -5 and +5, while z runs upward from the floor.
        /// </summary>
        internal static double kamerlengte_x;

        internal static double kamerlengte_y;

        internal static double kamerlengte_z;

        /// <summary>
        /// Radius of the cylinder chamber, whose axis is the z axis. It also sets the width of the
        /// square grid that the cylinder's end faces are binned on.
        /// </summary>
        internal static double kamerstraal;

        /// <summary>
        /// Radius of the small cylinder, centred on the z axis from z = 0 to z = dikte_orof, that
        /// the cylinderD, kleinemonitor_oud and planarmonitor chambers place below their main
        /// volume.
        /// </summary>
        internal static double straal_orof;

        /// <summary>
        /// Height of that small cylinder. The main volume of those three chamber types starts at
        /// this z.
        /// </summary>
        internal static double dikte_orof;

        /// <summary>
        /// Radius of the dome of cylinderD, which is centred at (0, 0, dikte_orof). It is also the
        /// radius of the curved wall of kleinemonitor_oud, whose axis runs parallel to y through
        /// that same point.
        /// </summary>
        internal static double straal_sfeer;

        internal static bool metDetectoren;

        /// <summary>
        /// When true, detector poses come from the tab-separated file bestandPosOrDet. Otherwise
        /// one detector is built from xvoor_det to psi_det.
        /// </summary>
        internal static bool PosOrUitBestand;

        internal static string bestandPosOrDet;

        /// <summary>
        /// When true, groepen is read from the comma-separated file bestandDetGroepen.
        /// </summary>
        internal static bool detectorenGegroepeerd;

        internal static string bestandDetGroepen;

        /// <summary>
        /// Half-widths of the detector box. Maak_Detector places its walls at ±delta_xdet,
        /// ±delta_ydet and ±delta_zdet, so each full side is twice these values.
        /// </summary>
        internal static double delta_xdet;

        internal static double delta_ydet;

        internal static double delta_zdet;

        /// <summary>
        /// Axial offset from the detector face at -delta_zdet to the disc face that Maak_Detector
        /// builds. The cone runs between these two planes.
        /// </summary>
        internal static double delta_hdet;

        /// <summary>
        /// Cone radii of the detector: delta_rho1 at the disc end and delta_rho2 at the hole cut in
        /// the -delta_zdet face.
        /// </summary>
        internal static double delta_rho1det;

        internal static double delta_rho2det;

        /// <summary>
        /// Position of the single detector used when PosOrUitBestand is false. After the detector
        /// is built, it is shifted so that the origin of its fifth face sits at this point.
        /// </summary>
        internal static double xvoor_det;

        internal static double yvoor_det;

        internal static double zvoor_det;

        /// <summary>
        /// Euler angles in degrees for that single detector. voorWerp converts them to radians and
        /// passes them to Maak_T as phi, theta and psi.
        /// </summary>
        internal static double phi_det;

        internal static double theta_det;

        internal static double psi_det;

        /// <summary>
        /// Parameter sets for extra objects. Each entry becomes one voorWerp in extraVoorwerpen, in
        /// the same order, and that order fixes doelwit = 4 + index.
        /// </summary>
        internal static voorwerpParameters[] extraVoorwerpenPar;

        /// <summary>
        /// When set, hits on the chamber ceiling (cuboid face 6 or cylinder face 2) that land
        /// within rho_sub of (x_sub, y_sub) are stored in deeltjesSubstraat.
        /// </summary>
        internal static bool metSubstraat;

        internal static double rho_sub;

        internal static double x_sub;

        internal static double y_sub;

        internal static double eps = 1E-10;

        /// <summary>
        /// Length of the step being searched. grenzen starts it at the free path. Every hit test,
        /// both here and in the faces, accepts only distances between 0 and s and then lowers s.
        /// After all tests have run, s is the distance to the nearest surface found.
        /// </summary>
        private static double s;

        /// <summary>
        /// What ended the step: 0 means no hit (free flight inside the chamber), 1 a chamber wall,
        /// 2 the magnetron, 3 a detector, and 4 + k extra object k.
        /// </summary>
        internal static int doelwit;

        /// <summary>
        /// Face that was hit. For objects it is the 1-based index into vlakkenlijst. For chamber
        /// walls it is the wall number that grenzen assigns for the chamber type, which is 0 for
        /// the bottom disc of cylinderD and kleinemonitor_oud.
        /// </summary>
        internal static int vlak;

        /// <summary>
        /// Position, within the current group row groepen[NrGroep], of the detector that was hit.
        /// It also selects the per-position list in deeltjesGroepData.
        /// </summary>
        internal static int OpNrDetInGroep;

        /// <summary>
        /// Hit point in the local a, b, c frame of the face that was hit, written by that face's
        /// geraakt.
        /// </summary>
        internal static double pos_a;

        internal static double pos_b;

        internal static double pos_c;

        /// <summary>
        /// Particle direction in the same local frame, also written by the face's geraakt when it
        /// accepts a hit.
        /// </summary>
        internal static double nvec_a;

        internal static double nvec_b;

        internal static double nvec_c;

        /// <summary>
        /// Chamber bounds derived in initialisatieConfiguratie. Cuboid and planarmonitor set all
        /// six; cylinder sets only z_min and z_max.
        /// </summary>
        internal static double x_min;

        internal static double x_max;

        internal static double y_min;

        internal static double y_max;

        internal static double z_min;

        internal static double z_max;

        /// <summary>
        /// Outer radius of the radial histogram Hrho on the planarmonitor top face. It is the
        /// smaller of x_max and y_max, so every ring fits inside the face.
        /// </summary>
        internal static double rho_max;

        internal static moduleConfiguratie.voorWerp[] detectoren;

        internal static int aantalDetectoren;

        /// <summary>
        /// 1-based detector number taken from groepen. detectoren, Hdet and detectorData are all
        /// indexed with Nrdet - 1.
        /// </summary>
        internal static int Nrdet;

        /// <summary>
        /// Jagged array with one row per line of the groups file. Each row lists 1-based detector
        /// numbers, and rows may differ in length.
        /// </summary>
        internal static int[][] groepen;

        internal static int aantalGroepen;

        /// <summary>
        /// Index of the group whose detectors grenzen tests. Only the first aantalDetInGroep
        /// entries of that row are tried.
        /// </summary>
        internal static int NrGroep;

        internal static int aantalDetInGroep;

        /// <summary>
        /// Row i holds x, y and z of detector i. The matching row of orientatieDetector holds phi,
        /// theta and psi in degrees.
        /// </summary>
        internal static double[,] positieDetector;

        internal static double[,] orientatieDetector;

        internal static moduleConfiguratie.voorWerp[] extraVoorwerpen;

        internal static int N_extraVoorwerpen;

        internal static int DEBUG_VAR;
        /// <summary>
        /// Prepares all geometry before any particle is traced: chamber bounds, detector poses,
        /// detector objects and extra objects, in that order. Read errors on single lines are
        /// logged to SIMTRAcalculation.runlog and the line is skipped. A file that cannot be found
        /// or read sets SIMTRAcalculation.terminate instead of throwing, so callers have to check
        /// that flag.
        /// </summary>
        public static void initialisatieConfiguratie()
        {
            // cylinderD and kleinemonitor_oud set no bounds here, because their tests use
            // straal_orof, dikte_orof and straal_sfeer directly.
            switch (type_kamer)
            {
                case kamerType.cuboid:
                    x_max = kamerlengte_x / 2.0;
                    x_min = -x_max;
                    y_max = kamerlengte_y / 2.0;
                    y_min = -y_max;
                    // The floor is z = 0 and the ceiling is z = kamerlengte_z.
                    z_max = kamerlengte_z;
                    z_min = 0.0;
                    break;
                case kamerType.cylinder:
                    z_max = kamerlengte_z;
                    z_min = 0.0;
                    break;
                case kamerType.cylinderD:
                    break;
                case kamerType.kleinemonitor_oud:
                    break;
                case kamerType.planarmonitor:
                    x_max = kamerlengte_x / 2.0;
                    x_min = -x_max;
                    y_max = kamerlengte_y / 2.0;
                    y_min = -y_max;
                    // The box sits on top of the small cylinder. With dikte_orof = 2 and
                    // kamerlengte_z = 30 it spans z = 2 to 32.
                    z_min = dikte_orof;
                    z_max = kamerlengte_z + dikte_orof;
                    // rho_max is the smaller half-length. For example, kamerlengte_x = 10 and
                    // kamerlengte_y = 6 give rho_max = 3, so every Hrho ring lies inside the top
                    // face.
                    if (x_max < y_max)
                    {
                        rho_max = x_max;
                    }
                    else
                    {
                        rho_max = y_max;
                    }
                    break;
            }
            if (metDetectoren)
            {
                if (PosOrUitBestand)
                {
                    try
                    {
                        using (TextFieldParser textFieldParser = new TextFieldParser(bestandPosOrDet))
                        {
                            // Columns are tab-separated, in the order x, y, z, phi, theta, psi.
                            textFieldParser.Delimiters = new string[]
                            {
                                "\t"
                            };
                            List<double[]> rijen = new List<double[]>();
                            while (!textFieldParser.EndOfData)
                            {
                                try
                                {
                                    // Only the first six fields are read and any extra fields are
                                    // ignored. A row with fewer than six fields or a non-numeric
                                    // field throws, is logged and is skipped, so aantalDetectoren
                                    // counts only rows that converted.
                                    double[] waarden = new double[6];
                                    string[] velden = textFieldParser.ReadFields();
                                    int kolom = 0;
                                    do
                                    {
                                        waarden[kolom] = Conversions.ToDouble(velden[kolom]);
                                        kolom++;
                                    }
                                    while (kolom <= 5);
                                    rijen.Add(waarden);
                                }
                                catch (Exception ex)
                                {
                                    ProjectData.SetProjectError(ex);
                                    SIMTRAcalculation.runlog.AppendLine("During reading of file with detector positions and orientation:\r\nLine " + ex.Message + "is not valid and will be skipped.");
                                    ProjectData.ClearProjectError();
                                }
                            }
                            // The arrays are sized from the rows actually kept. An empty file
                            // gives zero detectors and zero-length arrays.
                            aantalDetectoren = rijen.Count;
                            positieDetector = new double[aantalDetectoren, 3];
                            orientatieDetector = new double[aantalDetectoren, 3];
                            int laatste = aantalDetectoren - 1;
                            for (int i = 0; i <= laatste; i++)
                            {
                                positieDetector[i, 0] = rijen[i][0];
                                positieDetector[i, 1] = rijen[i][1];
                                positieDetector[i, 2] = rijen[i][2];
                                orientatieDetector[i, 0] = rijen[i][3];
                                orientatieDetector[i, 1] = rijen[i][4];
                                orientatieDetector[i, 2] = rijen[i][5];
                            }
                        }
                    }
                    catch (FileNotFoundException ex)
                    {
                        ProjectData.SetProjectError(ex);
                        // A missing file is fatal: the run is flagged to stop and the abort is
                        // logged.
                        SIMTRAcalculation.runlog.AppendLine("File with the detector positions and orientations could not be found");
                        SIMTRAcalculation.runlog.AppendLine("Simulation aborted");
                        SIMTRAcalculation.terminate = true;
                        ProjectData.ClearProjectError();
                    }
                    catch (Exception ex)
                    {
                        ProjectData.SetProjectError(ex);
                        SIMTRAcalculation.runlog.AppendLine("File with the detector positions and orientations not be read properly\r\n" + ex.Message.ToString());
                        SIMTRAcalculation.runlog.AppendLine("Simulation aborted");
                        SIMTRAcalculation.terminate = true;
                        ProjectData.ClearProjectError();
                    }
                    if (detectorenGegroepeerd)
                    {
                        try
                        {
                            using (TextFieldParser textFieldParser2 = new TextFieldParser(bestandDetGroepen))
                            {
                                textFieldParser2.Delimiters = new string[]
                                {
                                    ","
                                };
                                List<int[]> groepRijen = new List<int[]>();
                                while (!textFieldParser2.EndOfData)
                                {
                                    try
                                    {
                                        string[] velden = textFieldParser2.ReadFields();
                                        // UBound returns the last index, so a line of three fields
                                        // yields an int array of length 3.
                                        int bovengrens = Information.UBound(velden, 1);
                                        int[] groep = new int[bovengrens + 1];
                                        for (int i = 0; i <= bovengrens; i++)
                                        {
                                            // A non-integer field throws, and the whole line is
                                            // logged and skipped. That group is dropped, and every
                                            // later group moves down one index.
                                            groep[i] = Conversions.ToInteger(velden[i]);
                                        }
                                        groepRijen.Add(groep);
                                    }
                                    catch (Exception ex)
                                    {
                                        ProjectData.SetProjectError(ex);
                                        SIMTRAcalculation.runlog.AppendLine("During reading of file with detector groups:\r\nLine " + ex.Message + "is not valid and will be skipped.");
                                        ProjectData.ClearProjectError();
                                    }
                                }
                                aantalGroepen = groepRijen.Count;
                                groepen = groepRijen.ToArray();
                            }
                        }
                        catch (FileNotFoundException ex)
                        {
                            ProjectData.SetProjectError(ex);
                            SIMTRAcalculation.runlog.AppendLine("File with the detector groups could not be found");
                            SIMTRAcalculation.runlog.AppendLine("Simulation aborted");
                            SIMTRAcalculation.terminate = true;
                            ProjectData.ClearProjectError();
                        }
                        catch (Exception ex)
                        {
                            ProjectData.SetProjectError(ex);
                            SIMTRAcalculation.runlog.AppendLine("File with the detector groups could not be read properly\r\n" + ex.Message.ToString());
                            SIMTRAcalculation.runlog.AppendLine("Simulation aborted");
                            SIMTRAcalculation.terminate = true;
                            ProjectData.ClearProjectError();
                        }
                    }
                    // This applies to a magnetron whose sputtering face (number surfaceSputters)
                    // is a cylinderpiece, and only when poses come from the file. Positions are
                    // then offset by the magnetron origin, and angles are multiplied by 180/π,
                    // turning radians into the degrees that voorWerp's constructor expects.
                    if (ModuleBegin.sourceType == simulatietype.magnetron && ModuleBegin.magnetronPar.vlakkenPar[ModuleBegin.surfaceSputters - 1].soortvlak == vlaktype.cylinderpiece)
                    {
                        int laatste = aantalDetectoren - 1;
                        for (int i = 0; i <= laatste; i++)
                        {
                            positieDetector[i, 0] += ModuleBegin.magnetronPar.x;
                            positieDetector[i, 1] += ModuleBegin.magnetronPar.y;
                            positieDetector[i, 2] += ModuleBegin.magnetronPar.z;
                            orientatieDetector[i, 0] *= 57.29577951308232;
                            orientatieDetector[i, 1] *= 57.29577951308232;
                            orientatieDetector[i, 2] *= 57.29577951308232;
                        }
                    }
                }
                else
                {
                    // Without a file there is exactly one detector, taken from the single-detector
                    // settings.
                    aantalDetectoren = 1;
                    positieDetector = new double[aantalDetectoren, 3];
                    orientatieDetector = new double[aantalDetectoren, 3];
                    positieDetector[0, 0] = xvoor_det;
                    positieDetector[0, 1] = yvoor_det;
                    positieDetector[0, 2] = zvoor_det;
                    orientatieDetector[0, 0] = phi_det;
                    orientatieDetector[0, 1] = theta_det;
                    orientatieDetector[0, 2] = psi_det;
                }
                // Every detector shares the same size settings and the same Nx_det by Ny_det
                // deposition grid; only the pose differs.
                detectoren = new moduleConfiguratie.voorWerp[aantalDetectoren];
                int laatsteDetector = aantalDetectoren - 1;
                for (int i = 0; i <= laatsteDetector; i++)
                {
                    detectoren[i] = new moduleConfiguratie.voorWerp(moduleConfiguratie.Maak_Detector(positieDetector[i, 0], positieDetector[i, 1], positieDetector[i, 2], orientatieDetector[i, 0], orientatieDetector[i, 1], orientatieDetector[i, 2], delta_xdet, delta_ydet, delta_zdet, delta_rho1det, delta_rho2det, delta_hdet, ModuleData.saveDepDet, ModuleData.Nx_det, ModuleData.Ny_det, false));
                    // Maak_Detector centres the box on the given position. This shift moves the
                    // whole detector by the offset from its fifth face's origin (vlakkenlijst[4],
                    // the face at -delta_zdet with the cone hole) to the object origin, so that
                    // face's origin ends up at the requested position. With delta_zdet = 1 and no
                    // rotation, the detector moves up by 1.
                    detectoren[i].verplaats(detectoren[i].x0 - detectoren[i].vlakkenlijst[4].x0, detectoren[i].y0 - detectoren[i].vlakkenlijst[4].y0, detectoren[i].z0 - detectoren[i].vlakkenlijst[4].z0);
                }
            }
            // UBound + 1 is the element count. An empty parameter array gives N_extraVoorwerpen =
            // 0 and no extra objects.
            N_extraVoorwerpen = Information.UBound(extraVoorwerpenPar, 1) + 1;
            extraVoorwerpen = new moduleConfiguratie.voorWerp[N_extraVoorwerpen];
            int laatsteVoorwerp = N_extraVoorwerpen - 1;
            for (int i = 0; i <= laatsteVoorwerp; i++)
            {
                extraVoorwerpen[i] = new moduleConfiguratie.voorWerp(extraVoorwerpenPar[i]);
            }
        }
        /// <summary>
        /// Tells whether the particle's current position in ModuleTrans lies strictly inside the
        /// chamber volume for type_kamer. Points exactly on a wall count as outside.
        /// </summary>
        public static bool vertrektBinnenKamer()
        {
            bool result = false;
            switch (type_kamer)
            {
                case kamerType.cuboid:
                    result = ModuleTrans.pos_x > x_min && ModuleTrans.pos_x < x_max && ModuleTrans.pos_y > y_min && ModuleTrans.pos_y < y_max && ModuleTrans.pos_z > z_min && ModuleTrans.pos_z < z_max;
                    break;
                case kamerType.cylinder:
                    result = ModuleTrans.pos_z > z_min && ModuleTrans.pos_z < z_max && ModuleTrans.pos_x * ModuleTrans.pos_x + ModuleTrans.pos_y * ModuleTrans.pos_y < kamerstraal * kamerstraal;
                    break;
                case kamerType.cylinderD:
                    // Inside means either inside the small cylinder below z = dikte_orof, or
                    // inside the dome sphere of radius straal_sfeer centred at (0, 0, dikte_orof)
                    // and above its base plane.
                    result = (ModuleTrans.pos_x * ModuleTrans.pos_x + ModuleTrans.pos_y * ModuleTrans.pos_y < straal_orof * straal_orof && ModuleTrans.pos_z > 0.0 && ModuleTrans.pos_z < dikte_orof)
                        || (Math.Pow(ModuleTrans.pos_x, 2.0) + Math.Pow(ModuleTrans.pos_y, 2.0) + Math.Pow(ModuleTrans.pos_z - dikte_orof, 2.0) < Math.Pow(straal_sfeer, 2.0) && ModuleTrans.pos_z > dikte_orof);
                    break;
                case kamerType.kleinemonitor_oud:
                    // The small cylinder is the same as above. The upper part is a thin slab |y| <
                    // 0.01 of a cylinder whose axis is parallel to y, matching the walls grenzen
                    // uses for this type.
                    result = (ModuleTrans.pos_x * ModuleTrans.pos_x + ModuleTrans.pos_y * ModuleTrans.pos_y < straal_orof * straal_orof && ModuleTrans.pos_z > 0.0 && ModuleTrans.pos_z < dikte_orof)
                        || (Math.Pow(ModuleTrans.pos_x, 2.0) + Math.Pow(ModuleTrans.pos_z - dikte_orof, 2.0) < Math.Pow(straal_sfeer, 2.0) && Math.Abs(ModuleTrans.pos_y) < 0.01 && ModuleTrans.pos_z > dikte_orof);
                    break;
                case kamerType.planarmonitor:
                    // Inside means either inside the box between z_min and z_max, or inside the
                    // small cylinder beneath it.
                    result = (ModuleTrans.pos_x > x_min && ModuleTrans.pos_x < x_max && ModuleTrans.pos_y > y_min && ModuleTrans.pos_y < y_max && ModuleTrans.pos_z > z_min && ModuleTrans.pos_z < z_max)
                        || (ModuleTrans.pos_x * ModuleTrans.pos_x + ModuleTrans.pos_y * ModuleTrans.pos_y < straal_orof * straal_orof && ModuleTrans.pos_z > 0.0 && ModuleTrans.pos_z < dikte_orof);
                    break;
            }
            return result;
        }
        /// <summary>
        /// Advances the particle in ModuleTrans by one step of at most lambda along its unit
        /// direction (n_x, n_y, n_z). It first finds the nearest chamber wall, then tests the
        /// magnetron, the current detector group and each extra object. Every test compares against
        /// the current s, so a later test wins only when it is closer. The method sets doelwit,
        /// vlak and ksi (the absolute cosine between direction and surface normal), then moves the
        /// particle by s and updates path length and travel time.
        /// </summary>
        public static void grenzen(double lambda)
        {
            moduleConfiguratie.s = lambda;
            // These are reset so that a step with no hit reports doelwit 0 and detector position
            // 0.
            moduleConfiguratie.doelwit = 0;
            moduleConfiguratie.OpNrDetInGroep = 0;
            switch (type_kamer)
            {
                // Cuboid wall numbers are 1 x_min, 2 x_max, 3 y_min, 4 y_max, 5 floor z_min and 6
                // ceiling z_max. Along each axis only the wall the particle moves toward is
                // tested, and a zero direction component skips that axis, so there is no division
                // by zero.
                case kamerType.cuboid:
                    {
                        if (ModuleTrans.n_x > 0.0)
                        {
                            // Distance along the ray to the plane x = x_max. For example, pos_x =
                            // 1, x_max = 5 and n_x = 0.5 give 8. ksi is then n_x, because the wall
                            // normal is the x axis.
                            double sWand = (moduleConfiguratie.x_max - ModuleTrans.pos_x) / ModuleTrans.n_x;
                            if (sWand < moduleConfiguratie.s)
                            {
                                moduleConfiguratie.doelwit = 1;
                                moduleConfiguratie.vlak = 2;
                                ModuleData.ksi = ModuleTrans.n_x;
                                moduleConfiguratie.s = sWand;
                            }
                        }
                        else if (ModuleTrans.n_x < 0.0)
                        {
                            double sWand = (moduleConfiguratie.x_min - ModuleTrans.pos_x) / ModuleTrans.n_x;
                            if (sWand < moduleConfiguratie.s)
                            {
                                moduleConfiguratie.doelwit = 1;
                                moduleConfiguratie.vlak = 1;
                                ModuleData.ksi = -ModuleTrans.n_x;
                                moduleConfiguratie.s = sWand;
                            }
                        }
                        if (ModuleTrans.n_y > 0.0)
                        {
                            double sWand = (moduleConfiguratie.y_max - ModuleTrans.pos_y) / ModuleTrans.n_y;
                            if (sWand < moduleConfiguratie.s)
                            {
                                moduleConfiguratie.doelwit = 1;
                                moduleConfiguratie.vlak = 4;
                                ModuleData.ksi = ModuleTrans.n_y;
                                moduleConfiguratie.s = sWand;
                            }
                        }
                        else if (ModuleTrans.n_y < 0.0)
                        {
                            double sWand = (moduleConfiguratie.y_min - ModuleTrans.pos_y) / ModuleTrans.n_y;
                            if (sWand < moduleConfiguratie.s)
                            {
                                moduleConfiguratie.doelwit = 1;
                                moduleConfiguratie.vlak = 3;
                                ModuleData.ksi = -ModuleTrans.n_y;
                                moduleConfiguratie.s = sWand;
                            }
                        }
                        if (ModuleTrans.n_z > 0.0)
                        {
                            double sWand = (moduleConfiguratie.z_max - ModuleTrans.pos_z) / ModuleTrans.n_z;
                            if (sWand < moduleConfiguratie.s)
                            {
                                moduleConfiguratie.doelwit = 1;
                                moduleConfiguratie.vlak = 6;
                                ModuleData.ksi = ModuleTrans.n_z;
                                moduleConfiguratie.s = sWand;
                            }
                        }
                        else if (ModuleTrans.n_z < 0.0)
                        {
                            double sWand = (moduleConfiguratie.z_min - ModuleTrans.pos_z) / ModuleTrans.n_z;
                            if (sWand < moduleConfiguratie.s)
                            {
                                moduleConfiguratie.doelwit = 1;
                                moduleConfiguratie.vlak = 5;
                                ModuleData.ksi = -ModuleTrans.n_z;
                                moduleConfiguratie.s = sWand;
                            }
                        }
                        break;
                    }
                // Cylinder wall numbers are 1 floor, 2 ceiling and 3 curved mantle.
                case kamerType.cylinder:
                    {
                        if (ModuleTrans.n_z > 0.0)
                        {
                            double sWand = (moduleConfiguratie.z_max - ModuleTrans.pos_z) / ModuleTrans.n_z;
                            if (sWand < moduleConfiguratie.s)
                            {
                                moduleConfiguratie.doelwit = 1;
                                moduleConfiguratie.vlak = 2;
                                ModuleData.ksi = ModuleTrans.n_z;
                                moduleConfiguratie.s = sWand;
                            }
                        }
                        else if (ModuleTrans.n_z < 0.0)
                        {
                            double sWand = (moduleConfiguratie.z_min - ModuleTrans.pos_z) / ModuleTrans.n_z;
                            if (sWand < moduleConfiguratie.s)
                            {
                                moduleConfiguratie.doelwit = 1;
                                moduleConfiguratie.vlak = 1;
                                ModuleData.ksi = -ModuleTrans.n_z;
                                moduleConfiguratie.s = sWand;
                            }
                        }
                        // Solves |xy part of (pos + t n)|² = kamerstraal² as the quadratic qa t² +
                        // qb t + qc = 0. A negative discriminant means the ray's line misses the
                        // mantle.
                        double qa = ModuleTrans.n_x * ModuleTrans.n_x + ModuleTrans.n_y * ModuleTrans.n_y;
                        double qb = 2.0 * (ModuleTrans.pos_x * ModuleTrans.n_x + ModuleTrans.pos_y * ModuleTrans.n_y);
                        double qc = ModuleTrans.pos_x * ModuleTrans.pos_x + ModuleTrans.pos_y * ModuleTrans.pos_y - kamerstraal * kamerstraal;
                        double discr = qb * qb - 4.0 * qa * qc;
                        if (discr >= 0.0)
                        {
                            double t1 = (-qb + Math.Sqrt(discr)) / (2.0 * qa);
                            double t2 = (-qb - Math.Sqrt(discr)) / (2.0 * qa);
                            // From inside the chamber qc < 0, so one root is negative and the
                            // positive root is the exit. A root counts only if it is nearer than s
                            // and lands between floor and ceiling.
                            if (t1 > 0.0 && t1 < moduleConfiguratie.s)
                            {
                                double xh = ModuleTrans.pos_x + t1 * ModuleTrans.n_x;
                                double yh = ModuleTrans.pos_y + t1 * ModuleTrans.n_y;
                                double zh = ModuleTrans.pos_z + t1 * ModuleTrans.n_z;
                                if (zh > z_min && zh < z_max)
                                {
                                    moduleConfiguratie.s = t1;
                                    moduleConfiguratie.doelwit = 1;
                                    moduleConfiguratie.vlak = 3;
                                    // ksi is |n · r| / R, where r is the radial vector of the hit
                                    // point. This is the cosine between the direction and the
                                    // mantle normal.
                                    ModuleData.ksi = Math.Abs(ModuleTrans.n_x * xh + ModuleTrans.n_y * yh) / kamerstraal;
                                }
                            }
                            if (t2 > 0.0 && t2 < moduleConfiguratie.s)
                            {
                                double xh = ModuleTrans.pos_x + t2 * ModuleTrans.n_x;
                                double yh = ModuleTrans.pos_y + t2 * ModuleTrans.n_y;
                                double zh = ModuleTrans.pos_z + t2 * ModuleTrans.n_z;
                                if (zh > z_min && zh < z_max)
                                {
                                    moduleConfiguratie.s = t2;
                                    moduleConfiguratie.doelwit = 1;
                                    moduleConfiguratie.vlak = 3;
                                    ModuleData.ksi = Math.Abs(ModuleTrans.n_x * xh + ModuleTrans.n_y * yh) / kamerstraal;
                                }
                            }
                        }
                        break;
                    }
                // cylinderD wall numbers are 0 the bottom disc of the small cylinder at z = 0, 1
                // its side, 2 the base plane z = dikte_orof outside straal_orof, and 3 the dome
                // sphere.
                case kamerType.cylinderD:
                    {
                        // Coordinates relative to the origin, where the small cylinder's axis
                        // starts.
                        double dx = ModuleTrans.pos_x - 0.0;
                        double dy = ModuleTrans.pos_y - 0.0;
                        double dz = ModuleTrans.pos_z - 0.0;
                        double qa = ModuleTrans.n_x * ModuleTrans.n_x + ModuleTrans.n_y * ModuleTrans.n_y;
                        double qb = 2.0 * (dx * ModuleTrans.n_x + dy * ModuleTrans.n_y);
                        double qc = dx * dx + dy * dy - straal_orof * straal_orof;
                        double discr = Math.Pow(qb, 2.0) - 4.0 * qa * qc;
                        if (discr >= 0.0)
                        {
                            double t1 = (-qb + Math.Sqrt(discr)) / (2.0 * qa);
                            double t2 = (-qb - Math.Sqrt(discr)) / (2.0 * qa);
                            if (t1 > 0.0 && t1 < moduleConfiguratie.s)
                            {
                                double zh = dz + t1 * ModuleTrans.n_z;
                                double xh = dx + t1 * ModuleTrans.n_x;
                                double yh = dy + t1 * ModuleTrans.n_y;
                                if (zh > 0.0 && zh < dikte_orof)
                                {
                                    moduleConfiguratie.s = t1;
                                    moduleConfiguratie.doelwit = 1;
                                    moduleConfiguratie.vlak = 1;
                                    ModuleData.ksi = Math.Abs(ModuleTrans.n_x * xh + ModuleTrans.n_y * yh) / straal_orof;
                                }
                            }
                            if (t2 > 0.0 && t2 < moduleConfiguratie.s)
                            {
                                double zh = dz + t2 * ModuleTrans.n_z;
                                double xh = dx + t2 * ModuleTrans.n_x;
                                double yh = dy + t2 * ModuleTrans.n_y;
                                if (zh > 0.0 && zh < dikte_orof)
                                {
                                    moduleConfiguratie.s = t2;
                                    moduleConfiguratie.doelwit = 1;
                                    moduleConfiguratie.vlak = 1;
                                    ModuleData.ksi = Math.Abs(ModuleTrans.n_x * xh + ModuleTrans.n_y * yh) / straal_orof;
                                }
                            }
                        }
                        if (ModuleTrans.n_z < 0.0)
                        {
                            // Tests the z = 0 plane. A hit is accepted only inside the small
                            // cylinder's radius, so the bottom acts as a disc.
                            double sWand = dz / -ModuleTrans.n_z;
                            if (sWand < moduleConfiguratie.s)
                            {
                                double zh = dz + sWand * ModuleTrans.n_z;
                                double xh = dx + sWand * ModuleTrans.n_x;
                                double yh = dy + sWand * ModuleTrans.n_y;
                                if (xh * xh + yh * yh < straal_orof * straal_orof)
                                {
                                    moduleConfiguratie.doelwit = 1;
                                    moduleConfiguratie.vlak = 0;
                                    ModuleData.ksi = -ModuleTrans.n_z;
                                    moduleConfiguratie.s = sWand;
                                }
                            }
                        }
                        // Switches to coordinates relative to (0, 0, dikte_orof), the dome centre,
                        // for the base-plane and sphere tests that follow.
                        dx = ModuleTrans.pos_x;
                        dy = ModuleTrans.pos_y;
                        dz = ModuleTrans.pos_z - dikte_orof;
                        // Distance to the plane z = dikte_orof. A zero n_z gives an infinite or
                        // NaN value, which fails the comparison below, so no hit is taken.
                        double sVlak = dz / -ModuleTrans.n_z;
                        if (sVlak > 0.0 & sVlak < moduleConfiguratie.s)
                        {
                            double xh = dx + sVlak * ModuleTrans.n_x;
                            double yh = dy + sVlak * ModuleTrans.n_y;
                            double zh = dz + sVlak * ModuleTrans.n_z;
                            // Only the part outside the small cylinder's radius counts as wall.
                            // Inside that radius the particle passes between the small cylinder
                            // and the dome.
                            if (xh * xh + yh * yh > straal_orof * straal_orof)
                            {
                                moduleConfiguratie.doelwit = 1;
                                moduleConfiguratie.vlak = 2;
                                moduleConfiguratie.s = sVlak;
                                ModuleData.ksi = -ModuleTrans.n_z;
                            }
                        }
                        // Ray–sphere quadratic about the dome centre with radius straal_sfeer. qa
                        // is 1 because the direction is a unit vector.
                        double r2 = dx * dx + dy * dy + dz * dz;
                        qa = 1.0;
                        qb = 2.0 * (dx * ModuleTrans.n_x + dy * ModuleTrans.n_y + dz * ModuleTrans.n_z);
                        qc = r2 - straal_sfeer * straal_sfeer;
                        discr = qb * qb - 4.0 * qa * qc;
                        if (discr >= 0.0)
                        {
                            double t1 = (-qb + Math.Sqrt(discr)) / (2.0 * qa);
                            double t2 = (-qb - Math.Sqrt(discr)) / (2.0 * qa);
                            if (t1 > 0.0 & t1 < moduleConfiguratie.s)
                            {
                                double xh = dx + t1 * ModuleTrans.n_x;
                                double yh = dy + t1 * ModuleTrans.n_y;
                                double zh = dz + t1 * ModuleTrans.n_z;
                                moduleConfiguratie.doelwit = 1;
                                moduleConfiguratie.vlak = 3;
                                // ksi is |n · r| / straal_sfeer, where r is the hit point relative
                                // to the centre. This is the cosine against the sphere's normal.
                                ModuleData.ksi = Math.Abs(xh * ModuleTrans.n_x + yh * ModuleTrans.n_y + zh * ModuleTrans.n_z) / straal_sfeer;
                                moduleConfiguratie.s = t1;
                            }
                            if (t2 > 0.0 & t2 < moduleConfiguratie.s)
                            {
                                double xh = dx + t2 * ModuleTrans.n_x;
                                double yh = dy + t2 * ModuleTrans.n_y;
                                double zh = dz + t2 * ModuleTrans.n_z;
                                moduleConfiguratie.doelwit = 1;
                                moduleConfiguratie.vlak = 3;
                                ModuleData.ksi = Math.Abs(xh * ModuleTrans.n_x + yh * ModuleTrans.n_y + zh * ModuleTrans.n_z) / straal_sfeer;
                                moduleConfiguratie.s = t2;
                            }
                        }
                        break;
                    }
                // kleinemonitor_oud wall numbers are 0 bottom disc, 1 side of the small cylinder,
                // and 2 base plane outside it. Number 3 is a cylinder of radius straal_sfeer about
                // an axis parallel to y through (0, 0, dikte_orof), kept only within |y| <
                // halfBreedte. Number 4 covers both planes y = ±halfBreedte.
                case kamerType.kleinemonitor_oud:
                    {
                        // Half-thickness of the slab in y. The same 0.01 bound appears in
                        // vertrektBinnenKamer.
                        double halfBreedte = 0.01;
                        double dx = ModuleTrans.pos_x - 0.0;
                        double dy = ModuleTrans.pos_y - 0.0;
                        double dz = ModuleTrans.pos_z - 0.0;
                        double qa = ModuleTrans.n_x * ModuleTrans.n_x + ModuleTrans.n_y * ModuleTrans.n_y;
                        double qb = 2.0 * (dx * ModuleTrans.n_x + dy * ModuleTrans.n_y);
                        double qc = dx * dx + dy * dy - straal_orof * straal_orof;
                        double discr = Math.Pow(qb, 2.0) - 4.0 * qa * qc;
                        if (discr >= 0.0)
                        {
                            double t1 = (-qb + Math.Sqrt(discr)) / (2.0 * qa);
                            double t2 = (-qb - Math.Sqrt(discr)) / (2.0 * qa);
                            if (t1 > 0.0 && t1 < moduleConfiguratie.s)
                            {
                                double zh = dz + t1 * ModuleTrans.n_z;
                                double xh = dx + t1 * ModuleTrans.n_x;
                                double yh = dy + t1 * ModuleTrans.n_y;
                                if (zh > 0.0 && zh < dikte_orof)
                                {
                                    moduleConfiguratie.s = t1;
                                    moduleConfiguratie.doelwit = 1;
                                    moduleConfiguratie.vlak = 1;
                                    ModuleData.ksi = Math.Abs(ModuleTrans.n_x * xh + ModuleTrans.n_y * yh) / straal_orof;
                                }
                            }
                            if (t2 > 0.0 && t2 < moduleConfiguratie.s)
                            {
                                double zh = dz + t2 * ModuleTrans.n_z;
                                double xh = dx + t2 * ModuleTrans.n_x;
                                double yh = dy + t2 * ModuleTrans.n_y;
                                if (zh > 0.0 && zh < dikte_orof)
                                {
                                    moduleConfiguratie.s = t2;
                                    moduleConfiguratie.doelwit = 1;
                                    moduleConfiguratie.vlak = 1;
                                    ModuleData.ksi = Math.Abs(ModuleTrans.n_x * xh + ModuleTrans.n_y * yh) / straal_orof;
                                }
                            }
                        }
                        if (ModuleTrans.n_z < 0.0)
                        {
                            double sWand = dz / -ModuleTrans.n_z;
                            if (sWand < moduleConfiguratie.s)
                            {
                                double zh = dz + sWand * ModuleTrans.n_z;
                                double xh = dx + sWand * ModuleTrans.n_x;
                                double yh = dy + sWand * ModuleTrans.n_y;
                                if (xh * xh + yh * yh < straal_orof * straal_orof)
                                {
                                    moduleConfiguratie.doelwit = 1;
                                    moduleConfiguratie.vlak = 0;
                                    ModuleData.ksi = -ModuleTrans.n_z;
                                    moduleConfiguratie.s = sWand;
                                }
                            }
                        }
                        dx = ModuleTrans.pos_x;
                        dy = ModuleTrans.pos_y;
                        dz = ModuleTrans.pos_z - dikte_orof;
                        double sVlak = dz / -ModuleTrans.n_z;
                        if (sVlak > 0.0 & sVlak < moduleConfiguratie.s)
                        {
                            double xh = dx + sVlak * ModuleTrans.n_x;
                            double yh = dy + sVlak * ModuleTrans.n_y;
                            double zh = dz + sVlak * ModuleTrans.n_z;
                            if (xh * xh + yh * yh > straal_orof * straal_orof)
                            {
                                moduleConfiguratie.doelwit = 1;
                                moduleConfiguratie.vlak = 2;
                                moduleConfiguratie.s = sVlak;
                                ModuleData.ksi = -ModuleTrans.n_z;
                            }
                        }
                        // Quadratic for x² + z² = straal_sfeer² relative to the dome centre,
                        // ignoring y. The slab test then keeps only hits with |y| below
                        // halfBreedte.
                        qa = ModuleTrans.n_x * ModuleTrans.n_x + ModuleTrans.n_z * ModuleTrans.n_z;
                        qb = 2.0 * (dx * ModuleTrans.n_x + dz * ModuleTrans.n_z);
                        qc = dx * dx + dz * dz - straal_sfeer * straal_sfeer;
                        discr = Math.Pow(qb, 2.0) - 4.0 * qa * qc;
                        if (discr >= 0.0)
                        {
                            double t1 = (-qb + Math.Sqrt(discr)) / (2.0 * qa);
                            double t2 = (-qb - Math.Sqrt(discr)) / (2.0 * qa);
                            if (t1 > 0.0 && t1 < moduleConfiguratie.s)
                            {
                                double zh = dz + t1 * ModuleTrans.n_z;
                                double xh = dx + t1 * ModuleTrans.n_x;
                                double yh = dy + t1 * ModuleTrans.n_y;
                                if (yh > -halfBreedte && yh < halfBreedte)
                                {
                                    moduleConfiguratie.s = t1;
                                    moduleConfiguratie.doelwit = 1;
                                    moduleConfiguratie.vlak = 3;
                                    ModuleData.ksi = Math.Abs(ModuleTrans.n_x * xh + ModuleTrans.n_z * zh) / straal_sfeer;
                                }
                            }
                            if (t2 > 0.0 && t2 < moduleConfiguratie.s)
                            {
                                double zh = dz + t2 * ModuleTrans.n_z;
                                double xh = dx + t2 * ModuleTrans.n_x;
                                double yh = dy + t2 * ModuleTrans.n_y;
                                if (yh > -halfBreedte && yh < halfBreedte)
                                {
                                    moduleConfiguratie.s = t2;
                                    moduleConfiguratie.doelwit = 1;
                                    moduleConfiguratie.vlak = 3;
                                    ModuleData.ksi = Math.Abs(ModuleTrans.n_x * xh + ModuleTrans.n_z * zh) / straal_sfeer;
                                }
                            }
                        }
                        // Distance to the plane y = -halfBreedte, which is positive only when
                        // moving toward it. The next test handles y = +halfBreedte, and both
                        // report face 4.
                        sVlak = (dy + halfBreedte) / -ModuleTrans.n_y;
                        if (sVlak > 0.0 & sVlak < moduleConfiguratie.s)
                        {
                            moduleConfiguratie.doelwit = 1;
                            moduleConfiguratie.vlak = 4;
                            moduleConfiguratie.s = sVlak;
                            ModuleData.ksi = -ModuleTrans.n_y;
                        }
                        sVlak = (halfBreedte - dy) / ModuleTrans.n_y;
                        if (sVlak > 0.0 & sVlak < moduleConfiguratie.s)
                        {
                            moduleConfiguratie.doelwit = 1;
                            moduleConfiguratie.vlak = 4;
                            moduleConfiguratie.s = sVlak;
                            ModuleData.ksi = ModuleTrans.n_y;
                        }
                        break;
                    }
                // planarmonitor wall numbers are 1 top z_max, 2 bottom disc of the small cylinder
                // at z = 0, 3 its side, 4 x_min, 5 x_max, 6 y_min, 7 y_max, and 8 the box floor z
                // = z_min outside the small cylinder's radius.
                case kamerType.planarmonitor:
                    {
                        double dx = ModuleTrans.pos_x - 0.0;
                        double dy = ModuleTrans.pos_y - 0.0;
                        double dz = ModuleTrans.pos_z - 0.0;
                        double qa = ModuleTrans.n_x * ModuleTrans.n_x + ModuleTrans.n_y * ModuleTrans.n_y;
                        double qb = 2.0 * (dx * ModuleTrans.n_x + dy * ModuleTrans.n_y);
                        double qc = dx * dx + dy * dy - straal_orof * straal_orof;
                        double discr = Math.Pow(qb, 2.0) - 4.0 * qa * qc;
                        if (discr >= 0.0)
                        {
                            double t1 = (-qb + Math.Sqrt(discr)) / (2.0 * qa);
                            double t2 = (-qb - Math.Sqrt(discr)) / (2.0 * qa);
                            if (t1 > 0.0 && t1 < moduleConfiguratie.s)
                            {
                                double zh = dz + t1 * ModuleTrans.n_z;
                                double xh = dx + t1 * ModuleTrans.n_x;
                                double yh = dy + t1 * ModuleTrans.n_y;
                                if (zh > 0.0 && zh < dikte_orof)
                                {
                                    moduleConfiguratie.s = t1;
                                    moduleConfiguratie.doelwit = 1;
                                    moduleConfiguratie.vlak = 3;
                                    ModuleData.ksi = Math.Abs(ModuleTrans.n_x * xh + ModuleTrans.n_y * yh) / straal_orof;
                                }
                            }
                            if (t2 > 0.0 && t2 < moduleConfiguratie.s)
                            {
                                double zh = dz + t2 * ModuleTrans.n_z;
                                double xh = dx + t2 * ModuleTrans.n_x;
                                double yh = dy + t2 * ModuleTrans.n_y;
                                if (zh > 0.0 && zh < dikte_orof)
                                {
                                    moduleConfiguratie.s = t2;
                                    moduleConfiguratie.doelwit = 1;
                                    moduleConfiguratie.vlak = 3;
                                    ModuleData.ksi = Math.Abs(ModuleTrans.n_x * xh + ModuleTrans.n_y * yh) / straal_orof;
                                }
                            }
                        }
                        if (ModuleTrans.n_z < 0.0)
                        {
                            double sWand = dz / -ModuleTrans.n_z;
                            if (sWand < moduleConfiguratie.s)
                            {
                                double zh = dz + sWand * ModuleTrans.n_z;
                                double xh = dx + sWand * ModuleTrans.n_x;
                                double yh = dy + sWand * ModuleTrans.n_y;
                                if (xh * xh + yh * yh < straal_orof * straal_orof)
                                {
                                    moduleConfiguratie.doelwit = 1;
                                    moduleConfiguratie.vlak = 2;
                                    ModuleData.ksi = -ModuleTrans.n_z;
                                    moduleConfiguratie.s = sWand;
                                }
                            }
                        }
                        if (ModuleTrans.n_x > 0.0)
                        {
                            double sWand = (moduleConfiguratie.x_max - ModuleTrans.pos_x) / ModuleTrans.n_x;
                            if (sWand < moduleConfiguratie.s)
                            {
                                moduleConfiguratie.doelwit = 1;
                                moduleConfiguratie.vlak = 5;
                                ModuleData.ksi = ModuleTrans.n_x;
                                moduleConfiguratie.s = sWand;
                            }
                        }
                        else if (ModuleTrans.n_x < 0.0)
                        {
                            double sWand = (moduleConfiguratie.x_min - ModuleTrans.pos_x) / ModuleTrans.n_x;
                            if (sWand < moduleConfiguratie.s)
                            {
                                moduleConfiguratie.doelwit = 1;
                                moduleConfiguratie.vlak = 4;
                                ModuleData.ksi = -ModuleTrans.n_x;
                                moduleConfiguratie.s = sWand;
                            }
                        }
                        if (ModuleTrans.n_y > 0.0)
                        {
                            double sWand = (moduleConfiguratie.y_max - ModuleTrans.pos_y) / ModuleTrans.n_y;
                            if (sWand < moduleConfiguratie.s)
                            {
                                moduleConfiguratie.doelwit = 1;
                                moduleConfiguratie.vlak = 7;
                                ModuleData.ksi = ModuleTrans.n_y;
                                moduleConfiguratie.s = sWand;
                            }
                        }
                        else if (ModuleTrans.n_y < 0.0)
                        {
                            double sWand = (moduleConfiguratie.y_min - ModuleTrans.pos_y) / ModuleTrans.n_y;
                            if (sWand < moduleConfiguratie.s)
                            {
                                moduleConfiguratie.doelwit = 1;
                                moduleConfiguratie.vlak = 6;
                                ModuleData.ksi = -ModuleTrans.n_y;
                                moduleConfiguratie.s = sWand;
                            }
                        }
                        // z_min equals dikte_orof here, so this plane is the box floor. Inside
                        // straal_orof it is open onto the small cylinder.
                        double sVlak = (ModuleTrans.pos_z - moduleConfiguratie.z_min) / -ModuleTrans.n_z;
                        if (sVlak > 0.0 & sVlak < moduleConfiguratie.s)
                        {
                            double xh = ModuleTrans.pos_x + sVlak * ModuleTrans.n_x;
                            double yh = ModuleTrans.pos_y + sVlak * ModuleTrans.n_y;
                            double zh = ModuleTrans.pos_z + sVlak * ModuleTrans.n_z;
                            if (xh * xh + yh * yh > straal_orof * straal_orof)
                            {
                                moduleConfiguratie.doelwit = 1;
                                moduleConfiguratie.vlak = 8;
                                moduleConfiguratie.s = sVlak;
                                ModuleData.ksi = -ModuleTrans.n_z;
                            }
                        }
                        // The top face is numbered 1, and it is the one planarmonitor face that
                        // depositieData bins into Hcham and Hrho. The sVlak > 0 test also rules
                        // out particles moving down.
                        sVlak = (moduleConfiguratie.z_max - ModuleTrans.pos_z) / ModuleTrans.n_z;
                        if (sVlak > 0.0 & sVlak < moduleConfiguratie.s)
                        {
                            moduleConfiguratie.doelwit = 1;
                            moduleConfiguratie.vlak = 1;
                            moduleConfiguratie.s = sVlak;
                            ModuleData.ksi = ModuleTrans.n_z;
                        }
                        break;
                    }
            }
            // Runs after the wall search, so s already holds the nearest wall distance. It applies
            // only to source types whose simulatietype value comes after puntsource, and doelwit
            // becomes 2 only when the magnetron reports a hit.
            if (ModuleBegin.sourceType > simulatietype.puntsource && ModuleBegin.magnetron.Geraakt())
            {
                moduleConfiguratie.doelwit = 2;
            }
            if (metDetectoren)
            {
                // Only group NrGroep is tested. Each detector's Geraakt accepts only hits nearer
                // than the current s, so the last j recorded belongs to the nearest detector hit.
                int laatsteDet = aantalDetInGroep - 1;
                for (int j = 0; j <= laatsteDet; j++)
                {
                    moduleConfiguratie.Nrdet = groepen[moduleConfiguratie.NrGroep][j];
                    // groepen holds 1-based detector numbers, which is why Nrdet - 1 is used as
                    // the index.
                    if (detectoren[moduleConfiguratie.Nrdet - 1].Geraakt())
                    {
                        moduleConfiguratie.doelwit = 3;
                        moduleConfiguratie.OpNrDetInGroep = j;
                    }
                }
            }
            int laatsteVoorwerp = N_extraVoorwerpen - 1;
            // Object k maps to doelwit 4 + k. With two extra objects, a hit on the second gives
            // doelwit 5.
            for (int k = 0; k <= laatsteVoorwerp; k++)
            {
                if (extraVoorwerpen[k].Geraakt())
                {
                    moduleConfiguratie.doelwit = 4 + k;
                }
            }
            // Track bookkeeping receives the final step length and runs before the position is
            // moved.
            if (ModuleData.dichtheidsData)
            {
                ModuleData.updateBaanInfo(moduleConfiguratie.s);
            }
            ModuleData.afgelegdeWeg += moduleConfiguratie.s;
            // Travel time grows by distance over speed. For example, s = 0.02 at v_s = 400 adds
            // 5E-05.
            ModuleData.reisTijd += moduleConfiguratie.s / ModuleTrans.v_s;
            ModuleTrans.pos_x += moduleConfiguratie.s * ModuleTrans.n_x;
            ModuleTrans.pos_y += moduleConfiguratie.s * ModuleTrans.n_y;
            ModuleTrans.pos_z += moduleConfiguratie.s * ModuleTrans.n_z;
            // binnenKamer stays true only for a free flight that ends inside the chamber; any hit
            // sets it to false.
            if (moduleConfiguratie.doelwit == 0)
            {
                ModuleTrans.binnenKamer = true;
            }
            else
            {
                ModuleTrans.binnenKamer = false;
            }
        }
        /// <summary>
        /// Records the particle at the end of a step in the tallies that match doelwit and vlak
        /// from grenzen. For objects it uses index1, index2 and hitCell as the face test left them;
        /// for chamber walls it computes them here. Each cell sums seven quantities: count, energy,
        /// ksi, collisions, path length, total scattering angle and travel time.
        /// </summary>
        public static void depositieData()
        {
            // These values are checked before anything is stored.
            double[] controleWaarden = new double[]
            {
                ModuleTrans.pos_x,
                ModuleTrans.pos_y,
                ModuleTrans.pos_z,
                ModuleTrans.E_lab,
                ModuleData.ksi,
                ModuleData.aantalBotsingen,
                ModuleData.afgelegdeWeg,
                ModuleData.totaleVerstrooiingshoek,
                ModuleData.reisTijd
            };
            int laatste = Information.UBound(controleWaarden, 1);
            for (int i = 0; i <= laatste; i++)
            {
                // A single NaN or infinite value drops the whole event, so nothing is counted
                // anywhere for this particle.
                if (double.IsNaN(controleWaarden[i]) | double.IsInfinity(controleWaarden[i]))
                {
                    return;
                }
            }
            // When depAlles is set, every event is appended as a 12-value row at indexDep.
            if (ModuleData.depAlles)
            {
                ModuleData.depositie[ModuleData.indexDep] = new double[]
                {
                    ModuleData.deeltjeNr,
                    (double)moduleConfiguratie.doelwit,
                    (double)moduleConfiguratie.vlak,
                    ModuleTrans.pos_x,
                    ModuleTrans.pos_y,
                    ModuleTrans.pos_z,
                    ModuleTrans.E_lab,
                    ModuleData.ksi,
                    ModuleData.aantalBotsingen,
                    ModuleData.afgelegdeWeg,
                    ModuleData.totaleVerstrooiingshoek,
                    ModuleData.reisTijd
                };
                ModuleData.indexDep++;
            }
            if (ModuleData.outputBanen)
            {
                ModuleData.opslaanBaan();
            }
            // Dispatches on doelwit: 1 goes to the chamber-wall branch at the end, 2 to the
            // magnetron, 3 to a detector, and any other value to the extra object at index doelwit
            // - 4.
            int doelwit = moduleConfiguratie.doelwit;
            if (doelwit != 1)
            {
                if (doelwit != 2)
                {
                    if (doelwit != 3)
                    {
                        // Only faces built with deposition saving have a histogram. index1 and
                        // index2 come from that face's geraakt.
                        if (moduleConfiguratie.extraVoorwerpen[moduleConfiguratie.doelwit - 4].vlakkenlijst[moduleConfiguratie.vlak - 1].opslaanDepositie)
                        {
                            // Entry 0 counts hits. Entries 1 to 6 sum energy, ksi, collisions,
                            // path length, total scattering angle and travel time.
                            ModuleData.Hextra[moduleConfiguratie.doelwit - 4][moduleConfiguratie.vlak - 1][ModuleData.index1, ModuleData.index2, 0] += 1.0;
                            ModuleData.Hextra[moduleConfiguratie.doelwit - 4][moduleConfiguratie.vlak - 1][ModuleData.index1, ModuleData.index2, 1] += ModuleTrans.E_lab;
                            ModuleData.Hextra[moduleConfiguratie.doelwit - 4][moduleConfiguratie.vlak - 1][ModuleData.index1, ModuleData.index2, 2] += ModuleData.ksi;
                            ModuleData.Hextra[moduleConfiguratie.doelwit - 4][moduleConfiguratie.vlak - 1][ModuleData.index1, ModuleData.index2, 3] += ModuleData.aantalBotsingen;
                            ModuleData.Hextra[moduleConfiguratie.doelwit - 4][moduleConfiguratie.vlak - 1][ModuleData.index1, ModuleData.index2, 4] += ModuleData.afgelegdeWeg;
                            ModuleData.Hextra[moduleConfiguratie.doelwit - 4][moduleConfiguratie.vlak - 1][ModuleData.index1, ModuleData.index2, 5] += ModuleData.totaleVerstrooiingshoek;
                            ModuleData.Hextra[moduleConfiguratie.doelwit - 4][moduleConfiguratie.vlak - 1][ModuleData.index1, ModuleData.index2, 6] += ModuleData.reisTijd;
                            // Adds one to the pair (launch cell, hit cell), counting how often a
                            // particle launched from a given cell lands in this cell of the face.
                            moduleConfiguratie.extraVoorwerpen[moduleConfiguratie.doelwit - 4].vlakkenlijst[moduleConfiguratie.vlak - 1].launchHitCells.IncreaseAt(ModuleTrans.launchCell, ModuleTrans.hitCell, 1);
                        }
                        // Builds a 22-value row per particle: the number, start and end positions,
                        // the local hit point, the global and local directions, then the six
                        // summed quantities.
                        if (moduleConfiguratie.extraVoorwerpen[moduleConfiguratie.doelwit - 4].vlakkenlijst[moduleConfiguratie.vlak - 1].saveIndividualParticleData)
                        {
                            double[] value = new double[]
                            {
                                ModuleData.deeltjeNr,
                                ModuleTrans.startpos_x,
                                ModuleTrans.startpos_y,
                                ModuleTrans.startpos_z,
                                ModuleTrans.pos_x,
                                ModuleTrans.pos_y,
                                ModuleTrans.pos_z,
                                moduleConfiguratie.pos_a,
                                moduleConfiguratie.pos_b,
                                moduleConfiguratie.pos_c,
                                ModuleTrans.n_x,
                                ModuleTrans.n_y,
                                ModuleTrans.n_z,
                                moduleConfiguratie.nvec_a,
                                moduleConfiguratie.nvec_b,
                                moduleConfiguratie.nvec_c,
                                ModuleTrans.E_lab,
                                ModuleData.ksi,
                                ModuleData.aantalBotsingen,
                                ModuleData.afgelegdeWeg,
                                ModuleData.totaleVerstrooiingshoek,
                                ModuleData.reisTijd
                            };
                            moduleConfiguratie.extraVoorwerpen[moduleConfiguratie.doelwit - 4].vlakkenlijst[moduleConfiguratie.vlak - 1].particleData.Add(value);
                        }
                    }
                    else
                    {
                        // The detector number comes from the group row and the position that
                        // grenzen found.
                        moduleConfiguratie.Nrdet = moduleConfiguratie.groepen[moduleConfiguratie.NrGroep][moduleConfiguratie.OpNrDetInGroep];
                        if (moduleConfiguratie.detectoren[moduleConfiguratie.Nrdet - 1].vlakkenlijst[moduleConfiguratie.vlak - 1].opslaanDepositie)
                        {
                            ModuleData.Hdet[moduleConfiguratie.Nrdet - 1][moduleConfiguratie.vlak - 1][ModuleData.index1, ModuleData.index2, 0] += 1.0;
                            ModuleData.Hdet[moduleConfiguratie.Nrdet - 1][moduleConfiguratie.vlak - 1][ModuleData.index1, ModuleData.index2, 1] += ModuleTrans.E_lab;
                            ModuleData.Hdet[moduleConfiguratie.Nrdet - 1][moduleConfiguratie.vlak - 1][ModuleData.index1, ModuleData.index2, 2] += ModuleData.ksi;
                            ModuleData.Hdet[moduleConfiguratie.Nrdet - 1][moduleConfiguratie.vlak - 1][ModuleData.index1, ModuleData.index2, 3] += ModuleData.aantalBotsingen;
                            ModuleData.Hdet[moduleConfiguratie.Nrdet - 1][moduleConfiguratie.vlak - 1][ModuleData.index1, ModuleData.index2, 4] += ModuleData.afgelegdeWeg;
                            ModuleData.Hdet[moduleConfiguratie.Nrdet - 1][moduleConfiguratie.vlak - 1][ModuleData.index1, ModuleData.index2, 5] += ModuleData.totaleVerstrooiingshoek;
                            ModuleData.Hdet[moduleConfiguratie.Nrdet - 1][moduleConfiguratie.vlak - 1][ModuleData.index1, ModuleData.index2, 6] += ModuleData.reisTijd;
                        }
                        // Face 8 is the disc built from vlakkenPar[7], the only detector face with
                        // a deposition grid. Hits on it are also counted per zone and summed per
                        // detector.
                        if (moduleConfiguratie.vlak == 8)
                        {
                            // zoneNr is 1-based, so zoneNr - 1 is used as the column index.
                            ModuleData.deeltjesDetector[moduleConfiguratie.Nrdet - 1, ModuleTrans.zoneNr - 1]++;
                            ModuleData.detectorData[moduleConfiguratie.Nrdet - 1, 0] += 1.0;
                            ModuleData.detectorData[moduleConfiguratie.Nrdet - 1, 1] += ModuleTrans.E_lab;
                            ModuleData.detectorData[moduleConfiguratie.Nrdet - 1, 2] += ModuleData.ksi;
                            ModuleData.detectorData[moduleConfiguratie.Nrdet - 1, 3] += ModuleData.aantalBotsingen;
                            ModuleData.detectorData[moduleConfiguratie.Nrdet - 1, 4] += ModuleData.afgelegdeWeg;
                            ModuleData.detectorData[moduleConfiguratie.Nrdet - 1, 5] += ModuleData.totaleVerstrooiingshoek;
                            ModuleData.detectorData[moduleConfiguratie.Nrdet - 1, 6] += ModuleData.reisTijd;
                            if (ModuleData.detectorSaveInd)
                            {
                                // The row has three parts: departure data of the particle, the hit
                                // point with energy and local direction, and the counters.
                                double[][] groepRij = new double[3][];
                                groepRij[0] = ModuleData.vertrekDatadeeltje;
                                groepRij[1] = new double[]
                                {
                                    moduleConfiguratie.pos_a,
                                    moduleConfiguratie.pos_b,
                                    moduleConfiguratie.pos_c,
                                    ModuleTrans.E_lab,
                                    moduleConfiguratie.nvec_a,
                                    moduleConfiguratie.nvec_b,
                                    moduleConfiguratie.nvec_c
                                };
                                groepRij[2] = new double[]
                                {
                                    ModuleData.deeltjeNr,
                                    ModuleData.aantalBotsingen,
                                    ModuleData.afgelegdeWeg,
                                    ModuleData.totaleVerstrooiingshoek,
                                    ModuleData.reisTijd
                                };
                                // When the next index passes the last slot, the list for this
                                // group position grows by 100000 slots and keeps its rows. For
                                // example, 100000 slots (UBound 99999) become 200000 when
                                // index_dGD reaches 100000.
                                if (ModuleData.index_dGD[moduleConfiguratie.OpNrDetInGroep] > Information.UBound(ModuleData.deeltjesGroepData[moduleConfiguratie.OpNrDetInGroep], 1))
                                {
                                    ModuleData.deeltjesGroepData[moduleConfiguratie.OpNrDetInGroep] = (double[][][])Utils.CopyArray(ModuleData.deeltjesGroepData[moduleConfiguratie.OpNrDetInGroep], new double[Information.UBound(ModuleData.deeltjesGroepData[moduleConfiguratie.OpNrDetInGroep], 1) + 100000 + 1][][]);
                                }
                                ModuleData.deeltjesGroepData[moduleConfiguratie.OpNrDetInGroep][ModuleData.index_dGD[moduleConfiguratie.OpNrDetInGroep]] = groepRij;
                                ModuleData.index_dGD[moduleConfiguratie.OpNrDetInGroep]++;
                            }
                        }
                    }
                }
                else
                {
                    // Hits on the sputtering face itself are also counted in aantalTarget.
                    if (moduleConfiguratie.vlak == ModuleBegin.surfaceSputters)
                    {
                        ModuleData.aantalTarget++;
                    }
                    // The same seven sums as for extra objects, kept per magnetron face.
                    if (ModuleBegin.magnetron.vlakkenlijst[moduleConfiguratie.vlak - 1].opslaanDepositie)
                    {
                        ModuleData.Hmag[moduleConfiguratie.vlak - 1][ModuleData.index1, ModuleData.index2, 0] += 1.0;
                        ModuleData.Hmag[moduleConfiguratie.vlak - 1][ModuleData.index1, ModuleData.index2, 1] += ModuleTrans.E_lab;
                        ModuleData.Hmag[moduleConfiguratie.vlak - 1][ModuleData.index1, ModuleData.index2, 2] += ModuleData.ksi;
                        ModuleData.Hmag[moduleConfiguratie.vlak - 1][ModuleData.index1, ModuleData.index2, 3] += ModuleData.aantalBotsingen;
                        ModuleData.Hmag[moduleConfiguratie.vlak - 1][ModuleData.index1, ModuleData.index2, 4] += ModuleData.afgelegdeWeg;
                        ModuleData.Hmag[moduleConfiguratie.vlak - 1][ModuleData.index1, ModuleData.index2, 5] += ModuleData.totaleVerstrooiingshoek;
                        ModuleData.Hmag[moduleConfiguratie.vlak - 1][ModuleData.index1, ModuleData.index2, 6] += ModuleData.reisTijd;
                        ModuleBegin.magnetron.vlakkenlijst[moduleConfiguratie.vlak - 1].launchHitCells.IncreaseAt(ModuleTrans.launchCell, ModuleTrans.hitCell, 1);
                    }
                    if (ModuleBegin.magnetron.vlakkenlijst[moduleConfiguratie.vlak - 1].saveIndividualParticleData)
                    {
                        double[] value2 = new double[]
                        {
                            ModuleData.deeltjeNr,
                            ModuleTrans.startpos_x,
                            ModuleTrans.startpos_y,
                            ModuleTrans.startpos_z,
                            ModuleTrans.pos_x,
                            ModuleTrans.pos_y,
                            ModuleTrans.pos_z,
                            moduleConfiguratie.pos_a,
                            moduleConfiguratie.pos_b,
                            moduleConfiguratie.pos_c,
                            ModuleTrans.n_x,
                            ModuleTrans.n_y,
                            ModuleTrans.n_z,
                            moduleConfiguratie.nvec_a,
                            moduleConfiguratie.nvec_b,
                            moduleConfiguratie.nvec_c,
                            ModuleTrans.E_lab,
                            ModuleData.ksi,
                            ModuleData.aantalBotsingen,
                            ModuleData.afgelegdeWeg,
                            ModuleData.totaleVerstrooiingshoek,
                            ModuleData.reisTijd
                        };
                        ModuleBegin.magnetron.vlakkenlijst[moduleConfiguratie.vlak - 1].particleData.Add(value2);
                    }
                }
            }
            else
            {
                // Wall faces are 1-based, so chamberWallIndividualData needs one list per wall
                // face. Face 0, the bottom disc of cylinderD and kleinemonitor_oud, has no list.
                if (ModuleData.saveChamberIndiData && moduleConfiguratie.vlak > 0)
                {
                    // Builds a 16-value row, laid out like the object rows but without the
                    // direction vectors.
                    double[] wandData = new double[]
                    {
                        ModuleData.deeltjeNr,
                        ModuleTrans.startpos_x,
                        ModuleTrans.startpos_y,
                        ModuleTrans.startpos_z,
                        ModuleTrans.pos_x,
                        ModuleTrans.pos_y,
                        ModuleTrans.pos_z,
                        moduleConfiguratie.pos_a,
                        moduleConfiguratie.pos_b,
                        moduleConfiguratie.pos_c,
                        ModuleTrans.E_lab,
                        ModuleData.ksi,
                        ModuleData.aantalBotsingen,
                        ModuleData.afgelegdeWeg,
                        ModuleData.totaleVerstrooiingshoek,
                        ModuleData.reisTijd
                    };
                    ModuleData.chamberWallIndividualData[moduleConfiguratie.vlak - 1].Add(wandData);
                }
                // Chamber wall bins. index1 and index2 locate the hit on a grid over the wall, and
                // hitCell flattens them with index1 running fastest.
                switch (moduleConfiguratie.type_kamer)
                {
                    case kamerType.cuboid:
                        switch (moduleConfiguratie.vlak)
                        {
                            case 1:
                            case 2:
                                // Bins on y and z. For example, y_min = -5, kamerlengte_y = 10 and
                                // Ncham_y = 20 with pos_y = 1.3 give floor(6.3 / 10 * 20) = 12.
                                ModuleData.index1 = checked((int)Math.Round(Math.Floor((ModuleTrans.pos_y - moduleConfiguratie.y_min) / moduleConfiguratie.kamerlengte_y * (double)ModuleData.Ncham_y)));
                                ModuleData.index2 = checked((int)Math.Round(Math.Floor((ModuleTrans.pos_z - moduleConfiguratie.z_min) / moduleConfiguratie.kamerlengte_z * (double)ModuleData.Ncham_z)));
                                // hitCell = index2 * Ncham_y + index1, so index1 = 12 and index2 =
                                // 3 give 72.
                                ModuleTrans.hitCell = checked(ModuleData.index2 * ModuleData.Ncham_y + ModuleData.index1);
                                break;
                            case 3:
                            case 4:
                                ModuleData.index1 = checked((int)Math.Round(Math.Floor((ModuleTrans.pos_x - moduleConfiguratie.x_min) / moduleConfiguratie.kamerlengte_x * (double)ModuleData.Ncham_x)));
                                ModuleData.index2 = checked((int)Math.Round(Math.Floor((ModuleTrans.pos_z - moduleConfiguratie.z_min) / moduleConfiguratie.kamerlengte_z * (double)ModuleData.Ncham_z)));
                                ModuleTrans.hitCell = checked(ModuleData.index2 * ModuleData.Ncham_x + ModuleData.index1);
                                break;
                            case 5:
                            case 6:
                                ModuleData.index1 = checked((int)Math.Round(Math.Floor((ModuleTrans.pos_x - moduleConfiguratie.x_min) / moduleConfiguratie.kamerlengte_x * (double)ModuleData.Ncham_x)));
                                ModuleData.index2 = checked((int)Math.Round(Math.Floor((ModuleTrans.pos_y - moduleConfiguratie.y_min) / moduleConfiguratie.kamerlengte_y * (double)ModuleData.Ncham_y)));
                                ModuleTrans.hitCell = checked(ModuleData.index2 * ModuleData.Ncham_x + ModuleData.index1);
                                break;
                        }
                        break;
                    case kamerType.cylinder:
                        if (moduleConfiguratie.vlak == 1 || moduleConfiguratie.vlak == 2)
                        {
                            // End faces are binned on a square grid over [-R, R] in x and y. Cells
                            // outside the circle never receive hits.
                            ModuleData.index1 = checked((int)Math.Round(Math.Floor((ModuleTrans.pos_x + moduleConfiguratie.kamerstraal) / (2.0 * moduleConfiguratie.kamerstraal) * (double)ModuleData.Ncham_x)));
                            ModuleData.index2 = checked((int)Math.Round(Math.Floor((ModuleTrans.pos_y + moduleConfiguratie.kamerstraal) / (2.0 * moduleConfiguratie.kamerstraal) * (double)ModuleData.Ncham_y)));
                            ModuleTrans.hitCell = checked(ModuleData.index2 * ModuleData.Ncham_x + ModuleData.index1);
                        }
                        else if (moduleConfiguratie.vlak == 3)
                        {
                            // Angle around the axis, shifted from (-π, π] into [0, 2π) so that
                            // index1 runs from 0 to Ncham_theta - 1. For example, -π/2 becomes
                            // 3π/2, which gives bin 6 when Ncham_theta = 8.
                            double hoek = Math.Atan2(ModuleTrans.pos_y, ModuleTrans.pos_x);
                            if (hoek < 0.0)
                            {
                                hoek += 6.283185307179586;
                            }
                            ModuleData.index1 = checked((int)Math.Round(Math.Floor(ModuleData.Ncham_theta * hoek / 6.283185307179586)));
                            ModuleData.index2 = checked((int)Math.Round(Math.Floor((ModuleTrans.pos_z - moduleConfiguratie.z_min) / moduleConfiguratie.kamerlengte_z * (double)ModuleData.Ncham_z)));
                            ModuleTrans.hitCell = checked(ModuleData.index2 * ModuleData.Ncham_theta + ModuleData.index1);
                        }
                        break;
                    case kamerType.planarmonitor:
                        if (moduleConfiguratie.vlak == 1)
                        {
                            ModuleData.index1 = checked((int)Math.Round(Math.Floor((ModuleTrans.pos_x - moduleConfiguratie.x_min) / moduleConfiguratie.kamerlengte_x * (double)ModuleData.Ncham_x)));
                            ModuleData.index2 = checked((int)Math.Round(Math.Floor((ModuleTrans.pos_y - moduleConfiguratie.y_min) / moduleConfiguratie.kamerlengte_y * (double)ModuleData.Ncham_y)));
                        }
                        break;
                }
                // Only cuboid walls, cylinder walls and the planarmonitor top are histogrammed,
                // and only when both indices lie inside that wall's Hcham array. An index past the
                // last element, such as one from a hit exactly on the far edge, is dropped.
                if ((moduleConfiguratie.type_kamer == kamerType.cuboid || moduleConfiguratie.type_kamer == kamerType.cylinder || (moduleConfiguratie.type_kamer == kamerType.planarmonitor && moduleConfiguratie.vlak == 1))
                    && ModuleData.index1 > -1 && ModuleData.index1 <= Information.UBound(ModuleData.Hcham[moduleConfiguratie.vlak - 1], 1) && ModuleData.index2 > -1 && ModuleData.index2 <= Information.UBound(ModuleData.Hcham[moduleConfiguratie.vlak - 1], 2))
                {
                    ModuleData.Hcham[moduleConfiguratie.vlak - 1][ModuleData.index1, ModuleData.index2, 0] += 1.0;
                    ModuleData.Hcham[moduleConfiguratie.vlak - 1][ModuleData.index1, ModuleData.index2, 1] += ModuleTrans.E_lab;
                    ModuleData.Hcham[moduleConfiguratie.vlak - 1][ModuleData.index1, ModuleData.index2, 2] += ModuleData.ksi;
                    ModuleData.Hcham[moduleConfiguratie.vlak - 1][ModuleData.index1, ModuleData.index2, 3] += ModuleData.aantalBotsingen;
                    ModuleData.Hcham[moduleConfiguratie.vlak - 1][ModuleData.index1, ModuleData.index2, 4] += ModuleData.afgelegdeWeg;
                    ModuleData.Hcham[moduleConfiguratie.vlak - 1][ModuleData.index1, ModuleData.index2, 5] += ModuleData.totaleVerstrooiingshoek;
                    ModuleData.Hcham[moduleConfiguratie.vlak - 1][ModuleData.index1, ModuleData.index2, 6] += ModuleData.reisTijd;
                }
                if (moduleConfiguratie.type_kamer == kamerType.planarmonitor && moduleConfiguratie.vlak == 1)
                {
                    // Radial rings on the top face. With rho_max = 3 and Ncham_rho = 10, rho =
                    // 2.47 gives ring 8. Ring indices of Ncham_rho or more, which lie beyond
                    // rho_max, are dropped.
                    double rho = Math.Sqrt(ModuleTrans.pos_x * ModuleTrans.pos_x + ModuleTrans.pos_y * ModuleTrans.pos_y);
                    int ringIndex = checked((int)Math.Round(Math.Floor(rho / moduleConfiguratie.rho_max * (double)ModuleData.Ncham_rho)));
                    if (ringIndex < ModuleData.Ncham_rho)
                    {
                        ModuleData.Hrho[ringIndex, 0] += 1.0;
                        ModuleData.Hrho[ringIndex, 1] += ModuleTrans.E_lab;
                        ModuleData.Hrho[ringIndex, 2] += ModuleData.ksi;
                        ModuleData.Hrho[ringIndex, 3] += ModuleData.aantalBotsingen;
                        ModuleData.Hrho[ringIndex, 4] += ModuleData.afgelegdeWeg;
                        ModuleData.Hrho[ringIndex, 5] += ModuleData.totaleVerstrooiingshoek;
                        ModuleData.Hrho[ringIndex, 6] += ModuleData.reisTijd;
                    }
                }
                // Because | binds tighter than &&, this reads as metSubstraat && (cuboid face 6 or
                // cylinder face 2).
                if (metSubstraat && (moduleConfiguratie.type_kamer == kamerType.cuboid & moduleConfiguratie.vlak == 6) | (moduleConfiguratie.type_kamer == kamerType.cylinder & moduleConfiguratie.vlak == 2))
                {
                    // Position relative to the substrate centre. It is stored with z = 0 as the
                    // third value.
                    double dxSub = ModuleTrans.pos_x - x_sub;
                    double dySub = ModuleTrans.pos_y - y_sub;
                    if (dxSub * dxSub + dySub * dySub < rho_sub * rho_sub)
                    {
                        ModuleData.deeltjesSubstraat[ModuleData.index_substraat] = new double[]
                        {
                            dxSub,
                            dySub,
                            0.0,
                            ModuleTrans.E_lab,
                            ModuleTrans.n_x,
                            ModuleTrans.n_y,
                            ModuleTrans.n_z
                        };
                        // The index is advanced before the size check, so a free slot always
                        // remains for the next write. The array grows by 1000000 slots when the
                        // next index would fall past its end.
                        ModuleData.index_substraat++;
                        if (ModuleData.index_substraat > Information.UBound(ModuleData.deeltjesSubstraat, 1))
                        {
                            ModuleData.deeltjesSubstraat = (double[][])Utils.CopyArray(ModuleData.deeltjesSubstraat, new double[Information.UBound(ModuleData.deeltjesSubstraat, 1) + 1000000 + 1][]);
                        }
                    }
                }
            }
        }
        /// <summary>
        /// Builds the parameters for a detector. It is a box of half-widths delta_x, delta_y and
        /// delta_z around (x, y, z), with angles in degrees. The box has a hole of radius
        /// delta_rho2 in its -delta_z face, a cone from that hole to a disc of radius delta_rho1 at
        /// offset delta_h, and the disc itself. Each flat face is given by points r1, r2, r3: r1 is
        /// its origin, a points to r2, b to r3, and the normal a × b points out of the box. Only
        /// the disc gets saveDep and the Nx_det by Ny_det grid.
        /// </summary>
        public static voorwerpParameters Maak_Detector(double x, double y, double z, double phi, double theta, double psi, double delta_x, double delta_y, double delta_z, double delta_rho1, double delta_rho2, double delta_h, bool saveDep, int Nx_det, int Ny_det, bool saveindividual)
        {
            voorwerpParameters result = default(voorwerpParameters);
            result.x = x;
            result.y = y;
            result.z = z;
            result.phi = phi;
            result.theta = theta;
            result.psi = psi;
            result.heeftMaxaf = true;
            // Radius of a sphere about the box centre that contains all corners; half-widths 1, 2
            // and 2 give 3. voorWerp.Geraakt uses it to skip distant detectors.
            result.MaxAf = Math.Sqrt(Math.Pow(delta_x, 2.0) + Math.Pow(delta_y, 2.0) + Math.Pow(delta_z, 2.0));
            result.vlakkenPar = new oppervlakparameters[8];
            result.vlakkenPar[0] = new oppervlakparameters(vlaktype.planepiece, new double[]
            {
                -delta_x,
                0.0,
                0.0
            }, new double[]
            {
                -delta_x,
                delta_y,
                0.0
            }, new double[]
            {
                -delta_x,
                0.0,
                -delta_z
            }, new double[]
            {
                1.0,
                0.0,
                delta_y,
                delta_z,
                0.0,
                0.0
            }, false, 0, 0, saveindividual);
            result.vlakkenPar[1] = new oppervlakparameters(vlaktype.planepiece, new double[]
            {
                delta_x,
                0.0,
                0.0
            }, new double[]
            {
                delta_x,
                delta_y,
                0.0
            }, new double[]
            {
                delta_x,
                0.0,
                delta_z
            }, new double[]
            {
                1.0,
                0.0,
                delta_y,
                delta_z,
                0.0,
                0.0
            }, false, 0, 0, saveindividual);
            result.vlakkenPar[2] = new oppervlakparameters(vlaktype.planepiece, new double[]
            {
                0.0,
                -delta_y,
                0.0
            }, new double[]
            {
                delta_x,
                -delta_y,
                0.0
            }, new double[]
            {
                0.0,
                -delta_y,
                delta_z
            }, new double[]
            {
                1.0,
                0.0,
                delta_x,
                delta_z,
                0.0,
                0.0
            }, false, 0, 0, saveindividual);
            result.vlakkenPar[3] = new oppervlakparameters(vlaktype.planepiece, new double[]
            {
                0.0,
                delta_y,
                0.0
            }, new double[]
            {
                delta_x,
                delta_y,
                0.0
            }, new double[]
            {
                0.0,
                delta_y,
                -delta_z
            }, new double[]
            {
                1.0,
                0.0,
                delta_x,
                delta_z,
                0.0,
                0.0
            }, false, 0, 0, saveindividual);
            // Face 5 (index 4) is a rectangle of half-widths delta_x and delta_y with a circular
            // hole of radius delta_rho2 (type2 = 2 at 180 degrees). initialisatieConfiguratie
            // aligns detectors on this face's origin.
            result.vlakkenPar[4] = new oppervlakparameters(vlaktype.planepiece, new double[]
            {
                0.0,
                0.0,
                -delta_z
            }, new double[]
            {
                delta_x,
                0.0,
                -delta_z
            }, new double[]
            {
                0.0,
                -delta_y,
                -delta_z
            }, new double[]
            {
                1.0,
                2.0,
                delta_x,
                delta_y,
                delta_rho2,
                180.0
            }, false, 0, 0, saveindividual);
            result.vlakkenPar[5] = new oppervlakparameters(vlaktype.planepiece, new double[]
            {
                0.0,
                0.0,
                delta_z
            }, new double[]
            {
                delta_x,
                0.0,
                delta_z
            }, new double[]
            {
                0.0,
                delta_y,
                delta_z
            }, new double[]
            {
                1.0,
                0.0,
                delta_x,
                delta_y,
                0.0,
                0.0
            }, false, 0, 0, saveindividual);
            // Cone from the disc plane (r1, radius delta_rho1) to the hole plane (r2, radius |r3 -
            // r2| = delta_rho2), allowing azimuths up to 180 degrees on either side of a.
            result.vlakkenPar[6] = new oppervlakparameters(vlaktype.conepiece, new double[]
            {
                0.0,
                0.0,
                -delta_z + delta_h
            }, new double[]
            {
                0.0,
                0.0,
                -delta_z
            }, new double[]
            {
                delta_rho2,
                0.0,
                -delta_z
            }, new double[]
            {
                delta_rho1,
                180.0
            }, false, 0, 0, saveindividual);
            // Disc of radius delta_rho1 (type1 = 2 at 180 degrees). It is the only face that
            // carries the deposition grid.
            result.vlakkenPar[7] = new oppervlakparameters(vlaktype.planepiece, new double[]
            {
                0.0,
                0.0,
                -delta_z + delta_h
            }, new double[]
            {
                delta_rho1,
                0.0,
                -delta_z + delta_h
            }, new double[]
            {
                0.0,
                delta_rho1,
                -delta_z + delta_h
            }, new double[]
            {
                2.0,
                0.0,
                delta_rho1,
                180.0,
                0.0,
                0.0
            }, saveDep, Nx_det, Ny_det, saveindividual);
            return result;
        }
        /// <summary>
        /// Returns the rotation Rz(phi) · Ry(theta) · Rz(psi) for angles in radians. Its columns
        /// are the images of the x, y and z axes, which voorWerp stores as a, b and c. For example,
        /// phi = π/2 with theta = psi = 0 turns x into y.
        /// </summary>
        public static double[,] Maak_T(double phi, double theta, double psi)
        {
            double[,] Rphi = new double[,]
            {
                {
                    Math.Cos(phi),
                    -Math.Sin(phi),
                    0.0
                },
                {
                    Math.Sin(phi),
                    Math.Cos(phi),
                    0.0
                },
                {
                    0.0,
                    0.0,
                    1.0
                }
            };
            double[,] Rtheta = new double[,]
            {
                {
                    Math.Cos(theta),
                    0.0,
                    Math.Sin(theta)
                },
                {
                    0.0,
                    1.0,
                    0.0
                },
                {
                    -Math.Sin(theta),
                    0.0,
                    Math.Cos(theta)
                }
            };
            double[,] Rpsi = new double[,]
            {
                {
                    Math.Cos(psi),
                    -Math.Sin(psi),
                    0.0
                },
                {
                    Math.Sin(psi),
                    Math.Cos(psi),
                    0.0
                },
                {
                    0.0,
                    0.0,
                    1.0
                }
            };
            return moduleConfiguratie.dot(Rphi, moduleConfiguratie.dot(Rtheta, Rpsi));
        }
        /// <summary>
        /// Plain 3 × 3 matrix product: product[i, j] is row i of A times column j of B.
        /// </summary>
        public static double[,] dot(double[,] A, double[,] B)
        {
            double[,] product = new double[3, 3];
            int i = 0;
            do
            {
                int j = 0;
                do
                {
                    product[i, j] = A[i, 0] * B[0, j] + A[i, 1] * B[1, j] + A[i, 2] * B[2, j];
                    j++;
                }
                while (j <= 2);
                i++;
            }
            while (i <= 2);
            return product;
        }
        /// <summary>
        /// Cross product u × v of two 3-vectors; for example, x × y gives z. The faces use it to
        /// build their third axis.
        /// </summary>
        public static double[] cross(double[] u, double[] v)
        {
            return new double[]
            {
                u[1] * v[2] - u[2] * v[1],
                -u[0] * v[2] + u[2] * v[0],
                u[0] * v[1] - u[1] * v[0]
            };
        }
        /// <summary>
        /// A rigid object made of oppervlak faces that share one pose. The constructor rotates each
        /// face by the pose matrix and then moves it to the object position, so the faces hold
        /// global coordinates. Geraakt asks every face whether the current ray reaches it within s
        /// and records the nearest one in vlak. verplaats shifts the object and all its faces
        /// together.
        /// </summary>
        public class voorWerp
        {
            protected string Naam;

            /// <summary>
            /// Object origin in global coordinates. verplaats moves it together with the faces.
            /// </summary>
            protected double x;

            protected double y;

            protected double z;

            /// <summary>
            /// Unit axes of the object, taken from the columns of its rotation matrix.
            /// </summary>
            protected double[] a;

            protected double[] b;

            protected double[] c;

            /// <summary>
            /// Bounding sphere. When heeftMaxAf is set, Geraakt skips the face tests for rays that
            /// cannot enter a sphere of radius maxAf about (x, y, z).
            /// </summary>
            protected bool heeftMaxAf;

            protected double maxAf;

            /// <summary>
            /// Faces, already rotated and placed in global coordinates.
            /// </summary>
            protected moduleConfiguratie.oppervlak[] vlakken;

            protected int Nvlakken;
            public string name
            {
                get
                {
                    return Naam;
                }
            }
            public double x0
            {
                get
                {
                    return x;
                }
            }
            public double y0
            {
                get
                {
                    return y;
                }
            }
            public double z0
            {
                get
                {
                    return z;
                }
            }
            /// <summary>
            /// Returns a new array on each call, so changing it leaves the object's axis unchanged.
            /// </summary>
            public double[] ua
            {
                get
                {
                    return new double[]
                    {
                        a[0],
                        a[1],
                        a[2]
                    };
                }
            }
            public double[] ub
            {
                get
                {
                    return new double[]
                    {
                        b[0],
                        b[1],
                        b[2]
                    };
                }
            }
            public double[] uc
            {
                get
                {
                    return new double[]
                    {
                        c[0],
                        c[1],
                        c[2]
                    };
                }
            }
            /// <summary>
            /// Returns the face array itself, so callers read and change the live faces through it.
            /// </summary>
            public moduleConfiguratie.oppervlak[] vlakkenlijst
            {
                get
                {
                    return vlakken;
                }
            }
            /// <summary>
            /// Creates an empty object with zeroed axes and no faces.
            /// </summary>
            public voorWerp()
            {
                a = new double[3];
                b = new double[3];
                c = new double[3];
            }
            public voorWerp(double x, double y, double z, double phi, double theta, double psi, oppervlakparameters[] vlakpar, bool heeftMaxAf, double maxAf)
            {
                a = new double[3];
                b = new double[3];
                c = new double[3];
                this.x = x;
                this.y = y;
                this.z = z;
                // Angles are taken in degrees and converted to radians for Maak_T.
                double[,] T = moduleConfiguratie.Maak_T(phi / 180.0 * Math.PI, theta / 180.0 * Math.PI, psi / 180.0 * Math.PI);
                int k = 0;
                do
                {
                    a[k] = T[k, 0];
                    b[k] = T[k, 1];
                    c[k] = T[k, 2];
                    k++;
                }
                while (k <= 2);
                Nvlakken = vlakpar.Length;
                vlakken = new moduleConfiguratie.oppervlak[Nvlakken];
                int laatste = Nvlakken - 1;
                for (int i = 0; i <= laatste; i++)
                {
                    vlaktype soort = vlakpar[i].soortvlak;
                    double[] r1 = vlakpar[i].r1;
                    double[] r2 = vlakpar[i].r2;
                    double[] r3 = vlakpar[i].r3;
                    double[] param = vlakpar[i].param;
                    bool opslaanDepositie = vlakpar[i].opslaanDepositie;
                    int n1 = vlakpar[i].N1;
                    int n2 = vlakpar[i].N2;
                    bool saveIndividualParticleData = vlakpar[i].saveIndividualParticleData;
                    // param is read differently for each face kind. For planepiece it holds type1,
                    // type2 and four shape values; for conepiece, delta_rho1 and the angle; for
                    // cylinderpiece, the angle; for spherepiece, the polar and azimuth limits.
                    switch (soort)
                    {
                        case vlaktype.planepiece:
                            {
                                // param[0] and param[1] hold the region and hole kinds and are
                                // rounded to integers.
                                vlakken[i] = new moduleConfiguratie.vlakstuk(r1, r2, r3, checked((int)Math.Round(param[0])), checked((int)Math.Round(param[1])), param[2], param[3], param[4], param[5], opslaanDepositie, n1, n2, saveIndividualParticleData);
                                break;
                            }
                        case vlaktype.conepiece:
                            {
                                vlakken[i] = new moduleConfiguratie.kegelstuk(r1, r2, r3, param[0], param[1], opslaanDepositie, n1, n2, saveIndividualParticleData);
                                break;
                            }
                        case vlaktype.cylinderpiece:
                            {
                                vlakken[i] = new moduleConfiguratie.cilinderstuk(r1, r2, r3, param[0], opslaanDepositie, n1, n2, saveIndividualParticleData);
                                break;
                            }
                        case vlaktype.spherepiece:
                            {
                                vlakken[i] = new moduleConfiguratie.sfeerstuk(r1, r2, r3, param[0], param[1], opslaanDepositie, n1, n2, saveIndividualParticleData);
                                break;
                            }
                    }
                    vlakken[i].Name = vlakpar[i].name;
                }
                int laatsteVlak = Nvlakken - 1;
                // Faces are built in body coordinates, so they must be rotated about the global
                // origin before they are moved. Doing the move first would rotate the offset as
                // well.
                for (int i = 0; i <= laatsteVlak; i++)
                {
                    vlakken[i].roteer(T);
                    vlakken[i].verplaats(x, y, z);
                }
                this.heeftMaxAf = heeftMaxAf;
                this.maxAf = maxAf;
            }
            public voorWerp(voorwerpParameters vP) : this(vP.x, vP.y, vP.z, vP.phi, vP.theta, vP.psi, vP.vlakkenPar, vP.heeftMaxaf, vP.MaxAf)
            {
                Naam = vP.naam;
            }
            /// <summary>
            /// Returns true when the ray from the ModuleTrans position along (n_x, n_y, n_z) hits a
            /// face before distance s. Faces lower s as they accept hits, so vlak ends as the
            /// 1-based number of the nearest face hit. The bounding sphere only rules out misses
            /// early and never turns a miss into a hit.
            /// </summary>
            public virtual bool Geraakt()
            {
                bool result = false;
                if (heeftMaxAf)
                {
                    double dx = ModuleTrans.pos_x - x;
                    double dy = ModuleTrans.pos_y - y;
                    double dz = ModuleTrans.pos_z - z;
                    double afstand2 = dx * dx + dy * dy + dz * dz;
                    // If the centre is farther away than maxAf + s, no point of the sphere is
                    // within reach. For example, maxAf = 3 and s = 2 at distance 6 is skipped.
                    double grens = maxAf + moduleConfiguratie.s;
                    if (afstand2 > grens * grens)
                    {
                        result = false;
                        return result;
                    }
                    // When the ray starts outside the sphere, it must cross the sphere within (0,
                    // s). When it starts inside, the faces are tested directly.
                    if (afstand2 > maxAf * maxAf)
                    {
                        double qa = 1.0;
                        double qb = 2.0 * (dx * ModuleTrans.n_x + dy * ModuleTrans.n_y + dz * ModuleTrans.n_z);
                        double qc = afstand2 - maxAf * maxAf;
                        double discr = qb * qb - 4.0 * qa * qc;
                        if (discr < 0.0)
                        {
                            result = false;
                            return result;
                        }
                        double t1 = (-qb + Math.Sqrt(discr)) / (2.0 * qa);
                        double t2 = (-qb - Math.Sqrt(discr)) / (2.0 * qa);
                        // If both crossings lie outside (0, s), the step ends before the sphere or
                        // points away from it.
                        if (!(t1 > 0.0 & t1 < moduleConfiguratie.s) & !(t2 > 0.0 & t2 < moduleConfiguratie.s))
                        {
                            result = false;
                            return result;
                        }
                    }
                }
                int laatste = Nvlakken - 1;
                for (int i = 0; i <= laatste; i++)
                {
                    // There is no early exit, because a later face can still be nearer. Each face
                    // reports a hit only if it is nearer than the s left by the faces before it.
                    if (vlakken[i].geraakt())
                    {
                        moduleConfiguratie.vlak = i + 1;
                        result = true;
                    }
                }
                return result;
            }
            /// <summary>
            /// Moves the object origin and every face origin by the same offset; the axes are
            /// unchanged.
            /// </summary>
            public void verplaats(double xver, double yver, double zver)
            {
                x += xver;
                y += yver;
                z += zver;
                int laatste = Nvlakken - 1;
                for (int i = 0; i <= laatste; i++)
                {
                    vlakken[i].verplaats(xver, yver, zver);
                }
            }
        }

        /// <summary>
        /// Base class of every face: a local frame with origin (x, y, z) and unit axes a, b, c in
        /// global coordinates. Subclasses implement geraakt, which tests the current ray against
        /// the face within moduleConfiguratie.s. On a hit it lowers s, sets ksi, writes pos_a to
        /// nvec_c and, when deposition is saved, sets index1, index2 and hitCell. The remaining
        /// members map between a face's two surface coordinates and global positions and
        /// directions.
        /// </summary>
        public abstract class oppervlak
        {
            protected double x;

            protected double y;

            protected double z;

            protected double[] a;

            protected double[] b;

            protected double[] c;

            /// <summary>
            /// Hit point in local coordinates from the latest accepted intersection.
            /// </summary>
            protected double rs_a;

            protected double rs_b;

            protected double rs_c;

            /// <summary>
            /// Ray direction in local coordinates, refreshed on every geraakt call.
            /// </summary>
            protected double n_a;

            protected double n_b;

            protected double n_c;

            /// <summary>
            /// Whether hits are binned into an N1 by N2 grid.
            /// </summary>
            protected bool SaveDep;

            protected int N1;

            protected int N2;

            private bool _saveIndividualParticleData;
            /// <summary>
            /// Per-particle rows, added by depositieData when saveIndividualParticleData is set.
            /// </summary>
            internal List<double[]> particleData;
            internal int indexParticle;
            /// <summary>
            /// Counts of (launch cell, hit cell) pairs for this face.
            /// </summary>
            internal SparseMatrix launchHitCells;

            private string _Name;
            public abstract bool geraakt();

            public abstract bool binnen(double x_s, double y_s, double z_s);

            /// <summary>
            /// Conversions between a face's surface coordinates and the values used for sampling or
            /// binning. Each subclass defines its own.
            /// </summary>
            public abstract double s2u(double s);

            public abstract double t2v(double t);

            public abstract double u2s(double u);

            public abstract double v2t(double v);

            /// <summary>
            /// Global position of the surface point with the given pair of surface coordinates.
            /// </summary>
            public abstract double[] positieUit_st(double t, double s);

            /// <summary>
            /// Turns a direction v, given in the face's local tangent frame at that surface point,
            /// into a global direction. In every subclass here, v[2] maps onto the surface normal.
            /// </summary>
            public abstract double[] richtingUit_stw(double t, double s, ref double[] v);

            /// <summary>
            /// Text form: the kind keyword, the origin, axes a, b and c, the shape values, then "1
            /// N1 N2" when deposition is saved or "0" when it is not.
            /// </summary>
            public abstract string naarstring();
            public bool saveIndividualParticleData
            {
                get
                {
                    return _saveIndividualParticleData;
                }
                set
                {
                    _saveIndividualParticleData = value;
                }
            }
            public double x0
            {
                get
                {
                    return x;
                }
            }
            public double y0
            {
                get
                {
                    return y;
                }
            }
            public double z0
            {
                get
                {
                    return z;
                }
            }
            public double[] ua
            {
                get
                {
                    return new double[]
                    {
                        a[0],
                        a[1],
                        a[2]
                    };
                }
            }
            public double[] ub
            {
                get
                {
                    return new double[]
                    {
                        b[0],
                        b[1],
                        b[2]
                    };
                }
            }
            public double[] uc
            {
                get
                {
                    return new double[]
                    {
                        c[0],
                        c[1],
                        c[2]
                    };
                }
            }
            public bool opslaanDepositie
            {
                get
                {
                    return SaveDep;
                }
            }
            public int N_1
            {
                get
                {
                    return N1;
                }
            }
            public int N_2
            {
                get
                {
                    return N2;
                }
            }
            public string Name
            {
                get
                {
                    return _Name;
                }
                set
                {
                    _Name = value;
                }
            }
            /// <summary>
            /// Defaults to the global frame, with origin zero and a, b, c equal to the x, y, z
            /// axes. Subclass constructors then set their own frame.
            /// </summary>
            public oppervlak()
            {
                x = 0.0;
                y = 0.0;
                z = 0.0;
                a = new double[]
                {
                    1.0,
                    0.0,
                    0.0
                };
                b = new double[]
                {
                    0.0,
                    1.0,
                    0.0
                };
                c = new double[]
                {
                    0.0,
                    0.0,
                    1.0
                };
                particleData = new List<double[]>();
                indexParticle = 0;
            }
            /// <summary>
            /// Rotates the face's axes and origin by T about the global origin, so each new vector
            /// is T times the old one. voorWerp calls this before translating the face.
            /// </summary>
            public void roteer(double[,] T)
            {
                double[] nieuwA = new double[3];
                double[] nieuwB = new double[3];
                double[] nieuwC = new double[3];
                int k = 0;
                do
                {
                    nieuwA[k] = T[k, 0] * a[0] + T[k, 1] * a[1] + T[k, 2] * a[2];
                    nieuwB[k] = T[k, 0] * b[0] + T[k, 1] * b[1] + T[k, 2] * b[2];
                    nieuwC[k] = T[k, 0] * c[0] + T[k, 1] * c[1] + T[k, 2] * c[2];
                    k++;
                }
                while (k <= 2);
                a = nieuwA;
                b = nieuwB;
                c = nieuwC;
                double xNieuw = T[0, 0] * x + T[0, 1] * y + T[0, 2] * z;
                double yNieuw = T[1, 0] * x + T[1, 1] * y + T[1, 2] * z;
                double zNieuw = T[2, 0] * x + T[2, 1] * y + T[2, 2] * z;
                x = xNieuw;
                y = yNieuw;
                z = zNieuw;
            }
            public void verplaats(double xver, double yver, double zver)
            {
                x += xver;
                y += yver;
                z += zver;
            }
            /// <summary>
            /// Converts local to global: the origin plus r_a a + r_b b + r_c c.
            /// </summary>
            public double[] positieUit_abc(double r_a, double r_b, double r_c)
            {
                double px = x + r_a * a[0] + r_b * b[0] + r_c * c[0];
                double py = y + r_a * a[1] + r_b * b[1] + r_c * c[1];
                double pz = z + r_a * a[2] + r_b * b[2] + r_c * c[2];
                return new double[]
                {
                    px,
                    py,
                    pz
                };
            }
            /// <summary>
            /// The same map without the origin, used for directions.
            /// </summary>
            public double[] richtingUit_abc(double v_a, double v_b, double v_c)
            {
                double vx = v_a * a[0] + v_b * b[0] + v_c * c[0];
                double vy = v_a * a[1] + v_b * b[1] + v_c * c[1];
                double vz = v_a * a[2] + v_b * b[2] + v_c * c[2];
                return new double[]
                {
                    vx,
                    vy,
                    vz
                };
            }
            /// <summary>
            /// Launch cell number for a local point. Faces that do not override it, here kegelstuk
            /// and sfeerstuk, return 0.
            /// </summary>
            public virtual int CalcLaunchCell(double a_co, double b_co, double c_co)
            {
                return 0;
            }
        }

        /// <summary>
        /// Flat face: an accepted region in the a–b plane through the origin, with normal c = a ×
        /// b. type1 selects the region: 0 is an unbounded plane, 1 a rectangle of half-widths
        /// delta_a1 and delta_b1, and 2 a disc of radius delta_rho1 limited to angles within
        /// theta_schijf1 of the a axis. type2 cuts a hole of the same kinds out of it, with 0
        /// meaning no hole.
        /// </summary>
        public class vlakstuk : moduleConfiguratie.oppervlak
        {
            private int type1;

            private int type2;

            private double delta_a1;

            private double delta_b1;

            private double delta_rho1;

            /// <summary>
            /// Sector half-angle in radians. Its cosine and sine are stored for the angle test.
            /// </summary>
            private double theta_schijf1;

            private double costheta_schijf1;

            private double sintheta_schijf1;

            private double delta_a2;

            private double delta_b2;

            private double delta_rho2;

            private double theta_schijf2;

            private double costheta_schijf2;

            private double sintheta_schijf2;
            /// <summary>
            /// r1 is the origin, and a and b are unit vectors toward r2 and r3. p1 and p2 describe
            /// the region, p3 and p4 the hole; the angles p2 and p4 are given in degrees.
            /// </summary>
            public vlakstuk(double[] r1, double[] r2, double[] r3, int type1, int type2, double p1, double p2, double p3, double p4, bool saveDep, int N1, int N2, bool saveIndividual)
            {
                x = r1[0];
                y = r1[1];
                z = r1[2];
                double lengteA = Math.Sqrt(Math.Pow(r2[0] - r1[0], 2.0) + Math.Pow(r2[1] - r1[1], 2.0) + Math.Pow(r2[2] - r1[2], 2.0));
                double lengteB = Math.Sqrt(Math.Pow(r3[0] - r1[0], 2.0) + Math.Pow(r3[1] - r1[1], 2.0) + Math.Pow(r3[2] - r1[2], 2.0));
                a = new double[]
                {
                    (r2[0] - r1[0]) / lengteA,
                    (r2[1] - r1[1]) / lengteA,
                    (r2[2] - r1[2]) / lengteA
                };
                b = new double[]
                {
                    (r3[0] - r1[0]) / lengteB,
                    (r3[1] - r1[1]) / lengteB,
                    (r3[2] - r1[2]) / lengteB
                };
                // c = a × b, so a = x and b = y give c = z.
                c = moduleConfiguratie.cross(a, b);
                this.type1 = type1;
                this.type2 = type2;
                switch (type1)
                {
                    case 1:
                        delta_a1 = p1;
                        delta_b1 = p2;
                        break;
                    case 2:
                        delta_rho1 = p1;
                        theta_schijf1 = p2 / 180.0 * Math.PI;
                        costheta_schijf1 = Math.Cos(p2 / 180.0 * Math.PI);
                        sintheta_schijf1 = Math.Sin(p2 / 180.0 * Math.PI);
                        break;
                }
                switch (type2)
                {
                    case 1:
                        delta_a2 = p3;
                        delta_b2 = p4;
                        break;
                    case 2:
                        delta_rho2 = p3;
                        theta_schijf2 = p4 / 180.0 * Math.PI;
                        costheta_schijf2 = Math.Cos(p4 / 180.0 * Math.PI);
                        sintheta_schijf2 = Math.Sin(p4 / 180.0 * Math.PI);
                        break;
                }
                SaveDep = saveDep;
                this.N1 = N1;
                this.N2 = N2;
                saveIndividualParticleData = saveIndividual;
                launchHitCells = new SparseMatrix();
            }
            /// <summary>
            /// Intersects the ray with the plane, then checks the hole and the region in local
            /// coordinates. A hit nearer than s lowers s and sets ksi = |n_c|, the cosine against
            /// the normal.
            /// </summary>
            public override bool geraakt()
            {
                bool result = false;
                double dx = ModuleTrans.pos_x - x;
                double dy = ModuleTrans.pos_y - y;
                double dz = ModuleTrans.pos_z - z;
                double afstandC = dx * c[0] + dy * c[1] + dz * c[2];
                n_c = ModuleTrans.n_x * c[0] + ModuleTrans.n_y * c[1] + ModuleTrans.n_z * c[2];
                // The distance to the plane divided by the normal component of the direction. A
                // ray parallel to the plane gives an infinite or NaN t, which fails the next test.
                // For example, a point 3 units in front of the plane moving with n_c = -0.5 gives
                // t = 6.
                double t = afstandC / -n_c;
                if (t > 0.0 && t < moduleConfiguratie.s)
                {
                    double afstandA = dx * a[0] + dy * a[1] + dz * a[2];
                    double afstandB = dx * b[0] + dy * b[1] + dz * b[2];
                    n_a = ModuleTrans.n_x * a[0] + ModuleTrans.n_y * a[1] + ModuleTrans.n_z * a[2];
                    n_b = ModuleTrans.n_x * b[0] + ModuleTrans.n_y * b[1] + ModuleTrans.n_z * b[2];
                    rs_c = afstandC + t * n_c;
                    rs_a = afstandA + t * n_a;
                    rs_b = afstandB + t * n_b;
                    // A hit inside the hole is a miss, whatever type1 says.
                    switch (type2)
                    {
                        case 1:
                            if (Math.Abs(rs_a) < delta_a2 && Math.Abs(rs_b) < delta_b2)
                            {
                                result = false;
                                return result;
                            }
                            break;
                        case 2:
                            if (rs_a * rs_a + rs_b * rs_b < delta_rho2 * delta_rho2)
                            {
                                result = false;
                                return result;
                            }
                            // A hit outside the hole's angular sector also counts as a miss. With
                            // theta_schijf2 = 180 degrees the sine is about 0 and the cosine -1,
                            // so this test essentially never rejects.
                            if (rs_a * sintheta_schijf2 < Math.Abs(rs_b) * costheta_schijf2)
                            {
                                result = false;
                                return result;
                            }
                            break;
                    }
                    switch (type1)
                    {
                        // Unbounded plane: any hit counts, and no deposition indices are set.
                        case 0:
                            moduleConfiguratie.s = t;
                            ModuleData.ksi = Math.Abs(n_c);
                            moduleConfiguratie.pos_a = rs_a;
                            moduleConfiguratie.pos_b = rs_b;
                            moduleConfiguratie.pos_c = rs_c;
                            moduleConfiguratie.nvec_a = n_a;
                            moduleConfiguratie.nvec_b = n_b;
                            moduleConfiguratie.nvec_c = n_c;
                            result = true;
                            return result;
                        case 1:
                            // The hit must lie within both rectangle half-widths.
                            if (Math.Abs(rs_a) < delta_a1 & Math.Abs(rs_b) < delta_b1)
                            {
                                moduleConfiguratie.s = t;
                                ModuleData.ksi = Math.Abs(n_c);
                                moduleConfiguratie.pos_a = rs_a;
                                moduleConfiguratie.pos_b = rs_b;
                                moduleConfiguratie.pos_c = rs_c;
                                moduleConfiguratie.nvec_a = n_a;
                                moduleConfiguratie.nvec_b = n_b;
                                moduleConfiguratie.nvec_c = n_c;
                                if (SaveDep)
                                {
                                    // Grid over [-delta_a1, delta_a1]. With delta_a1 = 2 and N1 =
                                    // 8, rs_a = 0.5 gives floor(2.5 / 4 * 8) = 5, and hitCell =
                                    // index2 * N1 + index1.
                                    ModuleData.index1 = checked((int)Math.Round(Math.Floor((moduleConfiguratie.pos_a + delta_a1) / (2.0 * delta_a1) * (double)N1)));
                                    ModuleData.index2 = checked((int)Math.Round(Math.Floor((moduleConfiguratie.pos_b + delta_b1) / (2.0 * delta_b1) * (double)N2)));
                                    ModuleTrans.hitCell = checked(ModuleData.index2 * N1 + ModuleData.index1);
                                }
                                result = true;
                                return result;
                            }
                            break;
                        case 2:
                            // Disc test plus the sector test rs_a sin θ > |rs_b| cos θ, which
                            // keeps points within θ of the a axis. θ = 90 degrees keeps rs_a > 0,
                            // a half disc. θ = 180 degrees admits almost the whole disc.
                            if (rs_a * rs_a + rs_b * rs_b < delta_rho1 * delta_rho1 && rs_a * sintheta_schijf1 > Math.Abs(rs_b) * costheta_schijf1)
                            {
                                moduleConfiguratie.s = t;
                                ModuleData.ksi = Math.Abs(n_c);
                                moduleConfiguratie.pos_a = rs_a;
                                moduleConfiguratie.pos_b = rs_b;
                                moduleConfiguratie.pos_c = rs_c;
                                moduleConfiguratie.nvec_a = n_a;
                                moduleConfiguratie.nvec_b = n_b;
                                moduleConfiguratie.nvec_c = n_c;
                                if (SaveDep)
                                {
                                    // The disc is binned on a square grid over [-delta_rho1,
                                    // delta_rho1] in both directions.
                                    ModuleData.index1 = checked((int)Math.Round(Math.Floor((moduleConfiguratie.pos_a + delta_rho1) / (2.0 * delta_rho1) * (double)N1)));
                                    ModuleData.index2 = checked((int)Math.Round(Math.Floor((moduleConfiguratie.pos_b + delta_rho1) / (2.0 * delta_rho1) * (double)N2)));
                                    ModuleTrans.hitCell = checked(ModuleData.index2 * N1 + ModuleData.index1);
                                }
                                result = true;
                            }
                            break;
                    }
                }
                return result;
            }
            /// <summary>
            /// True for points strictly on the side that c points to, whose projection lies in the
            /// region and not in the hole. It applies the same tests as geraakt, without a ray.
            /// </summary>
            public override bool binnen(double x_s, double y_s, double z_s)
            {
                bool result = false;
                double dx = x_s - x;
                double dy = y_s - y;
                double dz = z_s - z;
                if (dx * c[0] + dy * c[1] + dz * c[2] <= 0.0)
                {
                    result = false;
                    return result;
                }
                double ra = dx * a[0] + dy * a[1] + dz * a[2];
                double rb = dx * b[0] + dy * b[1] + dz * b[2];
                switch (type2)
                {
                    case 1:
                        if (Math.Abs(ra) < delta_a2 && Math.Abs(rb) < delta_b2)
                        {
                            result = false;
                            return result;
                        }
                        break;
                    case 2:
                        if (ra * ra + rb * rb < delta_rho2 * delta_rho2)
                        {
                            result = false;
                            return result;
                        }
                        if (ra * sintheta_schijf2 < Math.Abs(rb) * costheta_schijf2)
                        {
                            result = false;
                            return result;
                        }
                        break;
                }
                switch (type1)
                {
                    case 0:
                        result = true;
                        return result;
                    case 1:
                        result = (Math.Abs(ra) < delta_a1 & Math.Abs(rb) < delta_b1);
                        return result;
                    case 2:
                        result = (ra * ra + rb * rb < delta_rho1 * delta_rho1 & ra * sintheta_schijf1 > Math.Abs(rb) * costheta_schijf1);
                        break;
                }
                return result;
            }
            /// <summary>
            /// Plane surface coordinates are the local a and b distances themselves, so all four
            /// conversions return their input.
            /// </summary>
            public override double s2u(double r_a)
            {
                return r_a;
            }
            public override double t2v(double r_b)
            {
                return r_b;
            }
            public override double u2s(double r_a)
            {
                return r_a;
            }
            public override double v2t(double r_b)
            {
                return r_b;
            }
            /// <summary>
            /// Surface point at local (r_a, r_b, 0).
            /// </summary>
            public override double[] positieUit_st(double r_a, double r_b)
            {
                return positieUit_abc(r_a, r_b, 0.0);
            }
            /// <summary>
            /// v is already in the a, b, c frame, with v[2] along the normal c.
            /// </summary>
            public override double[] richtingUit_stw(double r_a, double r_b, ref double[] v)
            {
                return richtingUit_abc(v[0], v[1], v[2]);
            }
            public override string naarstring()
            {
                string sep = " ";
                string result = string.Empty;
                result = result + "planepiece\r\n" + Conversions.ToString(x) + sep + Conversions.ToString(y) + sep + Conversions.ToString(z) + "\r\n";
                result = string.Concat(new string[]
                {
                    result,
                    Conversions.ToString(a[0]),
                    sep,
                    Conversions.ToString(a[1]),
                    sep,
                    Conversions.ToString(a[2]),
                    "\r\n"
                });
                result = string.Concat(new string[]
                {
                    result,
                    Conversions.ToString(b[0]),
                    sep,
                    Conversions.ToString(b[1]),
                    sep,
                    Conversions.ToString(b[2]),
                    "\r\n"
                });
                result = string.Concat(new string[]
                {
                    result,
                    Conversions.ToString(c[0]),
                    sep,
                    Conversions.ToString(c[1]),
                    sep,
                    Conversions.ToString(c[2]),
                    "\r\n"
                });
                // Region values follow the two type numbers. An unbounded region or a missing hole
                // writes "0 0", and angles are written in radians.
                result = result + Conversions.ToString(type1) + sep + Conversions.ToString(type2) + sep;
                int soort = type1;
                if (soort != 0)
                {
                    if (soort != 1)
                    {
                        if (soort == 2)
                        {
                            result = result + Conversions.ToString(delta_rho1) + sep + Conversions.ToString(theta_schijf1) + sep;
                        }
                    }
                    else
                    {
                        result = result + Conversions.ToString(delta_a1) + sep + Conversions.ToString(delta_b1) + sep;
                    }
                }
                else
                {
                    result = result + "0" + sep + "0" + sep;
                }
                soort = type2;
                if (soort != 0)
                {
                    if (soort != 1)
                    {
                        if (soort == 2)
                        {
                            result = result + Conversions.ToString(delta_rho2) + sep + Conversions.ToString(theta_schijf2) + "\r\n";
                        }
                    }
                    else
                    {
                        result = result + Conversions.ToString(delta_a2) + sep + Conversions.ToString(delta_b2) + "\r\n";
                    }
                }
                else
                {
                    result = result + "0" + sep + "0" + "\r\n";
                }
                if (SaveDep)
                {
                    result = string.Concat(new string[]
                    {
                        result,
                        Conversions.ToString(1),
                        sep,
                        Conversions.ToString(N1),
                        sep,
                        Conversions.ToString(N2),
                        "\r\n"
                    });
                }
                else
                {
                    result = result + Conversions.ToString(0) + "\r\n";
                }
                return result;
            }
            /// <summary>
            /// Applies the same binning as geraakt to a given local point, so launch and hit cells
            /// share one numbering. A face with an unbounded region returns cell 0.
            /// </summary>
            public override int CalcLaunchCell(double a_co, double b_co, double c_co)
            {
                int soort = type1;
                int cel1;
                int cel2;
                if (soort != 1)
                {
                    if (soort != 2)
                    {
                        cel1 = 0;
                        cel2 = 0;
                    }
                    else
                    {
                        cel1 = checked((int)Math.Round(Math.Floor((a_co + delta_rho1) / (2.0 * delta_rho1) * (double)N1)));
                        cel2 = checked((int)Math.Round(Math.Floor((b_co + delta_rho1) / (2.0 * delta_rho1) * (double)N2)));
                    }
                }
                else
                {
                    cel1 = checked((int)Math.Round(Math.Floor((a_co + delta_a1) / (2.0 * delta_a1) * (double)N1)));
                    cel2 = checked((int)Math.Round(Math.Floor((b_co + delta_b1) / (2.0 * delta_b1) * (double)N2)));
                }
                return checked(cel2 * N1 + cel1);
            }
        }


        /// <summary>
        /// Cone frustum about axis c with its apex at (x, y, z). tanalpha is radius over axial
        /// distance. The face spans axial distances h1 to h2 from the apex, and theta_kegel limits
        /// the azimuth to within that angle of the a axis.
        /// </summary>
        public class kegelstuk : moduleConfiguratie.oppervlak
        {
            private double tanalpha;

            private double h1;

            private double h2;

            private double theta_kegel;

            private double costheta_kegel;
            /// <summary>
            /// r1 and r2 are the axis end points, with radius delta_rho1 at r1 and |r3 - r2| at r2;
            /// r3 also fixes the a direction. For example, delta_rho1 = 1, |r3 - r2| = 3 and |r2 -
            /// r1| = 4 give tanalpha = 0.5, h1 = 2 and h2 = 6.
            /// </summary>
            public kegelstuk(double[] r1, double[] r2, double[] r3, double delta_rho1, double delta_theta, bool saveDep, int N1, int N2, bool saveIndividual)
            {
                double hoogte = Math.Sqrt(Math.Pow(r2[0] - r1[0], 2.0) + Math.Pow(r2[1] - r1[1], 2.0) + Math.Pow(r2[2] - r1[2], 2.0));
                double straal = Math.Sqrt(Math.Pow(r3[0] - r2[0], 2.0) + Math.Pow(r3[1] - r2[1], 2.0) + Math.Pow(r3[2] - r2[2], 2.0));
                c = new double[]
                {
                    (r2[0] - r1[0]) / hoogte,
                    (r2[1] - r1[1]) / hoogte,
                    (r2[2] - r1[2]) / hoogte
                };
                a = new double[]
                {
                    (r3[0] - r2[0]) / straal,
                    (r3[1] - r2[1]) / straal,
                    (r3[2] - r2[2]) / straal
                };
                b = moduleConfiguratie.cross(c, a);
                tanalpha = (straal - delta_rho1) / hoogte;
                h1 = delta_rho1 / tanalpha;
                h2 = straal / tanalpha;
                // The origin is the apex, found by stepping h1 back from r1 along the axis.
                x = r1[0] - h1 * c[0];
                y = r1[1] - h1 * c[1];
                z = r1[2] - h1 * c[2];
                theta_kegel = delta_theta / 180.0 * Math.PI;
                costheta_kegel = Math.Cos(delta_theta / 180.0 * Math.PI);
                SaveDep = saveDep;
                this.N1 = N1;
                this.N2 = N2;
                saveIndividualParticleData = saveIndividual;
                launchHitCells = new SparseMatrix();
            }
            /// <summary>
            /// Solves ra² + rb² = tan²α rc² along the ray, which describes the double cone through
            /// the apex. A root counts only if it is nearer than s, lies between h1 and h2 along
            /// the axis, and falls within the azimuth range.
            /// </summary>
            public override bool geraakt()
            {
                bool result = false;
                double tan2 = tanalpha * tanalpha;
                double dx = ModuleTrans.pos_x - x;
                double dy = ModuleTrans.pos_y - y;
                double dz = ModuleTrans.pos_z - z;
                double ra = dx * a[0] + dy * a[1] + dz * a[2];
                double rb = dx * b[0] + dy * b[1] + dz * b[2];
                double rc = dx * c[0] + dy * c[1] + dz * c[2];
                n_a = ModuleTrans.n_x * a[0] + ModuleTrans.n_y * a[1] + ModuleTrans.n_z * a[2];
                n_b = ModuleTrans.n_x * b[0] + ModuleTrans.n_y * b[1] + ModuleTrans.n_z * b[2];
                n_c = ModuleTrans.n_x * c[0] + ModuleTrans.n_y * c[1] + ModuleTrans.n_z * c[2];
                double qa = n_a * n_a + n_b * n_b - n_c * n_c * tan2;
                double qb = 2.0 * (n_a * ra + n_b * rb - n_c * rc * tan2);
                double qc = ra * ra + rb * rb - rc * rc * tan2;
                double discr = qb * qb - 4.0 * qa * qc;
                if (discr >= 0.0)
                {
                    double wortel = Math.Sqrt(discr);
                    double t1 = (-qb + wortel) / (2.0 * qa);
                    double t2 = (-qb - wortel) / (2.0 * qa);
                    if (t1 > 0.0 && t1 < moduleConfiguratie.s)
                    {
                        rs_c = rc + t1 * n_c;
                        if (rs_c > h1 && rs_c < h2)
                        {
                            rs_a = ra + t1 * n_a;
                            rs_b = rb + t1 * n_b;
                            // Azimuth test: rs_a = ρ cos φ with ρ = rs_c tanα, so this keeps |φ| <
                            // theta_kegel. At 180 degrees almost every azimuth passes.
                            if (rs_a > rs_c * tanalpha * costheta_kegel)
                            {
                                moduleConfiguratie.s = t1;
                                // ksi is the absolute cosine between the direction and the cone
                                // normal. The unnormalised normal (ra, rb, -tan²α rc) has length
                                // tanα rc √(1 + tan²α), which is the divisor here.
                                ModuleData.ksi = Math.Abs((-rs_a * n_a - rs_b * n_b + tan2 * rs_c * n_c) / (tanalpha * rs_c * Math.Sqrt(1.0 + tan2)));
                                result = true;
                                moduleConfiguratie.pos_a = rs_a;
                                moduleConfiguratie.pos_b = rs_b;
                                moduleConfiguratie.pos_c = rs_c;
                                moduleConfiguratie.nvec_a = n_a;
                                moduleConfiguratie.nvec_b = n_b;
                                moduleConfiguratie.nvec_c = n_c;
                            }
                        }
                    }
                    if (t2 > 0.0 && t2 < moduleConfiguratie.s)
                    {
                        rs_c = rc + t2 * n_c;
                        if (rs_c > h1 && rs_c < h2)
                        {
                            rs_a = ra + t2 * n_a;
                            rs_b = rb + t2 * n_b;
                            if (rs_a > rs_c * tanalpha * costheta_kegel)
                            {
                                moduleConfiguratie.s = t2;
                                ModuleData.ksi = Math.Abs((-rs_a * n_a - rs_b * n_b + tan2 * rs_c * n_c) / (tanalpha * rs_c * Math.Sqrt(1.0 + tan2)));
                                result = true;
                                moduleConfiguratie.pos_a = rs_a;
                                moduleConfiguratie.pos_b = rs_b;
                                moduleConfiguratie.pos_c = rs_c;
                                moduleConfiguratie.nvec_a = n_a;
                                moduleConfiguratie.nvec_b = n_b;
                                moduleConfiguratie.nvec_c = n_c;
                            }
                        }
                    }
                }
                if (result & SaveDep)
                {
                    // index1 bins the azimuth over [-theta_kegel, theta_kegel]. index2 bins rc²
                    // between h1² and h2², giving equal-area rings because the cone area grows
                    // with rc². For example, h1 = 2, h2 = 6, N2 = 4 and rc = 4 give floor(12 / 32
                    // * 4) = 1.
                    ModuleData.index1 = checked((int)Math.Round(Math.Floor((Math.Atan2(moduleConfiguratie.pos_b, moduleConfiguratie.pos_a) + theta_kegel) / (2.0 * theta_kegel) * (double)N1)));
                    ModuleData.index2 = checked((int)Math.Round(Math.Floor((moduleConfiguratie.pos_c * moduleConfiguratie.pos_c - h1 * h1) / (h2 * h2 - h1 * h1) * (double)N2)));
                    ModuleTrans.hitCell = checked(ModuleData.index2 * N1 + ModuleData.index1);
                }
                return result;
            }
            /// <summary>
            /// True for points inside the cone's solid between h1 and h2 and within the azimuth
            /// range.
            /// </summary>
            public override bool binnen(double x_s, double y_s, double z_s)
            {
                double dx = x_s - x;
                double dy = y_s - y;
                double dz = z_s - z;
                double ra = dx * a[0] + dy * a[1] + dz * a[2];
                double rb = dx * b[0] + dy * b[1] + dz * b[2];
                double rc = dx * c[0] + dy * c[1] + dz * c[2];
                double rho = Math.Sqrt(ra * ra + rb * rb);
                bool result;
                if (rc > h1 && rc < h2 && rho < rc * tanalpha)
                {
                    result = (ra > rho * costheta_kegel);
                }
                else
                {
                    result = false;
                }
                return result;
            }
            /// <summary>
            /// The surface coordinates are azimuth (given in degrees, used in radians) and axial
            /// distance, with the axial one carried as rc² to match the equal-area binning.
            /// </summary>
            public override double s2u(double theta)
            {
                return theta / 180.0 * Math.PI;
            }
            public override double t2v(double r_c)
            {
                return r_c * r_c;
            }
            public override double u2s(double theta)
            {
                return theta;
            }
            public override double v2t(double r_c2)
            {
                return Math.Sqrt(r_c2);
            }
            /// <summary>
            /// Point on the cone at azimuth theta in radians and axial distance r_c, so its radius
            /// is r_c tanα.
            /// </summary>
            public override double[] positieUit_st(double theta, double r_c)
            {
                return positieUit_abc(r_c * tanalpha * Math.Cos(theta), r_c * tanalpha * Math.Sin(theta), r_c);
            }
            /// <summary>
            /// Maps v from the local tangent frame: v[0] runs along the azimuth direction, v[1]
            /// along the slant line, and v[2] along the outward normal (cos α cos θ, cos α sin θ,
            /// -sin α).
            /// </summary>
            public override double[] richtingUit_stw(double theta, double r_c, ref double[] v)
            {
                double alpha = Math.Atan(tanalpha);
                double v_a = -Math.Sin(theta) * v[0] + Math.Sin(alpha) * Math.Cos(theta) * v[1] + Math.Cos(alpha) * Math.Cos(theta) * v[2];
                double v_b = Math.Cos(theta) * v[0] + Math.Sin(alpha) * Math.Sin(theta) * v[1] + Math.Cos(alpha) * Math.Sin(theta) * v[2];
                double v_c = Math.Cos(alpha) * v[1] - Math.Sin(alpha) * v[2];
                return richtingUit_abc(v_a, v_b, v_c);
            }
            public override string naarstring()
            {
                string sep = " ";
                string result = string.Empty;
                result = result + "conepiece\r\n" + Conversions.ToString(x) + sep + Conversions.ToString(y) + sep + Conversions.ToString(z) + "\r\n";
                result = string.Concat(new string[]
                {
                    result,
                    Conversions.ToString(a[0]),
                    sep,
                    Conversions.ToString(a[1]),
                    sep,
                    Conversions.ToString(a[2]),
                    "\r\n"
                });
                result = string.Concat(new string[]
                {
                    result,
                    Conversions.ToString(b[0]),
                    sep,
                    Conversions.ToString(b[1]),
                    sep,
                    Conversions.ToString(b[2]),
                    "\r\n"
                });
                result = string.Concat(new string[]
                {
                    result,
                    Conversions.ToString(c[0]),
                    sep,
                    Conversions.ToString(c[1]),
                    sep,
                    Conversions.ToString(c[2]),
                    "\r\n"
                });
                // Shape values are written as tanalpha, h1, h2 and the azimuth limit in radians.
                result = string.Concat(new string[]
                {
                    result,
                    Conversions.ToString(tanalpha),
                    sep,
                    Conversions.ToString(h1),
                    sep,
                    Conversions.ToString(h2),
                    sep,
                    Conversions.ToString(theta_kegel),
                    "\r\n"
                });
                if (SaveDep)
                {
                    result = string.Concat(new string[]
                    {
                        result,
                        Conversions.ToString(1),
                        sep,
                        Conversions.ToString(N1),
                        sep,
                        Conversions.ToString(N2),
                        "\r\n"
                    });
                }
                else
                {
                    result = result + Conversions.ToString(0) + "\r\n";
                }
                return result;
            }
        }
        /// <summary>
        /// Cylinder piece with axis c from origin (x, y, z), length lengte_cil and radius rho_cil,
        /// limited to azimuths within theta_cil of the a axis.
        /// </summary>
        public class cilinderstuk : moduleConfiguratie.oppervlak
        {
            private double rho_cil;

            private double lengte_cil;

            private double costheta_cil;

            private double theta_cil;
            /// <summary>
            /// r1 is the start of the axis, r2 its end, and r3 a rim point that fixes both the
            /// radius and the a direction.
            /// </summary>
            public cilinderstuk(double[] r1, double[] r2, double[] r3, double delta_theta, bool saveDep, int N1, int N2, bool saveIndividual)
            {
                x = r1[0];
                y = r1[1];
                z = r1[2];
                lengte_cil = Math.Sqrt(Math.Pow(r2[0] - r1[0], 2.0) + Math.Pow(r2[1] - r1[1], 2.0) + Math.Pow(r2[2] - r1[2], 2.0));
                rho_cil = Math.Sqrt(Math.Pow(r3[0] - r1[0], 2.0) + Math.Pow(r3[1] - r1[1], 2.0) + Math.Pow(r3[2] - r1[2], 2.0));
                c = new double[]
                {
                    (r2[0] - r1[0]) / lengte_cil,
                    (r2[1] - r1[1]) / lengte_cil,
                    (r2[2] - r1[2]) / lengte_cil
                };
                a = new double[]
                {
                    (r3[0] - r1[0]) / rho_cil,
                    (r3[1] - r1[1]) / rho_cil,
                    (r3[2] - r1[2]) / rho_cil
                };
                b = moduleConfiguratie.cross(c, a);
                theta_cil = delta_theta / 180.0 * Math.PI;
                costheta_cil = Math.Cos(delta_theta / 180.0 * Math.PI);
                SaveDep = saveDep;
                this.N1 = N1;
                this.N2 = N2;
                saveIndividualParticleData = saveIndividual;
                launchHitCells = new SparseMatrix();
            }
            public double straal
            {
                get
                {
                    return rho_cil;
                }
            }
            public double lengte
            {
                get
                {
                    return lengte_cil;
                }
            }
            public double delta_theta
            {
                get
                {
                    return theta_cil;
                }
            }
            /// <summary>
            /// Solves ra² + rb² = rho_cil² along the ray. A root counts when it is nearer than s,
            /// lies between 0 and lengte_cil along the axis, and has rs_a &gt; rho_cil cos
            /// theta_cil, which means |φ| &lt; theta_cil.
            /// </summary>
            public override bool geraakt()
            {
                bool result = false;
                double dx = ModuleTrans.pos_x - x;
                double dy = ModuleTrans.pos_y - y;
                double dz = ModuleTrans.pos_z - z;
                double ra = dx * a[0] + dy * a[1] + dz * a[2];
                double rb = dx * b[0] + dy * b[1] + dz * b[2];
                double rc = dx * c[0] + dy * c[1] + dz * c[2];
                n_a = ModuleTrans.n_x * a[0] + ModuleTrans.n_y * a[1] + ModuleTrans.n_z * a[2];
                n_b = ModuleTrans.n_x * b[0] + ModuleTrans.n_y * b[1] + ModuleTrans.n_z * b[2];
                n_c = ModuleTrans.n_x * c[0] + ModuleTrans.n_y * c[1] + ModuleTrans.n_z * c[2];
                double qa = n_a * n_a + n_b * n_b;
                double qb = 2.0 * (ra * n_a + rb * n_b);
                double qc = ra * ra + rb * rb - rho_cil * rho_cil;
                double discr = qb * qb - 4.0 * qa * qc;
                if (discr >= 0.0)
                {
                    double wortel = Math.Sqrt(discr);
                    double t1 = (-qb + wortel) / (2.0 * qa);
                    double t2 = (-qb - wortel) / (2.0 * qa);
                    if (t1 > 0.0 && t1 < moduleConfiguratie.s)
                    {
                        rs_c = rc + t1 * n_c;
                        rs_a = ra + t1 * n_a;
                        rs_b = rb + t1 * n_b;
                        if (rs_c > 0.0 && rs_c < lengte_cil && rs_a > rho_cil * costheta_cil)
                        {
                            moduleConfiguratie.s = t1;
                            // ksi = |n · radial| / radius, the cosine against the cylinder normal.
                            ModuleData.ksi = Math.Abs((n_a * rs_a + n_b * rs_b) / rho_cil);
                            result = true;
                            moduleConfiguratie.pos_a = rs_a;
                            moduleConfiguratie.pos_b = rs_b;
                            moduleConfiguratie.pos_c = rs_c;
                            moduleConfiguratie.nvec_a = n_a;
                            moduleConfiguratie.nvec_b = n_b;
                            moduleConfiguratie.nvec_c = n_c;
                        }
                    }
                    if (t2 > 0.0 && t2 < moduleConfiguratie.s)
                    {
                        rs_c = rc + t2 * n_c;
                        rs_a = ra + t2 * n_a;
                        rs_b = rb + t2 * n_b;
                        if (rs_c > 0.0 && rs_c < lengte_cil && rs_a > rho_cil * costheta_cil)
                        {
                            moduleConfiguratie.s = t2;
                            ModuleData.ksi = Math.Abs((n_a * rs_a + n_b * rs_b) / rho_cil);
                            result = true;
                            moduleConfiguratie.pos_a = rs_a;
                            moduleConfiguratie.pos_b = rs_b;
                            moduleConfiguratie.pos_c = rs_c;
                            moduleConfiguratie.nvec_a = n_a;
                            moduleConfiguratie.nvec_b = n_b;
                            moduleConfiguratie.nvec_c = n_c;
                        }
                    }
                }
                if (result & SaveDep)
                {
                    // For example, theta_cil = 90 degrees and N1 = 4 with a hit at 45 degrees give
                    // floor((π/4 + π/2) / π * 4) = 3. index2 bins the axial distance over
                    // lengte_cil.
                    ModuleData.index1 = checked((int)Math.Round(Math.Floor((Math.Atan2(moduleConfiguratie.pos_b, moduleConfiguratie.pos_a) + theta_cil) / (2.0 * theta_cil) * (double)N1)));
                    ModuleData.index2 = checked((int)Math.Round(Math.Floor(moduleConfiguratie.pos_c / lengte_cil * (double)N2)));
                    ModuleTrans.hitCell = checked(ModuleData.index2 * N1 + ModuleData.index1);
                }
                return result;
            }
            /// <summary>
            /// True for points inside the cylinder's solid over its length and within the azimuth
            /// range.
            /// </summary>
            public override bool binnen(double x_s, double y_s, double z_s)
            {
                double dx = x_s - x;
                double dy = y_s - y;
                double dz = z_s - z;
                double ra = dx * a[0] + dy * a[1] + dz * a[2];
                double rb = dx * b[0] + dy * b[1] + dz * b[2];
                double rc = dx * c[0] + dy * c[1] + dz * c[2];
                double rho = Math.Sqrt(ra * ra + rb * rb);
                bool result;
                if (rc > 0.0 && rc < lengte_cil && rho < rho_cil)
                {
                    result = (ra > rho * costheta_cil);
                }
                else
                {
                    result = false;
                }
                return result;
            }
            /// <summary>
            /// The surface coordinates are azimuth (given in degrees, used in radians) and axial
            /// distance, which needs no conversion.
            /// </summary>
            public override double s2u(double theta)
            {
                return theta / 180.0 * Math.PI;
            }
            public override double t2v(double r_c)
            {
                return r_c;
            }
            public override double u2s(double theta)
            {
                return theta;
            }
            public override double v2t(double r_c)
            {
                return r_c;
            }
            /// <summary>
            /// Rim point at azimuth theta and axial distance r_c.
            /// </summary>
            public override double[] positieUit_st(double theta, double r_c)
            {
                return positieUit_abc(rho_cil * Math.Cos(theta), rho_cil * Math.Sin(theta), r_c);
            }
            /// <summary>
            /// v[0] runs along the azimuth direction, v[1] along the axis, and v[2] along the
            /// outward radial normal.
            /// </summary>
            public override double[] richtingUit_stw(double theta, double r_c, ref double[] v)
            {
                double v_a = -Math.Sin(theta) * v[0] + Math.Cos(theta) * v[2];
                double v_b = Math.Cos(theta) * v[0] + Math.Sin(theta) * v[2];
                double v_c = v[1];
                return richtingUit_abc(v_a, v_b, v_c);
            }
            public override string naarstring()
            {
                string sep = " ";
                string result = string.Empty;
                result = result + "cylinderpiece\r\n" + Conversions.ToString(x) + sep + Conversions.ToString(y) + sep + Conversions.ToString(z) + "\r\n";
                result = string.Concat(new string[]
                {
                    result,
                    Conversions.ToString(a[0]),
                    sep,
                    Conversions.ToString(a[1]),
                    sep,
                    Conversions.ToString(a[2]),
                    "\r\n"
                });
                result = string.Concat(new string[]
                {
                    result,
                    Conversions.ToString(b[0]),
                    sep,
                    Conversions.ToString(b[1]),
                    sep,
                    Conversions.ToString(b[2]),
                    "\r\n"
                });
                result = string.Concat(new string[]
                {
                    result,
                    Conversions.ToString(c[0]),
                    sep,
                    Conversions.ToString(c[1]),
                    sep,
                    Conversions.ToString(c[2]),
                    "\r\n"
                });
                // Shape values are written as radius, length and the azimuth limit in radians.
                result = string.Concat(new string[]
                {
                    result,
                    Conversions.ToString(rho_cil),
                    sep,
                    Conversions.ToString(lengte_cil),
                    sep,
                    Conversions.ToString(theta_cil),
                    "\r\n"
                });
                if (SaveDep)
                {
                    result = string.Concat(new string[]
                    {
                        result,
                        Conversions.ToString(1),
                        sep,
                        Conversions.ToString(N1),
                        sep,
                        Conversions.ToString(N2),
                        "\r\n"
                    });
                }
                else
                {
                    result = result + Conversions.ToString(0) + "\r\n";
                }
                return result;
            }
            /// <summary>
            /// Applies the same cell numbering as geraakt to a given local point. For example, N1 =
            /// 4 with cel1 = 3 and cel2 = 2 gives 11.
            /// </summary>
            public override int CalcLaunchCell(double a_co, double b_co, double c_co)
            {
                int cel1 = checked((int)Math.Round(Math.Floor((Math.Atan2(b_co, a_co) + theta_cil) / (2.0 * theta_cil) * (double)N1)));
                int cel2 = checked((int)Math.Round(Math.Floor(c_co / lengte_cil * (double)N2)));
                return checked(cel2 * N1 + cel1);
            }
        }

        /// <summary>
        /// Spherical cap centred at (x, y, z) with radius R and pole along c. It covers polar
        /// angles up to theta_sfeer from c and azimuths within phi_sfeer of the a axis.
        /// </summary>
        public class sfeerstuk : moduleConfiguratie.oppervlak
        {
            private double R;

            private double theta_sfeer;

            private double costheta_sfeer;

            private double cosphi_sfeer;

            private double sinphi_sfeer;

            private double phi_sfeer;
            /// <summary>
            /// r1 is the centre, r2 a point on the sphere at the pole, and r3 fixes the a
            /// direction.
            /// </summary>
            public sfeerstuk(double[] r1, double[] r2, double[] r3, double delta_theta, double delta_phi, bool saveDep, int N1, int N2, bool saveIndividual)
            {
                x = r1[0];
                y = r1[1];
                z = r1[2];
                R = Math.Sqrt(Math.Pow(r2[0] - r1[0], 2.0) + Math.Pow(r2[1] - r1[1], 2.0) + Math.Pow(r2[2] - r1[2], 2.0));
                double lengteA = Math.Sqrt(Math.Pow(r3[0] - r1[0], 2.0) + Math.Pow(r3[1] - r1[1], 2.0) + Math.Pow(r3[2] - r1[2], 2.0));
                c = new double[]
                {
                    (r2[0] - r1[0]) / R,
                    (r2[1] - r1[1]) / R,
                    (r2[2] - r1[2]) / R
                };
                a = new double[]
                {
                    (r3[0] - r1[0]) / lengteA,
                    (r3[1] - r1[1]) / lengteA,
                    (r3[2] - r1[2]) / lengteA
                };
                b = moduleConfiguratie.cross(c, a);
                theta_sfeer = delta_theta / 180.0 * Math.PI;
                costheta_sfeer = Math.Cos(delta_theta / 180.0 * Math.PI);
                phi_sfeer = delta_phi / 180.0 * Math.PI;
                cosphi_sfeer = Math.Cos(delta_phi / 180.0 * Math.PI);
                sinphi_sfeer = Math.Sin(delta_phi / 180.0 * Math.PI);
                SaveDep = saveDep;
                this.N1 = N1;
                this.N2 = N2;
                saveIndividualParticleData = saveIndividual;
                launchHitCells = new SparseMatrix();
            }
            /// <summary>
            /// Ray–sphere quadratic with qa = 1 for a unit direction. A root counts when it is
            /// nearer than s, its rc is at least R cos theta_sfeer (inside the polar cap), and its
            /// azimuth lies within phi_sfeer.
            /// </summary>
            public override bool geraakt()
            {
                bool result = false;
                double dx = ModuleTrans.pos_x - x;
                double dy = ModuleTrans.pos_y - y;
                double dz = ModuleTrans.pos_z - z;
                double ra = dx * a[0] + dy * a[1] + dz * a[2];
                double rb = dx * b[0] + dy * b[1] + dz * b[2];
                double rc = dx * c[0] + dy * c[1] + dz * c[2];
                n_a = ModuleTrans.n_x * a[0] + ModuleTrans.n_y * a[1] + ModuleTrans.n_z * a[2];
                n_b = ModuleTrans.n_x * b[0] + ModuleTrans.n_y * b[1] + ModuleTrans.n_z * b[2];
                n_c = ModuleTrans.n_x * c[0] + ModuleTrans.n_y * c[1] + ModuleTrans.n_z * c[2];
                double qa = 1.0;
                double qb = 2.0 * (ra * n_a + rb * n_b + rc * n_c);
                double qc = ra * ra + rb * rb + rc * rc - R * R;
                double discr = qb * qb - 4.0 * qa * qc;
                if (discr >= 0.0)
                {
                    double wortel = Math.Sqrt(discr);
                    double t1 = (-qb + wortel) / (2.0 * qa);
                    double t2 = (-qb - wortel) / (2.0 * qa);
                    if (t1 > 0.0 && t1 < moduleConfiguratie.s)
                    {
                        rs_c = rc + t1 * n_c;
                        if (rs_c >= R * costheta_sfeer)
                        {
                            rs_a = ra + t1 * n_a;
                            rs_b = rb + t1 * n_b;
                            if (rs_a * sinphi_sfeer > Math.Abs(rs_b) * cosphi_sfeer)
                            {
                                moduleConfiguratie.s = t1;
                                // ksi = |n · r| / R, the cosine against the radial normal at the
                                // hit point.
                                ModuleData.ksi = Math.Abs(rs_a * n_a + rs_b * n_b + rs_c * n_c) / R;
                                result = true;
                                moduleConfiguratie.pos_a = rs_a;
                                moduleConfiguratie.pos_b = rs_b;
                                moduleConfiguratie.pos_c = rs_c;
                                moduleConfiguratie.nvec_a = n_a;
                                moduleConfiguratie.nvec_b = n_b;
                                moduleConfiguratie.nvec_c = n_c;
                            }
                        }
                    }
                    if (t2 > 0.0 && t2 < moduleConfiguratie.s)
                    {
                        rs_c = rc + t2 * n_c;
                        if (rs_c >= R * costheta_sfeer)
                        {
                            rs_a = ra + t2 * n_a;
                            rs_b = rb + t2 * n_b;
                            if (rs_a * sinphi_sfeer > Math.Abs(rs_b) * cosphi_sfeer)
                            {
                                moduleConfiguratie.s = t2;
                                ModuleData.ksi = Math.Abs(rs_a * n_a + rs_b * n_b + rs_c * n_c) / R;
                                result = true;
                                moduleConfiguratie.pos_a = rs_a;
                                moduleConfiguratie.pos_b = rs_b;
                                moduleConfiguratie.pos_c = rs_c;
                                moduleConfiguratie.nvec_a = n_a;
                                moduleConfiguratie.nvec_b = n_b;
                                moduleConfiguratie.nvec_c = n_c;
                            }
                        }
                    }
                }
                if (result & SaveDep)
                {
                    // index1 bins rc between R cos theta_sfeer and R, which gives equal-area zones
                    // because a sphere zone's area depends only on its height. For example,
                    // theta_sfeer = 90 degrees, R = 2, N1 = 4 and rc = 1.2 give floor(1.2 / 2 * 4)
                    // = 2. index2 bins the azimuth.
                    ModuleData.index1 = checked((int)Math.Round(Math.Floor((moduleConfiguratie.pos_c - R * costheta_sfeer) / (R - R * costheta_sfeer) * (double)N1)));
                    ModuleData.index2 = checked((int)Math.Round(Math.Floor((Math.Atan2(moduleConfiguratie.pos_b, moduleConfiguratie.pos_a) + phi_sfeer) / (2.0 * phi_sfeer) * (double)N2)));
                    ModuleTrans.hitCell = checked(ModuleData.index2 * N1 + ModuleData.index1);
                }
                return result;
            }
            /// <summary>
            /// True for points inside the sphere, within the polar cone of half-angle theta_sfeer,
            /// and within the azimuth range.
            /// </summary>
            public override bool binnen(double x_s, double y_s, double z_s)
            {
                double dx = x_s - x;
                double dy = y_s - y;
                double dz = z_s - z;
                double ra = dx * a[0] + dy * a[1] + dz * a[2];
                double rb = dx * b[0] + dy * b[1] + dz * b[2];
                double rc = dx * c[0] + dy * c[1] + dz * c[2];
                double afstand = Math.Sqrt(ra * ra + rb * rb + rc * rc);
                bool result;
                if (afstand < R && rc > afstand * costheta_sfeer)
                {
                    result = (ra * sinphi_sfeer > Math.Abs(rb) * cosphi_sfeer);
                }
                else
                {
                    result = false;
                }
                return result;
            }
            /// <summary>
            /// The polar coordinate is handled as its cosine (input in degrees) and the azimuth in
            /// radians, which fits the equal-area binning of the cap.
            /// </summary>
            public override double s2u(double theta)
            {
                return Math.Cos(theta / 180.0 * Math.PI);
            }
            public override double t2v(double phi)
            {
                return phi / 180.0 * Math.PI;
            }
            public override double u2s(double ksi)
            {
                return Math.Acos(ksi);
            }
            public override double v2t(double phi)
            {
                return phi;
            }
            /// <summary>
            /// Standard spherical coordinates about the c axis, with a as azimuth zero.
            /// </summary>
            public override double[] positieUit_st(double theta, double phi)
            {
                return positieUit_abc(R * Math.Sin(theta) * Math.Cos(phi), R * Math.Sin(theta) * Math.Sin(phi), R * Math.Cos(theta));
            }
            /// <summary>
            /// v[0] runs along the polar direction, v[1] along the azimuth direction, and v[2]
            /// along the outward radius.
            /// </summary>
            public override double[] richtingUit_stw(double theta, double phi, ref double[] v)
            {
                double v_a = Math.Cos(theta) * Math.Cos(phi) * v[0] - Math.Sin(phi) * v[1] + Math.Sin(theta) * Math.Cos(phi) * v[2];
                double v_b = Math.Cos(theta) * Math.Sin(phi) * v[0] + Math.Cos(phi) * v[1] + Math.Sin(theta) * Math.Sin(phi) * v[2];
                double v_c = -Math.Sin(theta) * v[0] + Math.Cos(theta) * v[2];
                return richtingUit_abc(v_a, v_b, v_c);
            }
            public override string naarstring()
            {
                string sep = " ";
                string result = string.Empty;
                result = result + "spherepiece\r\n" + Conversions.ToString(x) + sep + Conversions.ToString(y) + sep + Conversions.ToString(z) + "\r\n";
                result = string.Concat(new string[]
                {
                    result,
                    Conversions.ToString(a[0]),
                    sep,
                    Conversions.ToString(a[1]),
                    sep,
                    Conversions.ToString(a[2]),
                    "\r\n"
                });
                result = string.Concat(new string[]
                {
                    result,
                    Conversions.ToString(b[0]),
                    sep,
                    Conversions.ToString(b[1]),
                    sep,
                    Conversions.ToString(b[2]),
                    "\r\n"
                });
                result = string.Concat(new string[]
                {
                    result,
                    Conversions.ToString(c[0]),
                    sep,
                    Conversions.ToString(c[1]),
                    sep,
                    Conversions.ToString(c[2]),
                    "\r\n"
                });
                // Shape values are written as radius, the polar limit and the azimuth limit, with
                // both angles in radians.
                result = string.Concat(new string[]
                {
                    result,
                    Conversions.ToString(R),
                    sep,
                    Conversions.ToString(theta_sfeer),
                    sep,
                    Conversions.ToString(phi_sfeer),
                    "\r\n"
                });
                if (SaveDep)
                {
                    result = string.Concat(new string[]
                    {
                        result,
                        Conversions.ToString(1),
                        sep,
                        Conversions.ToString(N1),
                        sep,
                        Conversions.ToString(N2),
                        "\r\n"
                    });
                }
                else
                {
                    result = result + Conversions.ToString(0) + "\r\n";
                }
                return result;
            }
        }
    }
}
