using System;
using System.IO;
using System.Linq;
using Meisui.Random;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.VisualBasic.FileIO;

namespace simtracalc
{
    /// <summary>
    /// All members are static, so one particle's state lives in these fields and every method reads
    /// and writes them directly.
    /// </summary>
    [StandardModule]
    internal sealed class ModuleTrans
    {
        /// <summary>
        /// Element records for the gas and the transported species; initialisatieI reads their
        /// number and naturalweight and initialisatieIII their radius, so both must be filled
        /// before initialisation.
        /// </summary>
        internal static Elementfields GasElData;
        internal static Elementfields TransElData;
        internal static double Temperatuur;
        internal static double P_g;
        internal static bool isAlgemenePotentiaal;
        internal static string naamTabeltheta;
        internal static string screeningFunctie;
        internal static bool isThermBew;
        internal static double E_minGeenTherm;
        internal static bool goToDiffusion;
        internal static double thetaLabCutOff;
        internal static bool noEnergyLoss;
        internal static uint seed;
        internal static double pos_x;
        internal static double pos_y;
        internal static double pos_z;
        internal static double startpos_x;
        internal static double startpos_y;
        internal static double startpos_z;
        /// <summary>
        /// Unit direction vector of the particle; transportII rebuilds it by dividing the velocity
        /// components by v_s, and transportIII redraws it on the unit sphere.
        /// </summary>
        internal static double n_x;
        internal static double n_y;
        internal static double n_z;
        /// <summary>
        /// Lab-frame energy in eV: each conversion here uses v_s = sqrt(2·E_lab·eLading/m_s) with
        /// m_s in kg, so v_s is in m/s.
        /// </summary>
        internal static double E_lab;
        internal static double v_s;
        /// <summary>
        /// Each transport loop repeats while this stays true and reads it right after
        /// moduleConfiguratie.grenzen; within this file it is set only once, to true, at the start
        /// of Transport.
        /// </summary>
        internal static bool binnenKamer;
        internal static bool terugbal;
        internal static int zoneNr;
        internal static int launchCell;
        internal static int hitCell;
        /// <summary>
        /// Holds one array (position, E_lab, direction, ModuleData.aantalBotsingen,
        /// ModuleData.afgelegdeWeg) for each hand-back from zone II to zone I.
        /// </summary>
        internal static Collection DeeltjesTerugI = new Collection();
        internal const double bohrStraal = 0.529177;
        internal const double eKwadraat = 14.398;
        /// <summary>
        /// eLading converts between joules and eV; amu turns naturalweight into kg.
        /// </summary>
        internal const double BoltzmannConstante = 1.3806504999999999E-23;
        internal const double BoltzmannConstante_eV = 8.617343E-05;
        internal const double eLading = 1.6021765299999998E-19;
        internal const double amu = 1.66053886E-27;
        internal const double amu_eV = 931490000.0;
        /// <summary>
        /// Ideal-gas number density P_g/(k·T), set in initialisatieI and used for every mean free
        /// path.
        /// </summary>
        internal static double dichtheid_gas;
        internal static double v_p;
        internal static double E_p;
        internal static double E_th;
        internal static double delta_Eth;
        internal static double E_diff;
        internal static double E_stat;
        internal static double vs_stat;
        internal static int Z_s;
        internal static int Z_g;
        internal static double m_s;
        internal static double m_g;
        internal static double mu;
        internal static double r_s;
        internal static double r_g;
        internal static double A;
        /// <summary>
        /// Scattering-angle table: row i belongs to log energy kolomLogEcom[i] and column j to
        /// impact-parameter fraction j/N_p; bepaal_theta_com reads it.
        /// </summary>
        private static double[,] tabelTheta;
        private static int M_tabelTheta;
        private static int N_p;
        private static double[] kolomLogEcom;
        private static double[] kolomPmax;
        private static double theta_min;
        private static int Nquad;
        /// <summary>
        /// Rows per decade of centre-of-mass energy: a log10 energy maps to row floor((logEcom −
        /// logEcom_onder)·N_Ecom_decade), which treats rows as evenly spaced from logEcom_onder.
        /// </summary>
        private static int N_Ecom_decade;
        private static double logEcom_onder;
        private static double logEcom_boven;
        internal static double E_minZoneI;
        internal static bool isZoneII;
        private static double factor1;
        /// <summary>
        /// Row i is searched by bepaal_vg as a cumulative distribution over the gas speeds
        /// kolom_vg, for particle speed kolom_vs[i].
        /// </summary>
        internal static double[,] tabelSnelheid;
        internal static int M_vs;
        internal static int N_vg;
        internal static double[] kolom_vs;
        internal static double[] kolom_vg;
        internal static double[] kolom_vRave;
        internal static double vs_boven;
        internal static double vg_boven;
        internal static double delta_vs;
        internal static double delta_vg;
        internal static double v_g;
        internal static double v_R;
        internal static double v_Rave;
        /// <summary>
        /// Mean free path of zone III, set in initialisatieIII.
        /// </summary>
        internal static double lambda_diff;
        private static double vs_ave;
        private static double vg_ave;
        private static double vR_diff;
        private static double Ecom_diff;
        private static double pmax_Ecom_diff;
        private static double pmax_diff;
        private static double sigma_diff;
        /// <summary>
        /// Shared generator; every free path, angle and sample in this file draws from it through
        /// genrand_real2.
        /// </summary>
        public static MersenneTwister rand;
        /// <summary>
        /// Order matters: initialisatieII scales by v_p and initialisatieIII uses dichtheid_gas,
        /// both set in initialisatieI.
        /// </summary>
        public static void initialisatieTransport()
        {
            initialisatieI();
            initialisatieII();
            initialisatieIII();
        }

        public static void initialisatieI()
        {
            Z_g = GasElData.number;
            Z_s = TransElData.number;
            m_g = GasElData.naturalweight * amu;
            m_s = TransElData.naturalweight * amu;
            // Runs after Z_s and Z_g are set, since rescaling a screened table needs both; a read
            // failure is logged and sets SIMTRAcalculation.terminate instead of throwing.
            opstellenTabelTheta();
            A = m_g / m_s;
            mu = m_g * m_s / (m_s + m_g);
            dichtheid_gas = P_g / (BoltzmannConstante * Temperatuur);
            // Most probable speed of the gas atoms; the velocity table is given in units of it.
            v_p = Math.Sqrt((2 * BoltzmannConstante * Temperatuur) / m_g);
            E_p = (BoltzmannConstante_eV * Temperatuur);
            // Mean thermal energy 1.5·k·T in eV; E_diff equals it and zone III runs at it.
            E_th = (1.5 * BoltzmannConstante_eV * Temperatuur);
            delta_Eth = Math.Sqrt(1.5) * BoltzmannConstante_eV * Temperatuur;
            E_diff = E_th;
            // E_stat is the energy, converted from joules to eV, of the transported particle
            // moving at five times v_p.
            vs_stat = 5 * v_p;
            E_stat = (0.5 * m_s * Math.Pow(vs_stat, 2)) * (1 / eLading);
            if (isThermBew)
            {
                if (E_stat > E_diff)
                {
                    E_minZoneI = E_stat;
                    isZoneII = true;
                }
                else
                {
                    E_minZoneI = E_diff;
                    isZoneII = false;
                }
            }
            else
            {
                E_minZoneI = E_minGeenTherm;
                isZoneII = false;
            }
            // Fraction of energy lost per unit of (1 − cos θ_com) in collisionI. Example: A = 1
            // gives 2/4 = 0.5, so θ_com = π loses all of E_lab and θ_com = π/2 loses half.
            factor1 = 2 * A / Math.Pow(1 + A, 2.0);
        }
        public static void initialisatieII()
        {
            string[] sr1 = global::simtracalc.My.Resources.Resources.tablevelocity.Split(Conversions.ToCharArrayRankOne("\r\n"), StringSplitOptions.RemoveEmptyEntries);
            char[] x = Conversions.ToCharArrayRankOne(" ");
            string[] sr2 = sr1[0].Split(x, StringSplitOptions.RemoveEmptyEntries);
            // Header counts become last indices: a header starting 51 41 gives M_vs = 50 and N_vg
            // = 40, that is 51 rows and 41 gas speeds; header fields from index 2 on form the
            // gas-speed grid.
            M_vs = (int)Math.Round(Math.Round(Conversions.ToDouble(sr2[0])) - 1.0);
            N_vg = (int)Math.Round(Conversions.ToDouble(sr2[1])) - 1;
            kolom_vs = new double[M_vs+1];
            kolom_vg = new double[N_vg+1];
            kolom_vRave = new double[M_vs+1];
            tabelSnelheid = new double[M_vs+1, N_vg+1];
            for (int i = 0; i <= N_vg; i++)
            {
                kolom_vg[i] = Conversions.ToDouble(sr2[i + 2]);
            }
            for (int i = 0; i <= M_vs; i++)
            {
                // Each row lists the particle speed, its average relative speed v_Rave, then N_vg
                // + 1 table values.
                sr2 = sr1[i + 1].Split(x, StringSplitOptions.RemoveEmptyEntries);
                kolom_vs[i] = Conversions.ToDouble(sr2[0]);
                kolom_vRave[i] = Conversions.ToDouble(sr2[1]);
                for (int j = 0; j <= N_vg; j++)
                {
                    tabelSnelheid[i, j] = Conversions.ToDouble(sr2[j + 2]);
                }
            }
            // Table speeds are in units of v_p, so this scaling needs initialisatieI to have run.
            for (int i = 0; i <= M_vs; i++)
            {
                kolom_vs[i] = v_p * kolom_vs[i];
                kolom_vRave[i] = v_p * kolom_vRave[i];
            }
            for (int i = 0; i <= N_vg; i++)
            {
                kolom_vg[i] = v_p * kolom_vg[i];
            }
            vs_boven = kolom_vs[M_vs];
            vg_boven = kolom_vg[N_vg];
            // transportII finds a row as floor(v_s/delta_vs), so the grid is treated as evenly
            // spaced from zero up to vs_boven.
            delta_vs = vs_boven / M_vs;
            delta_vg = vg_boven / N_vg;
        }

        public static void initialisatieIII()
        {
            // Radii are scaled by 1e-10 before use.
            r_s = TransElData.radius * Math.Pow(10.0, -10.0);
            r_g = GasElData.radius * Math.Pow(10.0, -10.0);
            // λ = 1/(π·(r_s + r_g)²·n·sqrt(1 + m_s/m_g)); it needs dichtheid_gas from
            // initialisatieI.
            lambda_diff = Math.Pow((Math.PI * Math.Pow(r_s + r_g, 2.0)) * dichtheid_gas * Math.Pow(1 + m_s / m_g, 0.5), -1);
        }

        /// <summary>
        /// Zone III follows only if the particle is still inside after the earlier zones.
        /// </summary>
        public static void Transport()
        {
            binnenKamer = true;
            if (isZoneII)
            {
                // Repeats while terugbal is true, that is, while zone II last handed a too-fast
                // particle back to zone I.
                do
                {
                    terugbal = false;
                    transportI();
                    if (binnenKamer)
                    {
                        transportII();
                    }
                }
                while (!(!terugbal));
            }
            else
            {
                transportI();
            }
            if (binnenKamer)
            {
                transportIII();
            }
        }

        /// <summary>
        /// Each pass either hands the particle to the next zone, records a deposition, or collides
        /// with a gas atom at rest.
        /// </summary>
        public static void transportI()
        {
            zoneNr = 1;
            do
            {
                if (E_lab < E_minZoneI)
                {
                    ModuleData.overgangData();
                    return;
                }
                // Centre-of-mass energy E_lab·A/(1+A). Example: E_lab = 100 eV and A = 1 give 50
                // eV, log 1.699; with logEcom_onder = −2 and N_Ecom_decade = 10 the row is
                // floor(36.99) = 36.
                double logEcom = Math.Log10(E_lab * A / (1 + A));
                double theta_com = 0;
                double theta_lab = 0;
                double phi_lab = 0;
                int index_Ecom = (int)Math.Round(Math.Floor((logEcom - logEcom_onder) * N_Ecom_decade));
                // Interpolated in log energy between the two bracketing rows; the 1e-10 factor
                // scales the table value.
                double pmax = Math.Pow(10.0, -10.0) * interpoleer(kolomLogEcom[index_Ecom], kolomLogEcom[index_Ecom + 1], kolomPmax[index_Ecom], kolomPmax[index_Ecom + 1], logEcom);
                // Free path drawn as −mean·ln(u) with mean 1/(n·π·pmax²); binnenKamer after this
                // call decides between a collision and a deposition.
                moduleConfiguratie.grenzen(-1 / (dichtheid_gas * Math.PI * Math.Pow(pmax, 2.0)) * Math.Log(rand.genrand_real2()));
                if (binnenKamer)
                {
                    collisionI(theta_com, logEcom, index_Ecom, theta_lab, phi_lab);
                }
                else
                {
                    moduleConfiguratie.depositieData();
                }
            }
            while (!(!binnenKamer));
        }

        /// <summary>
        /// Zone II draws paths with a fixed reference cross-section and rejects collisions whose
        /// impact parameter exceeds the actual pmax at the sampled relative energy.
        /// </summary>
        public static void transportII()
        {
            int i = default(int);
            double pmax_com = default(double);
            double l = default(double);
            // deeltjesterug = (x, y, z, e_lab, n_x, n_y, n_z, nr_botsingen, afgelegde_weg)
            double v_1x = v_s * n_x;
            double v_1y = v_s * n_y;
            double v_1z = v_s * n_z;
            bool willekeurigOpnieuw = false;
            zoneNr = 2;
            do
            {
                // After a rejected collision (willekeurigOpnieuw), i, l and pmax_com are reused
                // and only a new path is drawn.
                if (!willekeurigOpnieuw)
                {
                    // Below E_diff the particle leaves zone II only if goToDiffusion is set;
                    // otherwise it keeps colliding here.
                    if (E_lab < E_diff)
                    {
                        if (goToDiffusion)
                        {
                            ModuleData.overgangData();
                            return;
                        }
                    }
                    else if (v_s >= vs_boven)
                    {
                        // At or above the table's top speed the state is saved and terugbal is
                        // set, so Transport restarts zone I.
                        double[] deeltjesterug = { pos_x, pos_y, pos_z, E_lab, n_x, n_y, n_z, ModuleData.aantalBotsingen, ModuleData.afgelegdeWeg };
                        DeeltjesTerugI.Add(deeltjesterug, null, null, null);
                        terugbal = true;
                        return;
                    }
                    // Row below v_s in the evenly spaced velocity grid; v_Rave is interpolated
                    // between this row and the next.
                    i = (int)Math.Round(Math.Floor(v_s / delta_vs)); // index
                    v_Rave = interpoleer(kolom_vs[i], kolom_vs[(i + 1)], kolom_vRave[i], kolom_vRave[(i + 1)], v_s);

                    // The reference pmax_com is read at a fixed centre-of-mass energy of 0.01 eV
                    // (log10 = −2).
                    double logEcom = Math.Log10(0.01);
                    int index_Ecom = (int)Math.Round(Math.Floor((logEcom - logEcom_onder) * N_Ecom_decade));
                    // de waarde wordt genomen ZONDER interpoleren naar v.
                    pmax_com = Math.Pow(10.0, -10.0) * kolomPmax[index_Ecom];
                    double sigma = Math.PI * Math.Pow(pmax_com, 2.0);
                    // Mean path l = v_s/(σ·n·v_Rave): the gas collision rate σ·n·v_Rave turned
                    // into a distance at the particle's speed.
                    l = v_s / (sigma * dichtheid_gas * v_Rave);
                }

                willekeurigOpnieuw = false;
                moduleConfiguratie.grenzen(-l * Math.Log(rand.genrand_real2()));
                double P1;
                double theta;
                double theta_lab;
                if (binnenKamer)
                {
                    // Samples a gas speed for this row pair, then a relative speed between |v_s −
                    // v_g| and v_s + v_g.
                    v_g = bepaal_vg(i, v_s, kolom_vs[i], kolom_vs[i + 1]);
                    // de vector van het gasdeeltje is nu bekend    
                    v_R = bepaal_vR(v_s, v_g);

                    // Actual centre-of-mass energy ½·μ·v_R² in eV; energies below the table clamp
                    // to row 0.
                    double logEcom = Math.Log10(0.5 * mu * Math.Pow(v_R, 2.0) / eLading);
                    int index_Ecom = (int)Math.Round(Math.Floor((logEcom - logEcom_onder) * N_Ecom_decade));

                    if (index_Ecom < 0)
                    {
                        index_Ecom = 0;
                    }

                    // de waarde wordt nu WEL genomen MET interpoleren naar v_R.
                    double pmax = Math.Pow(10.0, -10.0) * interpoleer(kolomLogEcom[index_Ecom], kolomLogEcom[index_Ecom + 1], kolomPmax[index_Ecom], kolomPmax[index_Ecom + 1], logEcom);

                    //bepalen van de verstrooiingshoek theta
                    double PR = Math.Sqrt(rand.genrand_real2());

                    // De verstrooiingshoek bestemmen
                    P1 = PR * pmax_com;

                    // An impact parameter beyond the actual pmax counts as no collision; the flag
                    // then skips the recomputation above on the next pass.
                    if (P1 < pmax)
                    {
                        // De verstrooiingshoek bestemmen
                        PR = P1 / pmax;
                        theta = bepaal_theta_com(logEcom, index_Ecom, kolomLogEcom[index_Ecom], kolomLogEcom[(index_Ecom + 1)], PR);

                        // The old direction is kept to measure the lab angle and to restore it
                        // after a small deflection.
                        double v_1xBUITEN = n_x;
                        double v_1yBUITEN = n_y;
                        double v_1zBUITEN = n_z;

                        nieuweRichtingII(ref v_s, ref v_1x, ref v_1y, ref v_1z, v_g, v_R, theta);
                        n_x = v_1x / v_s;
                        n_y = v_1y / v_s;
                        n_z = v_1z / v_s;
                        // The dot product of the new and old unit vectors gives the lab
                        // deflection.
                        theta_lab = Math.Acos(n_x * v_1xBUITEN + n_y * v_1yBUITEN + n_z * v_1zBUITEN);

                        // Only deflections above thetaLabCutOff are recorded as collisions; with
                        // noEnergyLoss the speed is reset from the unchanged E_lab, otherwise
                        // E_lab follows the new v_s.
                        if (theta_lab > thetaLabCutOff)
                        {
                            if (noEnergyLoss)
                            {
                                v_s = Math.Sqrt(2 * E_lab * eLading / m_s);
                            }
                            else
                            {
                                E_lab = 0.5 * m_s * Math.Pow(v_s, 2) / eLading;
                            }
                            ModuleData.totaleVerstrooiingshoek = ModuleData.totaleVerstrooiingshoek + theta_lab;
                            ModuleData.BotsingData();
                        }
                        else
                        {
                            // Below the cutoff the direction is restored, but the speed and energy
                            // update still applies.
                            n_x = v_1xBUITEN;
                            n_y = v_1yBUITEN;
                            n_z = v_1zBUITEN;
                            if (noEnergyLoss)
                            {
                                v_s = Math.Sqrt(2 * E_lab * eLading / m_s);
                            }
                            else
                            {
                                // v_s behouden
                                E_lab = 0.5 * m_s * Math.Pow(v_s, 2) / eLading;
                            }
                        }
                        // The velocity follows the kept direction and the speed set above.
                        v_1x = v_s * n_x;
                        v_1y = v_s * n_y;
                        v_1z = v_s * n_z;
                    }
                    else
                    {
                        // overtarget
                        willekeurigOpnieuw = true;
                    }

                }
                else
                {
                    // The particle left the chamber: its deposition is recorded and the loop ends.
                    moduleConfiguratie.depositieData();
                }
            }
            while (!(!binnenKamer));
        }

        /// <summary>
        /// Zone III is a random walk at energy E_th, with paths of mean lambda_diff and a fresh
        /// direction after each step; this loop leaves E_lab and v_s unchanged.
        /// </summary>
        public static void transportIII()
        {
            zoneNr = 3;
            double mr;
            double theta;
            double phi;
            double n_xBUITEN;
            double n_yBUITEN;
            double n_zBUITEN;
            E_lab = E_th;
            v_s = System.Math.Sqrt(2 * E_lab * eLading / m_s);
            do
            {
                // Dit is de weg die het ion aflegt bij de nieuwe energie.
                mr = -lambda_diff * Math.Log(rand.genrand_real2());
                if (ModuleData.deeltjeNr == 5)
                {
                    moduleConfiguratie.DEBUG_VAR = moduleConfiguratie.DEBUG_VAR + 1;
                }
                moduleConfiguratie.grenzen(mr);
                if (binnenKamer)
                {
                    n_xBUITEN = n_x;
                    n_yBUITEN = n_y;
                    n_zBUITEN = n_z;

                    // n_z uniform in [−1, 1) and phi uniform give directions spread evenly over
                    // the sphere; mr is reused as the sine of the polar angle.
                    n_z = 1 - 2 * rand.genrand_real2();
                    phi = 2 * Math.PI * rand.genrand_real2();
                    mr = Math.Sqrt(1 - Math.Pow(n_z, 2.0));
                    n_x = mr * Math.Cos(phi);
                    n_y = mr * Math.Sin(phi);
                    // As in zone II, only deflections above thetaLabCutOff are counted; otherwise
                    // the old direction is kept.
                    theta = Math.Acos(n_x * n_xBUITEN + n_y * n_yBUITEN + n_z * n_zBUITEN);
                    if (theta > thetaLabCutOff)
                    {
                        ModuleData.totaleVerstrooiingshoek = ModuleData.totaleVerstrooiingshoek + theta;
                        ModuleData.BotsingData();
                    }
                    else
                    {
                        n_x = n_xBUITEN;
                        n_y = n_yBUITEN;
                        n_z = n_zBUITEN;
                    }
                }
                else
                {
                    moduleConfiguratie.depositieData();
                }
            }
            while (!(!binnenKamer));
        }

        public static void collisionI(double theta_com, double logEcom, int index_Ecom, double theta_lab, double phi_lab)
        {
            // Impact parameter as a fraction of pmax; sqrt(u) gives uniform hits on the disc.
            double PR = Math.Sqrt(rand.genrand_real2());
            // De verstrooiingshoek bestemmen
            theta_com = bepaal_theta_com(logEcom, index_Ecom, kolomLogEcom[index_Ecom], kolomLogEcom[index_Ecom + 1], PR);

            double cosThetaCom = Math.Cos(theta_com);

            // botsingsfactoren bepalen
            double noemer = A * cosThetaCom + 1;

            // tan θ_lab = A·sin θ_com/(1 + A·cos θ_com), and the sign branches keep θ_lab in [0,
            // π]. Example: A = 2 and θ_com = 3π/4 give a denominator of −0.414 and atan(−3.414) =
            // −1.287, so θ_lab = 1.854 rad.
            if (noemer > 0)
            {
                theta_lab = Math.Atan(A * Math.Abs(Math.Sin(theta_com)) / noemer);
            }
            else if (noemer < 0)
            {
                theta_lab = Math.Atan(A * Math.Abs(Math.Sin(theta_com)) / noemer) + Math.PI;
            }
            else
            {
                theta_lab = Math.PI / 2;
            }

            //wordt de botsing elastisch behandeld (False) of inelastisch (True)
            if (!noEnergyLoss)
            {
                // E_lab·(1 − (1 − cos θ_com)·factor1); see factor1 for a worked value.
                E_lab = E_lab * (1 - (1 - cosThetaCom) * factor1);
                v_s = Math.Sqrt(2 * E_lab * eLading / m_s);
            }

            // Rotates (theta_lab, phi_lab), measured from the old direction, into lab axes; n_xOld
            // holds the old n_z and cosThetaLab holds the sine of the old polar angle.
            if (theta_lab > thetaLabCutOff)
            {
                // Op deze verstrooiingshoek wordt een willekeurige azimuthhoek geprojecteerd
                phi_lab = 2.0 * Math.PI * rand.genrand_real2();
                double n_xOld = n_z;
                double cosThetaLab = Math.Sqrt(1 - Math.Pow(n_z, 2.0));
                // Divides by sin of the polar angle. A direction exactly along z has no azimuth of
                // its own, so the x axis serves as its reference.
                double cosPhiLab = cosThetaLab == 0 ? 1 : n_x / cosThetaLab;
                double sinPhiLab = cosThetaLab == 0 ? 0 : n_y / cosThetaLab;
                double hulp1 = Math.Sin(theta_lab) * Math.Cos(phi_lab);
                double hulp2 = Math.Sin(theta_lab) * Math.Sin(phi_lab);
                double hulp3 = Math.Cos(theta_lab);
                n_x = n_xOld * cosPhiLab * hulp1 - sinPhiLab * hulp2 + cosThetaLab * cosPhiLab * hulp3;
                n_y = n_xOld * sinPhiLab * hulp1 + cosPhiLab * hulp2 + cosThetaLab * sinPhiLab * hulp3;
                n_z = -cosThetaLab * hulp1 + n_xOld * hulp3;
                ModuleData.BotsingData();
                ModuleData.totaleVerstrooiingshoek += Math.Abs(theta_lab);
            }
        }

        public static void collisionII()
        {
        }

        public static void collisionIII()
        {
        }

        /// <summary>
        /// Reads a header line, then one line per energy row holding the energy, pmax and N_p + 1
        /// angles; it also sets theta_min, Nquad, N_Ecom_decade, kolomLogEcom and kolomPmax.
        /// </summary>
        public static void inlezenTabelTheta(string bestand, ref double[,] tabel, ref int M_tabel, ref int N_p)
        {
            Collection tabelInGeheugen = new Collection();
            try
            {
                TextFieldParser tabelFile = new TextFieldParser(bestand);
                using (tabelFile)
                {
                    tabelFile.TextFieldType = FieldType.Delimited;
                    char[] delimitertekens = { ' ' };
                    string[] fields = tabelFile.ReadLine().Split(delimitertekens, StringSplitOptions.RemoveEmptyEntries); // Splits the field into an array around each instance of the delimiter.
                    // Header: row count (stored as last index), N_p, theta_min, Nquad,
                    // N_Ecom_decade.
                    M_tabel = (int)Math.Round(Conversions.ToDouble(fields[0])) - 1;
                    N_p = (int)Math.Round(Conversions.ToDouble(fields[1]));
                    theta_min = Conversions.ToDouble(fields[2]);
                    Nquad = (int)Math.Round(Conversions.ToDouble(fields[3]));
                    N_Ecom_decade = (int)Math.Round(Conversions.ToDouble(fields[4]));

                    // A failing line is logged with its line number and rethrown to the outer
                    // handler, which logs again and sets terminate.
                    while (!tabelFile.EndOfData)
                    {
                        try
                        {
                            fields = tabelFile.ReadLine().Split(delimitertekens, StringSplitOptions.RemoveEmptyEntries); // Splits the field into an array around each instance of the delimiter.
                            tabelInGeheugen.Add(fields); // Add all readings into an array
                        }
                        catch (Exception ex)
                        {
                            string errorMessage = ex.Message;
                            SIMTRAcalculation.runlog.AppendFormat("Error during reading of scattering angle table at line {0}: {1}", tabelFile.LineNumber, errorMessage).AppendLine();
                            throw new Exception();
                        }
                    }
                }
                tabel = new double[(M_tabel) + 1, (N_p) + 1];
                kolomLogEcom = new double[(M_tabel) + 1];
                kolomPmax = new double[(M_tabel) + 1];

                for (int i = 0; i <= M_tabel; i++)
                {
                    // Collection indices start at 1; energies are stored as log10.
                    string[] reading = (string[])tabelInGeheugen[i + 1]; // Start with first row
                    kolomLogEcom[i] = Math.Log10(Conversions.ToDouble(reading[0]));
                    kolomPmax[i] = Conversions.ToDouble(reading[1]);
                    for (int j = 0; j <= N_p; j++)
                    {
                        tabel[i, j] = Conversions.ToDouble(reading[j + 2]);
                    }
                }
            }
            catch (System.IO.FileNotFoundException)
            {
                SIMTRAcalculation.runlog.AppendLine("File with the scattering angle table could not be found");
                SIMTRAcalculation.runlog.AppendLine("Simulation aborted");
                SIMTRAcalculation.terminate = true;
            }
            catch (Exception ex)
            {
                SIMTRAcalculation.runlog.AppendLine("File with the scattering angle table could not be read properly\r\n" + ex.Message.ToString());
                SIMTRAcalculation.runlog.AppendLine("Simulation aborted");
                SIMTRAcalculation.terminate = true;
            }
        }

        /// <summary>
        /// Chooses the table file and reads it; for a screened potential it then converts the table
        /// from reduced units using Z_s and Z_g.
        /// </summary>
        public static void opstellenTabelTheta()
        {
            string bestand;
            if (isAlgemenePotentiaal == true)
            {
                bestand = naamTabeltheta;
            }
            else
            {
                bestand = "table_" + screeningFunctie + ".dat";
            }

            inlezenTabelTheta(SIMTRAcalculation.basispad + Path.DirectorySeparatorChar + "scatteringAngleTables" + Path.DirectorySeparatorChar + bestand, ref tabelTheta, ref M_tabelTheta, ref N_p);
            if (SIMTRAcalculation.terminate)
            {
                return;
            }
            // Reduced units: log energies shift by log10(eKwadraat·Z_s·Z_g/a), so energies scale
            // by that factor, and pmax scales by the screening length a.
            if (isAlgemenePotentiaal == false)
            {
                double a = bepaal_screeninglength(screeningFunctie, Z_s, Z_g);
                double rho = Math.Log10(eKwadraat * Z_s * Z_g / a);
                for (int i = 0; i <= M_tabelTheta; i++)
                {
                    kolomLogEcom[i] = kolomLogEcom[i] + rho;
                    kolomPmax[i] = kolomPmax[i] * a;
                }
            }
            // Bounds used by every row lookup.
            logEcom_onder = kolomLogEcom[0];
            logEcom_boven = kolomLogEcom[M_tabelTheta];
        }

        // koppelt de juiste plaatsing van de keuze screeningsfunctie en meegegeven Z-waarde combinatie (voor universele potentialen)
        public static double bepaal_screeninglength(string screeningfunctie, double Z_s, double Z_g)
        {
            double lentemp = 0;

            //de universele screenings-lengtes
            double lUni1 = 0.46850156518 * Math.Pow(Math.Pow(Z_s, 0.5) + Math.Pow(Z_g, 0.5), -0.6666666666666666);
            double lUni2 = 0.46850156518 * Math.Pow(Math.Pow(Z_s, 0.6666666666666666) + Math.Pow(Z_g, 0.6666666666666666), -0.5);
            // For Z_s = Z_g = 1, lUni3 = 0.46850156518/2 ≈ 0.234.
            double lUni3 = 0.46850156518 * Math.Pow(Math.Pow(Z_s, 0.23) + Math.Pow(Z_g, 0.23), -1);

            // Only the part before the first '_' selects the length, so "ZBL_x" uses lUni3; an
            // unknown name returns 0.
            string nameScreeningFunctie = screeningfunctie.Split('_')[0];
            switch (nameScreeningFunctie )
            {
                case "Moliere":
                    lentemp = lUni1;
                    break;
                case "ZBL":
                    lentemp = lUni3;
                    break;
                case "Kr-C":
                    lentemp = lUni1;
                    break;
                case "Lenz-Jensen":
                    lentemp = lUni2;
                    break;
                default:
                    break;
            }
            return lentemp;
        }

        /// <summary>
        /// Linear interpolation through (x1, f1) and (x2, f2). Example: x1 = 0, x2 = 2, f1 = 1, f2
        /// = 3, x = 0.5 gives (1·1.5 + 3·0.5)/2 = 1.5.
        /// </summary>
        public static double interpoleer(double x1, double x2, double f1, double f2, double x)
        {
            return ((((f1 * (x2 - x)) + (f2 * (x - x1))) / (x2 - x1)));
        }

        /// <summary>
        /// Bilinear form of the same: f11 at (x1, y1), f12 at (x1, y2), f21 at (x2, y1), f22 at
        /// (x2, y2).
        /// </summary>
        public static double interpoleer2D(double x1, double x2, double y1, double y2, double f11, double f12, double f21, double f22, double x, double y)
        {
            return ((((((((f11 * (x2 - x)) * (y2 - y)) + ((f12 * (x2 - x)) * (y - y1))) + ((f21 * (x - x1)) * (y2 - y))) + ((f22 * (x - x1)) * (y - y1))) / ((x2 - x1) * (y2 - y1)))));
        }

        /// <summary>
        /// Inverse-CDF sampling: finds the first column above a uniform number in row i, steps down
        /// from there in row i + 1 while above it and moves one column back up, interpolates a
        /// speed within each row, then interpolates between the rows by v_s.
        /// </summary>
        public static double bepaal_vg(int i, double v_s, double v_s1, double v_s2)
        {
            double rg = rand.genrand_real2();
            int j = 0;
            while (tabelSnelheid[i, j] <= rg)
            {
                j++;
            }
            int k = j;
            while (tabelSnelheid[(i + 1), k] > rg)
            {
                k--;
            }
            k++;

            double vg1 = kolom_vg[(j - 1)];
            double vg2 = kolom_vg[j];
            double vg3 = kolom_vg[(k - 1)];
            double vg4 = kolom_vg[k];

            double P11 = tabelSnelheid[i, j - 1];
            double P12 = tabelSnelheid[i, j];
            double P21 = tabelSnelheid[i + 1, k - 1];
            double P22 = tabelSnelheid[(i + 1), k];

            double VG1 = interpoleer(P11, P12, vg1, vg2, rg);
            double VG2 = interpoleer(P21, P22, vg3, vg4, rg);
            return interpoleer(v_s1, v_s2, VG1, VG2, v_s);
        }

        /// <summary>
        /// Samples r with r³ = |v1 − v2|³ + u·2·vmin·(3·vmax² + vmin²); u = 0 gives |v1 − v2| and u
        /// = 1 expands to (v1 + v2)³, so r spans |v1 − v2| to v1 + v2, and the clamps absorb
        /// rounding.
        /// </summary>
        public static double bepaal_vR(double v1, double v2)
        {
            double rg = rand.genrand_real2();
            double r;
            if (v1 > v2)
            {
                r = (Math.Pow((Math.Pow(v1 - v2, 3) + (rg * 2 * v2 * (3 * Math.Pow(v1, 2) + Math.Pow(v2, 2)))), (1.0 / 3)));
            }
            else
            {
                r = (Math.Pow((Math.Pow(v2 - v1, 3) + (rg * 2 * v1 * (3 * Math.Pow(v2, 2) + Math.Pow(v1, 2)))), (1.0 / 3)));
            }
            r = Math.Max(r, Math.Abs(v1 - v2));
            r = Math.Min(r, v1 + v2);
            return r;
        }

        /// <summary>
        /// Column index from pr·N_p. Example: pr = 0.37 and N_p = 20 give column 7 with p1 = 0.35
        /// and p2 = 0.40, followed by bilinear interpolation over the two energy rows.
        /// </summary>
        public static double bepaal_theta_com(double logEcom, int index_Ecom, double LogEcom1, double logEcom2, double pr)
        {
            int index_P = (int)Math.Round(Math.Floor(pr * N_p));
            double p1 = (double)index_P / (double)N_p;
            double p2 = (double)(index_P + 1) / (double)N_p;
            double eap1 = tabelTheta[index_Ecom, index_P];
            double eap2 = tabelTheta[index_Ecom, (index_P + 1)];
            double eap3 = tabelTheta[(index_Ecom + 1), index_P];
            double eap4 = tabelTheta[(index_Ecom + 1), (index_P + 1)];
            return interpoleer2D(LogEcom1, logEcom2, p1, p2, eap1, eap2, eap3, eap4, logEcom, pr);
        }

        /// <summary>
        /// New velocity of the particle after hitting a gas atom of speed v2 at relative speed vR
        /// and centre-of-mass angle theita_com, worked out in a frame whose z axis is the old
        /// velocity and rotated back at the end.
        /// </summary>
        public static void nieuweRichtingII(ref double v1, ref double v1_x, ref double v1_y, ref double v1_z, double v2, double vR, double theita_com)
        {
            // AO and BO are the cosine and sine of v1's polar angle; CO and DO are the cosine and
            // sine of its azimuth.
            double AO = v1_z / v1;
            double BO = Math.Sqrt(1 - Math.Pow(AO, 2.0));
            // A velocity exactly along z takes the x axis as its azimuth reference, as in zone I.
            double CO = BO == 0 ? 1 : v1_x / (v1 * BO);
            double DO = BO == 0 ? 0 : v1_y / (v1 * BO);
            // Law of cosines: EO is the cosine between v1 and v2, ZETA between v1 and vR; rounding
            // past ±1 is clamped.
            double EO = (Math.Pow(v1, 2) + Math.Pow(v2, 2) - Math.Pow(vR, 2)) / (2 * v1 * v2);
            if (Math.Abs(EO) > 1)
            {
                EO = Math.Sign(EO);
            }
            double LAT = Math.Sqrt(1 - Math.Pow(EO, 2.0));
            double ZETA = (Math.Pow(v1, 2) + Math.Pow(vR, 2) - Math.Pow(v2, 2)) / (2 * v1 * vR);
            if (Math.Abs(ZETA) > 1)
            {
                ZETA = Math.Sign(ZETA);
            }
            double xi = Math.Sqrt(1 - Math.Pow(ZETA, 2.0));
            // Random azimuth of the gas atom around v1, applied as a rotation after the collision.
            double phi_com = 2 * Math.PI * rand.genrand_real2() + Math.PI;
            double HXI = Math.Cos(phi_com);
            double H = Math.Sin(phi_com);
            double m1 = m_s;
            double m2 = m_g;
            // A4–A6 are the centre-of-mass velocity, with v2 in the x–z plane of the local frame.
            double A4 = -m2 * v2 * LAT / (m1 + m2);
            double A5 = 0;
            double A6 = (m1 * v1 + m2 * v2 * EO) / (m1 + m2);
            double psi = 2 * Math.PI * rand.genrand_real2();

            // A1–A3 are the relative velocity after scattering by theita_com at random azimuth psi
            // around vR; ZETA and xi tilt them into the v1 frame as A7–A9.
            double A1 = vR * Math.Sin(theita_com) * Math.Cos(psi);
            double A2 = vR * Math.Sin(theita_com) * Math.Sin(psi);
            double A3 = vR * Math.Cos(theita_com);
            double A7 = ZETA * A1 + xi * A3;
            double A8 = A2;
            double A9 = -xi * A1 + ZETA * A3;
            // Particle velocity = centre-of-mass velocity + m2/(m1 + m2)·relative velocity.
            double v2_dist = m2 / (m1 + m2);
            double v2_x = A4 + v2_dist * A7;
            double v2_y = A5 + v2_dist * A8;
            double v2_z = A6 + v2_dist * A9;
            double n_x = HXI * v2_x - H * v2_y;
            double n_y = H * v2_x + HXI * v2_y;
            double n_z = v2_z;
            // Back to lab axes with the same rotation as collisionI; v1 returns the new speed.
            v1_x = AO * CO * n_x - DO * n_y + BO * CO * n_z;
            v1_y = AO * DO * n_x + CO * n_y + BO * DO * n_z;
            v1_z = -BO * n_x + AO * n_z;
            v1 = Math.Sqrt(Math.Pow(v1_x, 2) + Math.Pow(v1_y, 2) + Math.Pow(v1_z, 2));
        }
    }
}
