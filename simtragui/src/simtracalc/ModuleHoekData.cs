/*
 * Builds histograms of how particle paths cross concentric spherical shells centred on the
 * magnetron position, binned by collision count, shell and crossing-angle cosine.
 * initialisatieHoekData sizes the two count arrays and must run before updateHoekData. For each
 * path step, updateHoekData uses geefschillen to get the ordered shells passed and adds one count
 * per boundary crossed. The crossed flags limit the wall histogram to one count per shell.
 * wegschrijvenHoekData writes both arrays to files.
 */
using Microsoft.VisualBasic;
using simtracalc.My;
using System;
using System.IO;

namespace simtracalc
{

    [Microsoft.VisualBasic.CompilerServices.StandardModule]
    sealed class ModuleHoekData
    {
        internal static bool hoekData;

        internal static double StraalSfeerMax;
        internal static int N_Sfeer;
        private static int N_ksi;
        private static int N_bots_max;
        internal static int[,,] f_wand_NRksi;
        internal static int[,,] f_trans_NRksi;

        internal static bool[] crossed;

        public static void initialisatieHoekData()
        {
            N_Sfeer = 100;
            N_ksi = 1000;
            N_bots_max = 100;
            // The dimensions are 101 collision bins, 100 shell boundaries (0..N_Sfeer-1) and 1001
            // cosine bins (0..N_ksi).
            f_wand_NRksi = new int[N_bots_max + 1, N_Sfeer - 1 + 1, N_ksi + 1];
            f_trans_NRksi = new int[N_bots_max + 1, N_Sfeer - 1 + 1, N_ksi + 1];
        }

        public static void updateHoekData(double s)
        {
            var f_x = ModuleTrans.pos_x - ModuleBegin.magnetronPar.x;
            var f_y = ModuleTrans.pos_y - ModuleBegin.magnetronPar.y;
            var f_z = ModuleTrans.pos_z - ModuleBegin.magnetronPar.z;

            var f_x_1 = f_x + s * ModuleTrans.n_x;
            var f_y_1 = f_y + s * ModuleTrans.n_y;
            var f_z_1 = f_z + s * ModuleTrans.n_z;

            // This is the signed projection of the offset onto the direction: positive means
            // moving away from the centre. r below is the path's closest distance to the centre,
            // clamped at 0 against rounding.
            var f_scalair = ModuleTrans.n_x * f_x + ModuleTrans.n_y * f_y + ModuleTrans.n_z * f_z;
            var r0_deeltje = Math.Sqrt(f_x * f_x + f_y * f_y + f_z * f_z);
            var r1_deeltje = Math.Sqrt(f_x_1 * f_x_1 + f_y_1 * f_y_1 + f_z_1 * f_z_1);
            var r = Math.Sqrt(Math.Max(r0_deeltje * r0_deeltje - f_scalair * f_scalair, 0));

            // Example: StraalSfeerMax 10, N_Sfeer 100, radius 2.37 gives floor(23.7) = shell 23.
            // Radii beyond the maximum are capped at N_Sfeer.
            var r0_sfeer = checked((int)Math.Round(Math.Min(Math.Floor(r0_deeltje / StraalSfeerMax * N_Sfeer), N_Sfeer)));
            var r1_sfeer = checked((int)Math.Round(Math.Min(Math.Floor(r1_deeltje / StraalSfeerMax * N_Sfeer), N_Sfeer)));
            var rh_sfeer = checked((int)Math.Round(Math.Min(Math.Floor(r / StraalSfeerMax * N_Sfeer), N_Sfeer)));

            var f_schillen = geefschillen(r0_sfeer, r1_sfeer, rh_sfeer, f_scalair, s);

            int i, j;
            for (i = 0; i <= Information.UBound(f_schillen, 1) - 1; i++)
            {
                // Taking the lower of two neighbouring shells gives the boundary between them, so
                // the index stays at most N_Sfeer-1. For 23 to 24 the boundary radius is 24/100*10
                // = 2.4.
                var f_schil = Math.Min(f_schillen[i], f_schillen[i + 1]);
                var straal = (f_schil + 1) / (double)N_Sfeer * StraalSfeerMax;
                // This is the cosine between the path and the radial direction at the boundary,
                // since the sine is r/straal. The sign is positive outward and negative inward.
                var f_schil_ksi = Math.Sign(f_schillen[i + 1] - f_schillen[i]) * Math.Sqrt(1 - r * r / (straal * straal));
                // Values within 1e-8 of 1 go to the top bin N_ksi. Otherwise ksi 0 maps to bin 500
                // and ksi -1 maps to bin 0.
                if (Math.Abs(1 - f_schil_ksi) < 0.00000001)
                {
                    j = N_ksi;
                }
                else
                {
                    j = checked((int)Math.Round(Math.Floor((f_schil_ksi + 1) / 2 * N_ksi)));
                }
                {
                    ref var withBlock = ref f_trans_NRksi;
                    withBlock[Math.Min(ModuleData.aantalBotsingen, N_bots_max), f_schil, j] = checked(withBlock[Math.Min(ModuleData.aantalBotsingen, N_bots_max), f_schil, j] + 1);
                }
                // Only the first crossing of a shell, while its flag is false, reaches
                // f_wand_NRksi.
                if (!crossed[f_schil])
                {
                    ref var withBlock1 = ref f_wand_NRksi;
                    withBlock1[Math.Min(ModuleData.aantalBotsingen, N_bots_max), f_schil, j] = checked(withBlock1[Math.Min(ModuleData.aantalBotsingen, N_bots_max), f_schil, j] + 1);
                    crossed[f_schil] = true;
                }
            }
        }

        /// <summary>
        /// Returns the shell indices visited in order. When d &gt;= 0 it counts up from i0 to i1.
        /// When the step ends before the closest approach (s &lt;= -d) it counts down. Otherwise it
        /// passes the closest point: for i0=5, i1=4, ih=2 it returns [5,4,3,2,3,4], length 5+4-4+1.
        /// </summary>
        public static int[] geefschillen(int i0, int i1, int ih, double d, double s)
        {
            int lengte;
            int[] geefschillen;
            int i;
            if (d >= 0)
            {
                lengte = checked(i1 - i0);
                geefschillen = new int[checked(lengte + 1)];
                for (i = 0; i <= lengte; i++)
                    geefschillen[i] = checked(i0 + i);
            }
            else if (s <= -d)
            {
                lengte = checked(i0 - i1);
                geefschillen = new int[checked(lengte + 1)];
                for (i = 0; i <= lengte; i++)
                    geefschillen[i] = checked(i0 - i);
            }
            else // Er is een hoek
            {
                int j;
                lengte = checked(i0 + i1 - 2 * ih);
                geefschillen = new int[checked(lengte + 1)];
                for (i = 0; i <= checked(i0 - ih); i++)
                    geefschillen[i] = checked(i0 - i);
                for (i = 1; i <= checked(i1 - ih); i++)
                {
                    checked
                    {
                        j = ih + i;
                        geefschillen[i0 - ih + i] = j;
                    }
                }
            }
            return geefschillen;
        }

        /// <summary>
        /// The files go in an angleData folder under the output path, which is created if absent.
        /// </summary>
        public static void wegschrijvenHoekData()
        {
            string tab = "\t";
            string subFolder = Path.Combine(SIMTRAcalculation.outputpad, "angleData");
            if (!MyProject.Computer.FileSystem.DirectoryExists(subFolder))
                MyProject.Computer.FileSystem.CreateDirectory(subFolder);

            // F-wand Array
            string fullname = Path.Combine(subFolder, "f_wall_NRksi.txt");
            ModuleData.wegschrijvenArray(f_wand_NRksi, fullname, tab, false);

            // F-trans Array
            fullname = Path.Combine(subFolder, "f_trans_NRksi.txt");
            ModuleData.wegschrijvenArray(f_trans_NRksi, fullname, tab, false);

        }

    }

}
