using System;
using System.IO;
using System.Windows.Forms;

using Meisui.Random;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.VisualBasic.FileIO;

namespace simtracalc
{
	static class ModuleBegin
	{
        internal static int sourceType;
        internal static string bestandVertrekData;
        internal static int herhalingVertrekData;
        internal static int Nsim;
        internal static int NautoSave;
        internal static string bestandRaceTrack;
        internal static int bronEnergie;
        internal static string bestandSRIM;

		/// <summary>
		/// -10 matches no case in genereer, so until it is set, no start data is produced there.
		/// </summary>
		internal static int racetrackType = -10;

     
        internal static bool isSputterSimulatie;
        internal static double E_ion;
        internal static double U_s;
        internal static double E_sput;

        internal static int bronAngulair;
        internal static double[] c_cos;

        internal static bool eigenU_s;
        internal static double V_acceleration=0;

        internal static bool partialSave = true;
        internal static moduleConfiguratie.voorWerp magnetron;

        internal static voorwerpParameters magnetronPar;
        internal static int surfaceSputters;
        private static double[][] vertrekData;
        private static int M_vertrekData;
        internal static double raceTrack_s0 = 0,
        raceTrack_t0 = 0;

        internal static double[,] beginPos1D;
        internal static int M_beginPos1D;
        private static double[] beginPos2D_u;
        private static double[] beginPos2D_v;
        private static double[] beginPos2D_Fv;
        private static double[,] beginPos2D_Fuv;
        private static double[,] beginPos2D_f;

        // variables for the rotatable racetrack distribution, this is an extensions of the 2D distribution
        private static double[,] beginPosDis_z;
        private static double[,] beginposDis_theita_z;
        private static double[] beginPosKolom_theita;

        private static double[][] beginPos2D;
        private static int M_beginPos2D;
        private static double[,] racetrack;
        private static double[,] racetrackCut;
        internal static double rowResolution;
        internal static double colResolution;
        private static int centerCol;
        private static int centerRow;
        private static double rmin;
        private static double rmax;
        private static double[] xval;

        private static double[][] beginEnergieEnRichting;
        private static int M_beginEnergieEnRichting;



        


        private static double FT_Emax;

       

	


		
		#region Initialisatie
		public static void initialisatieBegin()
		{

			// Empty arrays and initialize their variables.
			// First, check whetter the source type is a previous run or is to be newly generated. Do the corresponding actions
			if (ModuleBegin.sourceType == -1)
			{
				try
				{
					inlezenVertrekData(ModuleBegin.bestandVertrekData, ref vertrekData, ref M_vertrekData);
                    // M_vertrekData is the last index, so the row count is M+1. For example, 100
                    // rows and 3 repeats give Nsim = 300.
                    Nsim = ((M_vertrekData+1) * herhalingVertrekData);
				}
				catch (FileNotFoundException fileEx)
				{
					SIMTRAcalculation.runlog.AppendLine("File with the initial data could not be found");
					SIMTRAcalculation.runlog.AppendLine("Simulation aborted");
					SIMTRAcalculation.terminate = true;
				}
				catch (Exception ex)
				{
					SIMTRAcalculation.runlog.AppendLine( "File with the initial data could not be read properly" +"\r\n" +ex.Message.ToString());
					SIMTRAcalculation.runlog.AppendLine("Simulation aborted");
					SIMTRAcalculation.terminate = true;
				}
			}
			else
			{
				magnetron = new moduleConfiguratie.voorWerp(magnetronPar);
				// Continue on to make depositions. Initialize the sputterable sources and on the bombarded surface an inclination

				// If a racetrack was to be loaded
				try
				{
                    switch (sourceType)
                    {
                        case 0:// data file
                            break;
                        case 1:// 1D race track or complex case
                            switch (racetrackType)
                            {
                                case 1: //impot of 1D racetrack, each entry gives raidus and intensity
                                    inlezenRacetrack1D(bestandRaceTrack, ref beginPos1D, ref M_beginPos1D);
                                    break;
                                case 2: // load arbitrary racetrack with a resolution of 0.1mm
                                    importRectangularRacetrack(bestandRaceTrack);
                                    break;
                            }
                            break;
                        case 2: //rotatable racetrack, load assymetrical data
                            inlezenRacetrackRot(bestandRaceTrack);
                            break;
                        case 3: // importing profilometry data
                            importRectangularRacetrack(bestandRaceTrack);
                            break;
                    }
				}
				catch (FileNotFoundException fileEx)
				{
					SIMTRAcalculation.runlog.AppendLine("File with the racetrack could not be found");
					SIMTRAcalculation.runlog.AppendLine("Simulation aborted");
					SIMTRAcalculation.terminate = true;
				}
				catch (Exception ex)
				{
					SIMTRAcalculation.runlog.AppendLine("File with the racetrack data could not be read properly"+ "\r\n" + ex.Message.ToString());
					SIMTRAcalculation.runlog.AppendLine("Simulation aborted");
					SIMTRAcalculation.terminate = true;
				}

				// If we load in the angular and energy distribution, initialize those as well
				switch (bronEnergie)
				{
					case 0:
                        try
                        {
                            //General initializiation issues
                            if (isSputterSimulatie)
                            {
                                Console.WriteLine(bestandSRIM);
                                inlezenBeginEnergieEnRichtingSputter(bestandSRIM, ref beginEnergieEnRichting, ref M_beginEnergieEnRichting);

                            }
                            else
                            {
                                inlezenBeginEnergieEnRichtingBackscatter(bestandSRIM, ref beginEnergieEnRichting, ref M_beginEnergieEnRichting);
                            }
                            // M = -1 means an empty table, either because the element was missing
                            // or because no row survived the surface crossing. Drawing from such a
                            // table would index an empty array.
                            if (M_beginEnergieEnRichting < 0)
                            {
                                SIMTRAcalculation.runlog.AppendLine("Transported element was not found in the provided SRIM file or\r\nno particles remained after applying surface scattering\r\nSimulation terminated");
                                SIMTRAcalculation.terminate = true;
                            }
                        }
                        catch (FileNotFoundException fileEx)
                        {
                            SIMTRAcalculation.runlog.AppendLine("The SRIM file could not be found");
                            SIMTRAcalculation.runlog.AppendLine("Simulation aborted");
                            SIMTRAcalculation.terminate = true;
                        }
                        catch (Exception ex)
                        {
                            SIMTRAcalculation.runlog.AppendLine("The SRIM file could not be read properly" + "\r\n" + ex.Message.ToString());
                            SIMTRAcalculation.runlog.AppendLine("Simulation aborted");
                            SIMTRAcalculation.terminate = true;
                        }
						break;

					case 1:
						// use the thomson distribution further, only infer G, no need to henerate stuff nor use yet another parameter, d

						// Thomson distribution, the standard error about that states that from around 9-10 eV the derivation of the Thmoson distribution and the standard TRIM calculations deviates
						// We should only check for comparison at higher energies or shift the Thomson spectrum, but maybe this is not a problem at all. The central area is, after all not
						// The most critical. Further, the experimental error in those SNMS measurements is probably pretty high as well, so room for comparison too.
						// This also means we don't need the scope parameter d yet anymore, neither G or G*d, but just the surface binding energy!
						// We know d to be zero for Cu.
						if (!eigenU_s)
						{
							// U_s from the element's sublimation heat is used unless the user
							// supplied an own value.
							U_s = ModuleTrans.TransElData.HeatSub;
						}

						// Energy parameters and characteristics of the Thomson Distribution
						double massRatio = (ModuleTrans.GasElData.naturalweight * ModuleTrans.amu);
						double massRatioTrans = (ModuleTrans.TransElData.naturalweight * ModuleTrans.amu);
						// This is the maximum energy transfer factor 4*m1*m2/(m1+m2)^2. The atomic
						// mass unit cancels out, and equal masses give exactly 1.
						double Gamma = 4*(massRatioTrans*massRatio)/(Math.Pow((massRatioTrans+massRatio),2));
						// E1 is not positive at low ion energy or high U_s: no particle is then
						// sputtered, so the run is aborted.
						double E1 = (0.4*Gamma)*0.733*E_ion - U_s;
						if (E1 <= 0)
						{
							SIMTRAcalculation.runlog.AppendLine("The ion energy is too low to sputter the transported element (Thomson cutoff energy not positive)");
							SIMTRAcalculation.runlog.AppendLine("Simulation aborted");
							SIMTRAcalculation.terminate = true;
						}
						// FT_Emax is the cumulative Thomson value at the cutoff E1, and
						// genereerVertrekEnergieRichting uses it as the ceiling for its uniform
						// draw. For example, E1 = 3*U_s gives 9/16 = 0.5625.
						FT_Emax = (Math.Pow(E1,2)/Math.Pow((E1 + U_s),2));
						break;

                    case 2:
						// Take the sputter energy, should be provided.
						break;
					default:
						// Error not found
						break;
				}
			}
		}
		#endregion

		#region Bepalen beginpositie en richting
		public static void genereer() 
		{
            switch (racetrackType)
            {
                case -1:
                    //Initial data is used
                    int temp = (ModuleData.deeltjeNr % (M_vertrekData + 1));

                    ModuleTrans.pos_x = vertrekData[temp][0];
                    ModuleTrans.pos_y = vertrekData[temp][1];
                    ModuleTrans.pos_z = vertrekData[temp][2];
                    ModuleTrans.E_lab = vertrekData[temp][3];
                    ModuleTrans.n_x = vertrekData[temp][4];
                    ModuleTrans.n_y = vertrekData[temp][5];
                    ModuleTrans.n_z = vertrekData[temp][6];
                    // ksi must be the z-direction cosine. The generated paths set it inside
                    // genereerVertrekEnergieRichting.
                    ModuleData.ksi = ModuleTrans.n_z;
                    break;

                case 0:
                    genereer0D();
                    break;

                case 1:
                    genereer1D();
                    break;

                case 2:
                    generateFromProfilometryFile();
                    break;
                case 3:
                    generateRotatable();
                    break;
                        

            }


            // E_lab is in eV, so multiplying by the elementary charge gives joules before v =
            // sqrt(2E/m). For example, 1 eV for a mass of 1e-25 kg gives about 1.79e3 m/s.
            ModuleTrans.v_s = Math.Sqrt((2 * ModuleTrans.E_lab * 1.60217653e-19) / ModuleTrans.m_s);

            //Correct for the provided resolutions.
            ModuleTrans.pos_x = ModuleTrans.pos_x + (2 * moduleConfiguratie.eps * ModuleTrans.n_x);
            ModuleTrans.pos_y = ModuleTrans.pos_y + (2 * moduleConfiguratie.eps * ModuleTrans.n_y);
            ModuleTrans.pos_z = ModuleTrans.pos_z + (2 * moduleConfiguratie.eps * ModuleTrans.n_z);

        }
        


		// genereer0D:
		//  Generate the particle for a (virtual) point source, no racetrack
		public static void genereer0D()
		{
			 ModuleTrans.pos_x = magnetron.x0;
			 ModuleTrans.pos_y = magnetron.y0;
			 ModuleTrans.pos_z = magnetron.z0;

			var nn = genereerVertrekEnergieRichting();

			 ModuleTrans.n_x = nn[0];
			 ModuleTrans.n_y = nn[1];
			 // The sign of n_z is set at random, so the point source emits into both hemispheres
			 // equally.
			 ModuleTrans.n_z = nn[2] * Math.Sign(2.0 * ModuleTrans.rand.genrand_real2() - 1);

		}



		// genereer1D:
		// Generate the position and directions for a 1D racetrack
		public static void genereer1D()
		{
			// Calculate drawing
			var R = ModuleTrans.rand.genrand_real2();
			long i = 0;
			// This is an inverse-CDF search. F[0,1] = 0 is never above R, so i ends at 1 or more,
			// and i-1 is a valid index. The last entry is exactly 1 and R < 1, so the loop always
			// stops inside the table.
			while (beginPos1D[i, 1] <= R)
			{
				i++;
			}

			// Linear Interpolation
			double r = ModuleTrans.interpoleer(beginPos1D[i - 1, 1], beginPos1D[i, 1], beginPos1D[i - 1, 0], beginPos1D[i, 0], R);
			// The azimuth is uniform, because the 2*pi*r weighting is already built into the
			// radial cumulative table.
			double alpha = 2 * Math.PI * ModuleTrans.rand.genrand_real2();
			var s = r * Math.Cos(alpha) + raceTrack_s0;
			var t = r * Math.Sin(alpha) + raceTrack_t0;

			var position = magnetron.vlakkenlijst[surfaceSputters - 1].positieUit_st(s, t);

			var nn = genereerVertrekEnergieRichting();

			var richting_u = magnetron.vlakkenlijst[surfaceSputters - 1].richtingUit_stw(s, t, ref nn);

			// To meters
			ModuleTrans.pos_x = position[0];
			ModuleTrans.pos_y = position[1];
			ModuleTrans.pos_z = position[2];

			ModuleTrans.n_x = richting_u[0];
			ModuleTrans.n_y = richting_u[1];
			ModuleTrans.n_z = richting_u[2];

            ModuleTrans.launchCell = magnetron.vlakkenlijst[surfaceSputters - 1].CalcLaunchCell(s,t,0);

        }


        #region GENEREER_2D
		// genereer2D:
		// Make a new particle for the complex racetrack
		public static void genereer2D()
		{

			// Position on the racetrack drawing part
			double R = ModuleTrans.rand.genrand_real2();
			int j = 0;
			// This is the same inverse-CDF search on v first. The u search then uses column j-1,
			// the column of the interval v fell into.
			while (beginPos2D_Fv[j] <= R)
			{
				j++;
			}
			double R2 = ModuleTrans.rand.genrand_real2();
			int i = 0;
			while (beginPos2D_Fuv[i, j-1] <= R2)
			{
				i++;
			}
            

			// Interpolation
			double v = ModuleTrans.interpoleer(beginPos2D_Fv[j - 1], beginPos2D_Fv[j], beginPos2D_v[j - 1], beginPos2D_v[j], R);
			// u is interpolated with R2, the second independent draw, not R.
			double u = ModuleTrans.interpoleer(beginPos2D_Fuv[i - 1,j-1], beginPos2D_Fuv[i, j-1], beginPos2D_u[i - 1], beginPos2D_u[i], R2);


			var s = magnetron.vlakkenlijst[surfaceSputters - 1].u2s(u);
			var t = magnetron.vlakkenlijst[surfaceSputters - 1].v2t(v);
			var position = magnetron.vlakkenlijst[surfaceSputters - 1].positieUit_st(s, t);

			var nn = genereerVertrekEnergieRichting();

			var richting_u = magnetron.vlakkenlijst[surfaceSputters - 1].richtingUit_stw(s, t, ref nn);

			// To meters
			ModuleTrans.pos_x = position[0];
			ModuleTrans.pos_y = position[1];
			ModuleTrans.pos_z = position[2];

			ModuleTrans.n_x = richting_u[0];
			ModuleTrans.n_y = richting_u[1];
			ModuleTrans.n_z = richting_u[2];
		}
        #endregion
        #region GENERATE_ROTATABLE

        public static void generateRotatable()
        {
            //draw a random position
            double r = ModuleTrans.rand.genrand_real2();
            int j = 0;
            // beginPosDis_z column 0 holds z (shifted by raceTrack_t0) and column 1 holds the
            // cumulative weight. The search needs a first weight no greater than any draw.
            while (beginPosDis_z[j, 1] <= r)
                j++;

            //interpolation first
            double z1 = beginPosDis_z[j-1, 0],
                   z2 = beginPosDis_z[j,0],
                   Fz1 = beginPosDis_z[j - 1, 1],
                   Fz2 = beginPosDis_z[j, 1];
            double z = ModuleTrans.interpoleer(Fz1,Fz2,z1,z2,r);

            // generate a theita, based on z.
            double R2 = ModuleTrans.rand.genrand_real2();
            int i = 0;
            // The angle is drawn from the conditional cumulative table of the z interval j-1 that
            // was found above.
            while (beginposDis_theita_z[i, j-1] <= R2)
                i++;

            //do the interpolation
            double t1 = beginPosKolom_theita[i - 1], 
                   t2 = beginPosKolom_theita[i],
                   Ft1 =  beginposDis_theita_z[i - 1, j-1], 
                   Ft2 = beginposDis_theita_z[i, j-1];
            double t = ModuleTrans.interpoleer(Ft1,Ft2,t1,t2,R2);

            // interpolate to draw the correct s and t
            double u = t,
                v = z;
            // The angle is mapped through u2s and z through v2t. The results are then passed to
            // positieUit_st with the angle-derived value first.
            var s = magnetron.vlakkenlijst[surfaceSputters - 1].v2t(v);
            var p = magnetron.vlakkenlijst[surfaceSputters - 1].u2s(u);
            var position = magnetron.vlakkenlijst[surfaceSputters - 1].positieUit_st(p,s);

            var nn = genereerVertrekEnergieRichting();

            var richting_u = magnetron.vlakkenlijst[surfaceSputters - 1].richtingUit_stw(p, s, ref nn);

            // To meters
            ModuleTrans.pos_x = position[0];
            ModuleTrans.pos_y = position[1];
            ModuleTrans.pos_z = position[2];

            ModuleTrans.n_x = richting_u[0];
            ModuleTrans.n_y = richting_u[1];
            ModuleTrans.n_z = richting_u[2];

            // The launch cell is given cos and sin of the angle plus z, not the surface s,t
            // coordinates, so its Atan2 gives the angle t back.
            ModuleTrans.launchCell = magnetron.vlakkenlijst[surfaceSputters - 1].CalcLaunchCell(Math.Cos(t), Math.Sin(t), z);

        }

        #endregion

        #region GENERATERECTANGULARRACETRACK

       
        public static void generateRectangularRacetrack()
        {
            // pick one random element from the racetrack
            var xdim = Information.UBound(racetrackCut,1);
            var ydim = Information.UBound(racetrackCut,2);
            bool hit = false;

            int IndexCol=0;
            int IndexRow=0;
            
            while (hit == false)
            {
                // This is rejection sampling. A cell is picked uniformly and kept with probability
                // equal to its normalised intensity. Because the maximum was scaled to 1, the
                // brightest cell is always accepted when drawn.
                IndexRow = (int)Math.Round(Math.Floor(ModuleTrans.rand.genrand_real2() * (xdim + 1)));
                IndexCol = (int)Math.Round(Math.Floor(ModuleTrans.rand.genrand_real2() * (ydim + 1)));

                if (ModuleTrans.rand.genrand_real2() < racetrackCut[IndexRow,IndexCol])
                    hit = true;
            }

            // find the mid point of the interval
            double cellCenterX = (IndexCol-centerCol) * colResolution + colResolution*ModuleTrans.rand.genrand_real2();
            double cellCenterY = (IndexRow - centerRow) * rowResolution + rowResolution*ModuleTrans.rand.genrand_real2();
            double cellCenterZ = 0;


            // Convert to mesh-coordinates, all abc-parameters have unit length
            var emitAngles = genereerVertrekEnergieRichting();
            var emitAngx = emitAngles[0];
            var emitAngy = emitAngles[1];
            var emitAngz = emitAngles[2];

            var x0 = magnetron.vlakkenlijst[surfaceSputters - 1].x0;
            var y0 = magnetron.vlakkenlijst[surfaceSputters - 1].y0;
            var z0 = magnetron.vlakkenlijst[surfaceSputters - 1].z0;

            var Nx = magnetron.vlakkenlijst[surfaceSputters - 1].ua;
            var Ny = magnetron.vlakkenlijst[surfaceSputters - 1].ub;
            var Nz = magnetron.vlakkenlijst[surfaceSputters - 1].uc;
            

            // The point is placed with the surface's unit axes ua, ub and uc from the origin
            // x0,y0,z0. Z is 0, so the point lies in the surface plane.
            ModuleTrans.pos_x = x0 + cellCenterX * Nx[0] + cellCenterY * Ny[0] + cellCenterZ * Nz[0];
            ModuleTrans.pos_y = y0 + cellCenterX * Nx[1] + cellCenterY * Ny[1] + cellCenterZ * Nz[1];
            ModuleTrans.pos_z = z0 + cellCenterX * Nx[2] + cellCenterY * Ny[2] + cellCenterZ * Nz[2];

            // The emission vector from genereerVertrekEnergieRichting uses its z as the local
            // normal. It is rotated into world axes with the same ua, ub and uc basis.
            ModuleTrans.n_x = emitAngx * Nx[0] + emitAngy * Ny[0] + emitAngz * Nz[0];
            ModuleTrans.n_y = emitAngx * Nx[1] + emitAngy * Ny[1] + emitAngz * Nz[1];
            ModuleTrans.n_z = emitAngx * Nx[2] + emitAngy * Ny[2] + emitAngz * Nz[2];

            ModuleTrans.launchCell = magnetron.vlakkenlijst[surfaceSputters - 1].CalcLaunchCell(cellCenterX, cellCenterY, 0);

        }
        #endregion

        #region GENERATEFROMPROFILOMETRYFILE

        public static void generateFromProfilometryFile()
        {
            // pick one random element from the racetrack
            var xdim = Information.UBound(racetrackCut, 1);
            var ydim = Information.UBound(racetrackCut, 2);
            bool hit = false;

            int IndexCol = 0;
            int IndexRow = 0;

            while (hit == false)
            {
                IndexRow = (int)Math.Round(Math.Floor(ModuleTrans.rand.genrand_real2() * (xdim + 1)));
                IndexCol = (int)Math.Round(Math.Floor(ModuleTrans.rand.genrand_real2() * (ydim + 1)));

                if (ModuleTrans.rand.genrand_real2() < racetrackCut[IndexRow, IndexCol])
                    hit = true;
            }

            // find the mid point of the interval
            double cellCenterX = (IndexCol - (centerCol + ((centerCol+1)%2)*0.5)  ) * colResolution + colResolution*(ModuleTrans.rand.genrand_real2()-0.5);
            double cellCenterY = (IndexRow - (centerRow + ((centerRow + 1) % 2)*0.5)) * rowResolution + rowResolution*(ModuleTrans.rand.genrand_real2()-0.5);

            


            double cellCenterZ = 0;


            // Convert to mesh-coordinates, all abc-parameters have unit length
            var emitAngles = genereerVertrekEnergieRichting();
            var emitAngx = emitAngles[0];
            var emitAngy = emitAngles[1];
            var emitAngz = emitAngles[2];

            var x0 = magnetron.vlakkenlijst[surfaceSputters - 1].x0;
            var y0 = magnetron.vlakkenlijst[surfaceSputters - 1].y0;
            var z0 = magnetron.vlakkenlijst[surfaceSputters - 1].z0;

            var Nx = magnetron.vlakkenlijst[surfaceSputters - 1].ua;
            var Ny = magnetron.vlakkenlijst[surfaceSputters - 1].ub;
            var Nz = magnetron.vlakkenlijst[surfaceSputters - 1].uc;


            ModuleTrans.pos_x = x0 + cellCenterX * Nx[0] + cellCenterY * Ny[0] + cellCenterZ * Nz[0];
            ModuleTrans.pos_y = y0 + cellCenterX * Nx[1] + cellCenterY * Ny[1] + cellCenterZ * Nz[1];
            ModuleTrans.pos_z = z0 + cellCenterX * Nx[2] + cellCenterY * Ny[2] + cellCenterZ * Nz[2];

            ModuleTrans.n_x = emitAngx * Nx[0] + emitAngy * Ny[0] + emitAngz * Nz[0];
            ModuleTrans.n_y = emitAngx * Nx[1] + emitAngy * Ny[1] + emitAngz * Nz[1];
            ModuleTrans.n_z = emitAngx * Nx[2] + emitAngy * Ny[2] + emitAngz * Nz[2];

            ModuleTrans.launchCell = magnetron.vlakkenlijst[surfaceSputters - 1].CalcLaunchCell(cellCenterX, cellCenterY, cellCenterZ);

        }
        #endregion

        public static void generateFromAxialSymmetrical()
        {
            bool done = false;
            double r = default(double);

            while (!done)
            {
                // ranodmly throw a couple of values at once
                r = Math.Sqrt(rmin * rmin + (rmax * rmax - rmin * rmin) * ModuleTrans.rand.genrand_real2());

                // check where to interpolate the emisivity of the target
                int[] interpIndex = getIntervalIndices(xval, r);
                var r1 = racetrack[interpIndex[0],0]; // lower one r
                var r2 = racetrack[interpIndex[1],0]; // higher one r
                var c1 = racetrack[interpIndex[0],1]; 
                var c2 = racetrack[interpIndex[1],1];

                // interpolation of the emissitivy for the value r
                var cc = (c2 - c1)/(r2 - r1)*(r - r1)+c1;

                if (ModuleTrans.rand.genrand_real2() < cc)
                    done = true;
            }

            // convert to cartesian coordinates
            double cellCenterX, cellCenterY, cellCenterZ;
            // The azimuth is drawn after acceptance, so the acceptance applies to radius only.
            var alpha = 2 * Math.PI * ModuleTrans.rand.genrand_real2();
            cellCenterX = r * Math.Cos(alpha);
            cellCenterY = r * Math.Sin(alpha);
            cellCenterZ = 0;

            // Convert to mesh-coordinates, all abc-parameters have unit length
            var emitAngles = genereerVertrekEnergieRichting();
            var emitAngx = emitAngles[0];
            var emitAngy = emitAngles[1];
            var emitAngz = emitAngles[2];

            var x0 = magnetron.vlakkenlijst[surfaceSputters - 1].x0;
            var y0 = magnetron.vlakkenlijst[surfaceSputters - 1].y0;
            var z0 = magnetron.vlakkenlijst[surfaceSputters - 1].z0;

            var Nx = magnetron.vlakkenlijst[surfaceSputters - 1].ua;
            var Ny = magnetron.vlakkenlijst[surfaceSputters - 1].ub;
            var Nz = magnetron.vlakkenlijst[surfaceSputters - 1].uc;


            ModuleTrans.pos_x = x0 + cellCenterX * Nx[0] + cellCenterY * Ny[0] + cellCenterZ * Nz[0];
            ModuleTrans.pos_y = y0 + cellCenterX * Nx[1] + cellCenterY * Ny[1] + cellCenterZ * Nz[1];
            ModuleTrans.pos_z = z0 + cellCenterX * Nx[2] + cellCenterY * Ny[2] + cellCenterZ * Nz[2];

            ModuleTrans.n_x = emitAngx * Nx[0] + emitAngy * Ny[0] + emitAngz * Nz[0];
            ModuleTrans.n_y = emitAngx * Nx[1] + emitAngy * Ny[1] + emitAngz * Nz[1];
            ModuleTrans.n_z = emitAngx * Nx[2] + emitAngy * Ny[2] + emitAngz * Nz[2];

        }

		#region Genereer Vertrek tabellen
		// genereerVertrekEnergieRichting
		// Generates the energy (magnitude of the velocity) and the direcions for a particel depending on the energy distribution, the beam parameters and the settings.
		public static double[] genereerVertrekEnergieRichting()
		{
			int i = 0;
			// First generate the energy of the outgoing directions
            switch (bronEnergie)
			{

				// Tabulated
                case 0:
					// genrand_real2 lies in [0,1), so the floor of (M+1)*R is an index from 0 to M
					// with equal chance for each row.
					i = (int)Math.Round(Math.Floor((M_beginEnergieEnRichting + 1) * ModuleTrans.rand.genrand_real2()));
					ModuleTrans.E_lab = beginEnergieEnRichting[i][0];
					break;

					//Thomson distribution
                case 1:

                    // Thomson without parameter d anymore, instead U_s is used as the cutoff energy

                    // choose a new energy value from the thomson distrubtion
                    // Since the variation with the scope parameter d is neglected and d is assumed 0, the Thomson distribution is
                    // used itself and not an integrated version of it i.e. U_new = U_total - U_scope, such that there is no dependency on d
                    // on determining the energy level, we just take a straight egg from the thompson basket

                    var R = FT_Emax * ModuleTrans.rand.genrand_real2();
                    // This is the inverse of the cumulative Thomson distribution F(E) =
                    // E^2/(E+U_s)^2. Solving sqrt(R) = E/(E+U_s) gives U_s*sqrt(R)/(1-sqrt(R)),
                    // which equals this expression. For example, R = 0.25 gives E = U_s.
                    ModuleTrans.E_lab = U_s * (R + Math.Sqrt(R))/(1-R);
                    break;

                case 2:
					// Mono-energetic spike
					ModuleTrans.E_lab = E_sput;
					break;
				default:
					break;
			}
			// Second, generate 
			double n = 0;
            switch (bronAngulair)
			{
				// angular ==>>>> anguDYN a tabulated distribution or
				// angTABEL a cosine distribution
                case 0:
                    // Case 0 reuses index i from the energy draw, so energy and cosine come from
                    // the same table row. This only holds when bronEnergie is also 0; otherwise i
                    // stays 0.
                    n = beginEnergieEnRichting[i][1];
					
                    break;
                case 1:
					// use cosine distribution
					double R;
					double Re_cos;
					// This is rejection sampling of the cosine R against a degree-5 polynomial
					// with coefficients c_cos[0..5]. A candidate is kept when a second uniform
					// draw does not exceed the polynomial value. The polynomial must stay at or
					// below 1 on [0,1) for the result to follow that shape.
					do
					{
						// Try whether the angle fits the distribution
						R = ModuleTrans.rand.genrand_real2();
						Re_cos = 0;
						long j = 0;
						do
						{
							Re_cos += (c_cos[j] * Math.Pow(R, j));
							j++;
						} while (j <= 5);
					} while (ModuleTrans.rand.genrand_real2() > Re_cos);
					n = R;
					break;
				default:
					break;
			}

            // The acceleration V_acceleration (eV) is added only to the normal energy component.
            // The direction cosine becomes sqrt((E*n^2+V)/(E+V)). For example, E=10, n=0.6 and
            // V=10 give sqrt(13.6/20) = 0.825.
            n = Math.Sqrt((ModuleTrans.E_lab * Math.Pow(n, 2) + V_acceleration) / (ModuleTrans.E_lab + V_acceleration));
            // The total energy is raised only after the cosine is recomputed, because line 676
            // needs the unaccelerated E_lab.
            ModuleTrans.E_lab = ModuleTrans.E_lab + V_acceleration;
			
			// Set the z-direction of the particle
			ModuleData.ksi = n;
			// Set other directions, isotropic, or modified for anisotropy later
			var ksi2 = Math.Sqrt(1 - Math.Pow(n, 2));
			double delta = 2 * Math.PI * ModuleTrans.rand.genrand_real2();
			var n_x = ksi2 * Math.Cos(delta);
			var n_y = ksi2 * Math.Sin(delta);
			return new double[]{n_x, n_y, n};
		}
        #endregion
		#endregion

        #region Initialization routines

        #region Inlezen TABEL
        /// <summary>
        /// This subroutine will fill up the provided table with provided data (txt-file). Seperator is tab.
        /// </summary>
        /// <param name="bestand">The</param>
        /// <param name="ByRef">"table" and "variable M"</param>
        public static void inlezenVertrekData(string bestand, ref double[][] tabel, ref int M)
		{
			short foutCount = 0;
			// Using so that it is disposed of correctly and automatically
			using (TextFieldParser parser = new TextFieldParser(bestand))
			{
				parser.Delimiters = new string[] { "\t" };

				int fileIncrease = 1000000; // The increment in number of
				int tableSize = fileIncrease; // Initial size of the matrix, will be increased in increments of fileincrease
				tabel = new double[tableSize + 1][];
				int i = 0;
				// The first line is read and discarded as a header.
				parser.ReadLine();
				while (!(parser.EndOfData))
				{
					try
					{
						// The table grows in steps of fileIncrease, and the last size is trimmed
						// at the end.
						if (i > tableSize) {
							// Increase the tablesize, something similar to preserve will be done here.
							tableSize += fileIncrease;
							Array.Resize(ref tabel, tableSize + 1);
						}
						var column = parser.ReadFields();
                        // Get the non-empty length of the data (zero-indexed)
                        long length = column.GetUpperBound(0);
                        // Trailing empty fields are dropped, so rows may have different lengths.
                        // At least 7 values are needed for genereer.
                        while (column[length] == string.Empty) {
                            // Empty data, not relevant.
                            length -= 1;
                        }
                        // Make an array of size L
                        tabel[i] = new double[length+1];
                        for (var j = 0; j<= length; j++) {
                            tabel[i][j] = Conversions.ToDouble(column[j]);
                        }

						i += 1;
					}
					catch (Exception ex)
					{
						foutCount += 1;
						// Up to four bad lines are logged and skipped. The fifth throws, and
						// initialisatieBegin catches that and aborts the run.
						if (foutCount < 5) {
							SIMTRAcalculation.runlog.AppendFormat("error: {0} occured while reading the file with the initial data, line {1} will be skipped", ex.Message, parser.LineNumber).AppendLine();
						} else {
							throw new Exception("To many bad lines in the file with the initial data");
						}
					}
				}
				// M is the last filled index. An empty file gives -1 and an empty array.
				M = i - 1;
				Array.Resize(ref tabel, M + 1);
			}
		}
        #endregion
		// The following functions are for the migration from excel to txt-file reading. In simtra 2.1, most of these are deprecated and not used anymore.
        #region Inlezen Racetracks ONLY for pre-2.2 racetrack types

        #region INLEZENRACETRACK1D
        /// <summary>
        /// Loads a one dimensional racetrack specified by a .txt,means of a matrix greater than 2 x 2, bound correctly, such that the first column gives the radial distance from the axis, and the second column gives the intensity at that point
        /// </summary>
        public static void inlezenRacetrack1D(string bestand, ref double[,] F, ref int M)
		{

            // Using so that it is disposed of correctly and automatically
            using (TextFieldParser parser = new TextFieldParser(bestand))
			{
                parser.TextFieldType = FieldType.Delimited;
                char[] seperators = null; // null
                int fileIncrease = 10000; // The increment in number of
				int tableSize = fileIncrease; // Initial size of the matrix, will be increased in increments of fileincrease
				double[][] inputmatrix = new double[tableSize + 1][];
				int i = 0;
                string[] columns;
				
				while (!(parser.EndOfData))
				{
					try
					{
                        // A null separator array splits on whitespace, so tabs and spaces both
                        // work. Only the first two values are used.
                        columns = parser.ReadLine().Split(seperators, StringSplitOptions.RemoveEmptyEntries);

						if (i > tableSize) {
							// Increase the tablesize, something similar to preserve will be done here.
							tableSize += fileIncrease;
							Array.Resize(ref inputmatrix, tableSize + 1);
						}
                        inputmatrix[i] = new double[2];
                        inputmatrix[i][0] = Conversions.ToDouble(columns[0]);
                        inputmatrix[i][1] = Conversions.ToDouble(columns[1]);

						i = i + 1;
					}
					catch (Exception ex)
					{
						// Various failures when processing a certain line
						SIMTRAcalculation.runlog.AppendLine("An error occured during the reading of the racetrack: line " + parser.LineNumber + "is not valid and will be skipped.\r\n"+ex.Message);
					}
				}
				 M = i - 1;

                // Excess memory is thus cleared.
                Array.Resize(ref inputmatrix, M + 1);
                // return this matrix such that it calculates the rest of the

                // Calculate the cumulative heigt of the grid (increasing number from 0 at r0 tot 1 at the end of the racetrack)
                // The difference between two adjacent rings in the racetrack.
                var Fdif = new double[M-1+1];
                for (i = 0; i <= M-1; i++)
				{
					double x1 = inputmatrix[i][0];
					double x2 = inputmatrix[i+1][0];
					double y1 = inputmatrix[i][1];
					double y2 = inputmatrix[i+1][1];

					// This pi is for azimuthal symmetry, all distribution should be undone later through probability checks
					Fdif[i] = 2 * Math.PI * ((y2 - y1) / (x2 - x1) * (Math.Pow(x2, 3) - Math.Pow(x1, 3))/3  +  (x2*y1 - x1*y2) / (x2 - x1) * (Math.Pow(x2,2) - Math.Pow(x1,2))/2);
				}
                F = new double[M+1, 2];
                //Set initial array
                F[0, 0] = inputmatrix[0][0];
                F[0, 1] = 0;

                for (i = 1; i <= M; i++)
				{
                    F[i, 0] = inputmatrix[i][0];
                    F[i, 1] = F[i-1, 1] + Fdif[i-1];
				}

                //Normalise
                for (i = 0; i <= M - 1; i++)
                    F[i, 1] = F[i, 1] / F[M, 1];

                // Fill in the last array
                F[M, 1] = 1;

            }
		}
        #endregion

        #region INLEZENRACETRACK2D
        /// <summary>
        /// Doorgerekend!
        /// </summary>
        /// <param name="bestand"></param>
        /// <param name="Ref"> n velden</param>
        public static void inlezenRacetrack2D(string bestand, ref double[] u, ref double[] v, double s_0, double t_0, ref double[] F_v, ref double[,] F_u_v, ref double[,] f)
		{
			// Values from 0 to 1 in increments
			var fijldata = Transformatie(bestand);

            // Set the values in u, v to the actual mesh coordinates + shifting.
            var size = Information.UBound(fijldata[0]);
            u = new double[size + 1];
            for (var k = 0; k <= size; k++) {
                u[k] = magnetron.vlakkenlijst[surfaceSputters - 1].s2u(fijldata[0][k] + s_0);
            }
            size = Information.UBound(fijldata[1]);
            v = new double[size + 1];
            for (var k = 0; k <= size; k++) {
                v[k] = magnetron.vlakkenlijst[surfaceSputters - 1].t2v(fijldata[1][k] + t_0);
            }

            int i;
            int j;
            // Create initial array
            F_v = new double[size + 1];
            // F_u_v has one column per v interval, which is one less than the number of v nodes.
            F_u_v = new double[fijldata[0].GetUpperBound(0) + 1, fijldata[1].GetUpperBound(0) - 1 + 1];

            bool ufVal;
            // extensikeus_v/support points in the grid
            if (Information.UBound(fijldata[2]) == (size - 1))
            {
                ufVal = true;
                f = new double[fijldata[0].GetUpperBound(0) - 1 + 1, fijldata[1].GetUpperBound(0) - 1 + 1];
            } else {
                ufVal = false;
                f = new double[fijldata[0].GetUpperBound(0) + 1, fijldata[1].GetUpperBound(0) + 1];
            }
            // Original f values:
            for (i = 0; i <= f.GetUpperBound(0); i++)
            {
                for (j = 0; j <= f.GetUpperBound(1); j++)
                {
                    f[i, j] = fijldata[i + 2][j];
                }
            }

            // Average the values at the supportnodes (new f values)
            var u1d = new double[fijldata[0].GetUpperBound(0) - 1 + 1, fijldata[1].GetUpperBound(0) - 1 + 1];
            if (ufVal)
            {
                for (i = 0; i <= (fijldata[0].GetUpperBound(0) - 1); i++)
                {
                    for (j = 0; j <= (fijldata[1].GetUpperBound(0) - 1); j++)
                    {
                        u1d[i, j] = f[i, j];
                    }
                }
            } else {
                for (i = 0; i <= (fijldata[0].GetUpperBound(0) - 1); i++)
                {
                    for (j = 0; j <= (fijldata[1].GetUpperBound(0) - 1); j++)
                    {
                        u1d[i, j] = (f[i, j] + f[i + 1, j] + f[i, j + 1] + f[i + 1, j + 1]) / 4 * Math.Abs(u[i + 1] - u[i]) * Math.Abs(v[j + 1] - v[j]);
                    }
                }
            }

            // Integration along the s-axis, by lines
            for (j = 0; j <= (fijldata[1].GetUpperBound(0) - 1); j++)
            {
                // F_v is accumulated by v interval, starting from F_v[0] = 0 as allocated. It is
                // then divided by its last entry so that it ends at 1.
                F_v[j + 1] += F_v[j];
                for (i = 0; i <= (fijldata[0].GetUpperBound(0) - 1); i++)
                {
                    F_v[j + 1] += u1d[i, j];
                }
            }
            i = fijldata[1].GetUpperBound(0);
            for (j = 0; j <= i; j++)
            {
                F_v[j] /= F_v[fijldata[1].GetUpperBound(0)];
            }

            //scaled dus tot 1 als limiet, neerzetten

            // Acceptance or rejection technique in s together with linear interpolation
            for (j = 0; j <= (fijldata[1].GetUpperBound(0) - 1); j++)
            {
                for (i = 0; i <= (fijldata[0].GetUpperBound(0) - 1); i++)
                {
                    // This is a cumulative sum along u within each v column, normalised to 1 at
                    // the last u node.
                    F_u_v[i + 1, j] = F_u_v[i, j] + u1d[i, j];
                }
                for (i = 0; i <= fijldata[0].GetUpperBound(0); i++)
                {
                    F_u_v[i, j] /= F_u_v[fijldata[0].GetUpperBound(0), j];
                }
            }
		}
        #endregion

        #region INLEZENRACETRACK2D_DISTR

        public static void inlezenRacetrack2D_distr(string bestand)
        {
            // Load the number of points from the source file

            using (TextFieldParser parser = new TextFieldParser(bestand))
            {
                parser.TextFieldType = FieldType.Delimited;
                char[] seperators = " ".ToCharArray();
                

                var columns = parser.ReadLine().Split(seperators, StringSplitOptions.RemoveEmptyEntries);
                var xsize = Conversions.ToInteger(columns[0]);
                var ysize = Conversions.ToInteger(columns[1]);
                
                beginPos2D_v = new double[ysize + 1];
                beginPos2D_Fv = new double[ysize + 1];
                // The cumulative u table has one column per v interval, matching beginPos2D_v,
                // which has ysize+1 nodes.
                beginPos2D_Fuv = new double[xsize + 1, ysize - 1 + 1];
                beginPos2D_u = new double[xsize + 1];
                // Load the grid coordinates
                columns = parser.ReadLine().Split(seperators, StringSplitOptions.RemoveEmptyEntries);
                for (int i = 0; i <= ysize; i++)
                {
                    beginPos2D_v[i] = Conversions.ToDouble(columns[i]) + (raceTrack_t0);
                    
                }
                columns = parser.ReadLine().Split(seperators, StringSplitOptions.RemoveEmptyEntries);
                for (int i = 0; i <= ysize; i++)
                {
                    beginPos2D_Fv[i] = Conversions.ToDouble(columns[i]);
                }
                // Load the different heoghts
                for (int i = 0; i <= xsize; i++)
                {
                    columns = parser.ReadLine().Split(seperators, StringSplitOptions.RemoveEmptyEntries);
                    beginPos2D_u[i] = Conversions.ToDouble(columns[0]) + (raceTrack_s0);

                    for (int j = 0; j <= (ysize - 1); j++)
                    {
                        beginPos2D_Fuv[i, j] = Conversions.ToDouble(columns[j + 1]);
                    }
                }
            }
        }


        public static void inlezenRacetrackRot(string bestand)
        {
            // Load the number of points from the source file

            using (TextFieldParser parser = new TextFieldParser(bestand))
            {
                parser.TextFieldType = FieldType.Delimited;
                char[] seperators = " ".ToCharArray();

                var columns = parser.ReadLine().Split(seperators, StringSplitOptions.RemoveEmptyEntries);
                var xsize = Conversions.ToInteger(columns[0]);
                var ysize = Conversions.ToInteger(columns[1]);

                beginPosDis_z = new double[ysize + 1, 2];
                beginposDis_theita_z = new double[xsize + 1, ysize - 1 + 1];
                beginPosKolom_theita = new double[xsize + 1];

                int k=0;
                do
                {
                    // Load the grid coordinates
                    columns = parser.ReadLine().Split(seperators, StringSplitOptions.RemoveEmptyEntries);
                    for (int i = 0; i <= ysize; i++)
                    {
                        // The first line fills column 0 (z nodes) and the second fills column 1
                        // (cumulative weights).
                        beginPosDis_z[i, k] = Conversions.ToDouble(columns[i]);

                    }
                    k++;
                } while(k<=1);

                for (int j = 0; j <= ysize; j++)
                    beginPosDis_z[j, 0] += (raceTrack_t0);

                // Load the wheight of the different things
                for (int i = 0; i <= xsize; i++)
                {
                    columns = parser.ReadLine().Split(seperators, StringSplitOptions.RemoveEmptyEntries);
                    beginPosKolom_theita[i] = Conversions.ToDouble(columns[0]);

                    for (int j = 0; j <= (ysize - 1); j++)
                    {
                        beginposDis_theita_z[i, j] = Conversions.ToDouble(columns[j + 1]);
                    }
                }
            }
        } // end of inlezenRactrackRot
        #endregion

        #region IMPORTRECTANGULAR
        public static void importRectangularRacetrack(string file)
        {
            // Reading in the file.
            using (System.IO.StreamReader sr = new System.IO.StreamReader(file))
            {
                string input = sr.ReadToEnd();
                char[] seperators = "\r\n".ToCharArray();
                string[] rows = input.Split(seperators, StringSplitOptions.RemoveEmptyEntries);
                var nrows = rows.Length;
                // The column count comes from the first row. Shorter rows later would go past the
                // end of their converted values.
                var ncols = rows[0].Split("\t".ToCharArray()).Length;
                seperators = "\t".ToCharArray();

                //Serialize data, read and convert
                racetrack = new double[nrows, ncols];

                for (int i = 0; i <= racetrack.GetUpperBound(0); i++)
                {
                    //Temp data will be properly written to the matrix
                    Double[] tempDoubleData = System.Array.ConvertAll<string, double>(rows[i].Split(seperators), double.Parse);
                    for (int j = 0; j <= racetrack.GetUpperBound(1); j++)
                    {
                        // Absolute values are taken so that depth maps of either sign give
                        // non-negative intensity.
                        racetrack[i, j] = Math.Abs(tempDoubleData[j]);
                    }
                }
            }

            // using a meashed grid, we just load the values, centers are not relevant for gun+system alignment, only relative motion (arbitrary coordinate system)
            // What is relevant is the total area, to scale emitted particles properly!
            centerRow = (int)Math.Round(Math.Floor(racetrack.GetUpperBound(0) / 2.0));
            centerCol = (int)Math.Round(Math.Floor(racetrack.GetUpperBound(1) /2.0));

            // Cutting off excess zeros, a:b is row indices, c:d is column indices
            int a = 0;
            int b = racetrack.GetUpperBound(0);
            int c = 0;
            int d = racetrack.GetUpperBound(1);

            // Ckecking if full zero row or column is found on the edges of the 2d matrix. In that case, we decrese the effective size of the matrix
            
            var j2 = racetrack.GetUpperBound(1);
            // Top rows that are all zero are skipped. The inner loop stops at the first non-zero
            // value or at the last column.
            while (j2 == racetrack.GetUpperBound(1)) {
                j2 = 0;
                for (; racetrack[a, j2] == 0 & j2 < racetrack.GetUpperBound(1); j2++);
                if (j2 == racetrack.GetUpperBound(1)) {
                    a ++;
                }
            }
            j2 = racetrack.GetUpperBound(0);
            // Leftmost all-zero columns are skipped, starting from row a.
            while (j2 == racetrack.GetUpperBound(0)) {
                j2 = a;
                for (; racetrack[j2, c] == 0 & j2 < racetrack.GetUpperBound(0); j2++);
                if (j2 == racetrack.GetUpperBound(0)) {
                    c ++;
                }
            }
            
            j2 = racetrack.GetUpperBound(1);
            // Bottom all-zero rows are skipped, starting from column c.
            while (j2 == racetrack.GetUpperBound(1)) {
                j2 = c;
                for (; racetrack[b, j2] == 0 & j2 < racetrack.GetUpperBound(1); j2++);
                if (j2 == racetrack.GetUpperBound(1)) {
                    b -= 1;
                }
            }
            j2 = racetrack.GetUpperBound(0);
            while (j2 == racetrack.GetUpperBound(0)) {
                j2 = a;
                for (; racetrack[j2, d] == 0 & j2 < racetrack.GetUpperBound(0); j2++);
                if (j2 == racetrack.GetUpperBound(0)) {
                    d -= 1;
                }
            }


            // The trimmed window covers rows a..b and columns c..d inclusive.
            racetrackCut = new double[b-a+1, d-c+1];
            for (int i = 0; i <= racetrackCut.GetUpperBound(0); i++) {
                for (int j = 0; j <= racetrackCut.GetUpperBound(1); j++) {
                    racetrackCut[i, j] = racetrack[a + i, c + j];
                }
            }

            // Reload center coords, can't be to one corner when present rows are decreased
            centerRow -= a;
            centerCol -= c;

            // Normalize the intensity
            var themaxedque = max(racetrackCut);

            for (int i = 0; i <= racetrackCut.GetUpperBound(0) ; i++) {
                for (int j = 0; j <= racetrackCut.GetUpperBound(1); j++) {
                    racetrackCut[i, j] = racetrackCut[i, j] / themaxedque;
                }
            }
        }
        #endregion

        #region IMPORTAXIALSYMMETRIC
        public static void importAxialSymmetricalRacetrack(string file)
        {
            // Reading in the file.
            using (System.IO.StreamReader sr = new System.IO.StreamReader(file))
            {
                string input = sr.ReadToEnd();
                var seperators = "\r\n".ToCharArray();
                string[] rows = input.Split(seperators, StringSplitOptions.RemoveEmptyEntries);
                int nrows = rows.Length;

                // Single line so static seperator
                seperators = "\t".ToCharArray();

                //Serialize data, read and convert, enforce second to be an intensity
                racetrack = new double[nrows, 2];
                double maxVal = 0;
                for (int i = 0; i <= racetrack.GetUpperBound(0); i++)
                {
                    //Temp data will be properly written to the matrix
                    Double[] tempDoubleData = System.Array.ConvertAll<string, double>(rows[i].Split(seperators), double.Parse);
                    // Set the two values
                    racetrack[i, 0] = tempDoubleData[0];
                    racetrack[i, 1] = tempDoubleData[1];
                    if (racetrack[i, 1] > maxVal)
                        maxVal = racetrack[i, 1];
                }
                // Normalize intensity
                for (int i = 0; i <= racetrack.GetUpperBound(0); i++) {
                    // The intensity column is scaled so that its peak is 1, for use as an
                    // acceptance probability.
                    racetrack[i, 1] = racetrack[i, 1]/maxVal;
                }
            }
            // rmin and rmax come from the first and last rows, so the radii must be in ascending
            // order.
            rmin = racetrack[0, 0];
            rmax = racetrack[racetrack.GetUpperBound(0), 0];
            xval = getColumn(racetrack, 0);
        }
        #endregion

        public static void inlezenRacetrack2D_punten(string bestand, ref int M)
        {
            int i = 0;
            int fileIncrease = 100000;
            int tableSize = fileIncrease; // Initial size of the matrix, will be increased in increments of fileincrease
            beginPos2D = new double[tableSize + 1][];

            // Using so that it is disposed of correctly and automatically
            using (TextFieldParser parser = new TextFieldParser(bestand))
            {
                parser.TextFieldType = FieldType.Delimited;
                parser.Delimiters = new string[] { " " };
                while (!(parser.EndOfData))
                {
                    try
                    {
                        string[] currentLine = parser.ReadFields();

                        // The table grows by fileIncrease. Lines that raise MalformedLineException
                        // are logged and skipped.
                        if (i > tableSize)
                        {
                            // Increase the tablesize, something similar to preserve will be done here.
                            tableSize += fileIncrease;
                            Array.Resize(ref beginPos2D, tableSize + 1);
                        }

                        beginPos2D[i] = new double[] { Conversions.ToDouble(currentLine[0]), Conversions.ToDouble(currentLine[1]) };
                        i = i + 1;
                    }
                    catch (MalformedLineException ex)
                    {
                        // Various failures when processing a certain line
                        SIMTRAcalculation.runlog.AppendLine("Error during reading of racetrack: line " + ex.Message + "is not valid and will be skipped.");
                    }
                }
            }
            // Excess memory is thus cleared.
            M = i - 1;
            Array.Resize(ref beginPos2D, M + 1);
        }
        #endregion

        #region Inlezen sputtering/backscattering

        #region INLEZEN BEGINENERGIE SPUTTERING
        public static void inlezenBeginEnergieEnRichtingSputter(string bestand, ref double[][] Tabel, ref int M)
        {
			// used to track the number of entries in the final dataset and the overall number of data rows
			int i = 0;
            int fileIncrease = 100000;
            int tableSize = fileIncrease; // Initial size of the matrix, will be increased in increments of fileincrease

			//temporary structure, much like the entries
			double[][] inputtemp = new double[tableSize + 1][];

			// Using so that the file is properly disposed of.
			using (TextFieldParser parser = new TextFieldParser(bestand)) {
				int Nx = 6;
				double[] kolom = new double[Nx + 1];

                parser.TextFieldType = FieldType.FixedWidth;
                // These are fixed column widths for the SRIM output layout. The parsing of columns
                // 2 onward depends on them, and the -1 takes the rest of the line.
                parser.SetFieldWidths(new int[] { 1, 5, 3, 13, 14, 11, 11, 11, 10, -1 }); // Fairly important to know & it even seems like it doesn't follow the Info.txt descripting layout of SRIM 98!

                char[] seperator = " ".ToCharArray();
                
				// Initial loop for reading Surface Binding energy if required
				string line;

				if (!(eigenU_s)) {
                    // Find the Surface Binding Energy of the element in question
                    for (int j = 0; j <= 1000; j++) {
                        line = parser.ReadLine();
                        // Only the first 1001 lines are searched for the binding energy line of
                        // the transported element's symbol. If it is not found, M = -1 and an
                        // empty table tell the caller to abort.
                        if (line.StartsWith(string.Format("  SurfaceBind. Energy of{0,3}", ModuleTrans.TransElData.symbol))) {
                            var values = line.Split(seperator, 30, StringSplitOptions.RemoveEmptyEntries);
                            // The value is taken as the sixth space-separated token of that line.
                            U_s = Conversions.ToDouble(values[5]);
                            break;
                        } else if (j >= 1000){
                            // Nothing found, aborting procedure
                            M = -1;
                            Tabel = new double[0][];
                            return;
                        }
                    }
				}

				do
				{
					// Skip lines until the section for the sputtered atoms is encountered
					line = parser.ReadLine();
				} while (!(line.StartsWith("S")));

				// The first line of the section holds data as well
				string[] currentLine = line.Split(seperator, 40, StringSplitOptions.RemoveEmptyEntries);
				// Column 2 holds the atomic number, and only rows of the transported element are
				// kept. Columns 3 to 9 are stored.
				if (Conversions.ToInteger(currentLine[2]) == ModuleTrans.TransElData.number)
				{
					for (int k = 0; k <= Nx; k++)
						kolom[k] = Conversions.ToDouble(currentLine[k + 3]);

					inputtemp[i] = kolom;
					i = i + 1;
				}


                while (!(parser.EndOfData)) {
                    // Start of sputtered atoms section
                    try
                    {
                        currentLine = parser.ReadFields();
                        if (Conversions.ToInteger(currentLine[2]) == ModuleTrans.TransElData.number)
                        {
                            kolom = new double[Nx + 1];

                            for (int k = 0; k <= Nx; k++)
                                kolom[k] = Conversions.ToDouble(currentLine[k + 3]);

                            if (i > tableSize)
                            {
                                // Increase the tablesize, something similar to preserve will be done here.
                                tableSize += fileIncrease;
                                Array.Resize(ref inputtemp, tableSize + 1);
                            }

                            inputtemp[i] = kolom;
                            i = i + 1;

                        }
                    }
                    catch (MalformedLineException fileEx)
                    {
                        // Various failures when processing a certain line
                        SIMTRAcalculation.runlog.AppendLine("Error during reading of SRIM file: line " + fileEx.Message + "is not valid and will be skipped.");
                    }
				}

				// Checking atom count
				// Remove excess memory allocation.
				M = i - 1;
				Array.Resize(ref inputtemp, M + 1);
			}

            // Calculate E_t, required variables not containing given information
            // Tabel[s][u_c,theita_c]
            
			// Clear memory again and set old memory to new values
			Tabel = new double[M + 1][];
			i = 0;
            for (int k = 0; k <= M; k++) {
                //First column being the primary knock on energy
                var einfo = inputtemp[k];
                var E = einfo[0];
                var theita_c = einfo[4];
                // u_c is the energy left after paying the surface binding energy. Only the normal
                // component E*cos^2 pays it, so a row is kept only when E*cos^2 > U_s. The new
                // cosine is sqrt((E*cos^2 - U_s)/(E - U_s)). For example, E=10, cos=0.8 and U_s=3
                // give sqrt(3.4/7) = 0.697.
                var u_c = E - U_s;
                var temp = E*Math.Pow(theita_c, 2) - U_s;
                // Rows that cannot cross the surface are dropped, so M can fall to -1 even when
                // the element was found. Line 179 reports that case.
                if (temp > 0)
                {
                    var c = Math.Sqrt(temp/u_c);
                    Tabel[i] = new double[]{u_c, c};
                    i = i + 1;
                }
            }
			// Clear memory again and set old memory to new values
			M = i - 1;
            Array.Resize(ref Tabel,M+1);
        }
        #endregion

        #region INLEZEN BEGINENERGIE_BACKSCATTERING
       
        public static void inlezenBeginEnergieEnRichtingBackscatter(string bestand, ref double[][] Tabel, ref int M)
        {
			// used to track the number of entries in the final dataset and the overall number of data rows
			int i = 0;
            int fileIncrease = 100000;
            int tableSize = fileIncrease; // Initial size of the matrix, will be increased in increments of fileincrease

			//temporary structure, much like the entries
			double[][] inputtemp = new double[tableSize + 1][];

			// Using so that the file is properly disposed of.
			using (TextFieldParser parser = new TextFieldParser(bestand))
			{
                // Setting the correct textfileparser mode for fixed width
                parser.TextFieldType = FieldType.FixedWidth;
                // The backscatter layout has one extra narrow field, so the energy is in column 3
                // and the remaining values start at column 5.
                parser.SetFieldWidths(new int[] { 1, 5, 3, 13, 4, 11, 11, 11, 11, 10, -1 }); // Fairly important to know and it even seems like it doesn't follow the Info.txt descripting layout of SRIM 98!

				int Nx = 6;
				double[] kolom = new double[Nx + 1];

                char[] seperator = " ".ToCharArray();
                
				string line;

				do
				{
					// Skip lines until the section for the backscattered atoms is encountered
					line = parser.ReadLine();
				} while (!(line.StartsWith("B")));

				// The first line of the section holds data as well
				string[] currentLine = line.Split(seperator, 40, StringSplitOptions.RemoveEmptyEntries);
				if (Conversions.ToInteger(currentLine[2]) == ModuleTrans.TransElData.number)
				{
					kolom[0] = Conversions.ToDouble(currentLine[3]);
					for (int j = 1; j <= Nx; j++)
						kolom[j] = Conversions.ToDouble(currentLine[j + 4]);

					inputtemp[i] = kolom;
					i = i + 1;
				}

				while (!(parser.EndOfData))
				{
					// Start of backscattered atoms section
					try {
						currentLine = parser.ReadFields();
						if (Conversions.ToInteger(currentLine[2]) == ModuleTrans.TransElData.number) {
							// TYPE is not present at this particular native SRIM position
							kolom = new double[Nx + 1];
                            kolom[0] = Conversions.ToDouble(currentLine[3]);
                            for (int j = 1; j <= Nx; j++) {
                                kolom[j] = Conversions.ToDouble(currentLine[j + 4]);
                            }
							if (i > tableSize)
							{
                                // Resizing array supposedly does not actually void its values
								// Increase the tablesize, something similar to preserve will be done here.
								tableSize += fileIncrease;
								Array.Resize(ref inputtemp, tableSize + 1);
							}

                            inputtemp[i] = kolom;
                            i = i + 1;
						}
					}
					catch (MalformedLineException ex)
					{
						// Various failures when processing a certain line
						SIMTRAcalculation.runlog.AppendLine("Error during reading of SRIM file: line " + ex.Message + "is not valid and will be skipped.");
					}
				}
				// Remove excess memory allocation.
				M = i - 1;
				Array.Resize(ref inputtemp, M + 1);
			}

            // Setting the real variable.
			// Tabel[s][u_c,theita_c]
			// Clear memory again and set old memory to new values
			Tabel = new double[M + 1][];
            // Unlike the sputter reader, no surface binding correction is applied here. Energy and
            // cosine are kept as read.
            for (int k = 0; k <= M; k++) {
                var einfo = inputtemp[k];
                var E = einfo[0];
                // The cosine is stored as an absolute value so it can be used directly as the
                // z-direction component.
                var theita_c = Math.Abs(einfo[4]);
                Tabel[k] = new double[]{E, theita_c};
            }
        }
		#endregion

		#endregion

        #endregion

        #region Helper functions
        private static double max(double[,] mat) {
            var maxed = mat[0, 0];
            var matenum = mat.GetEnumerator();
            while (matenum.MoveNext()) {
                // The enumerator visits every element of the 2D array regardless of shape.
                // Starting from [0,0] avoids needing a sentinel.
                var ddd = Conversions.ToDouble(matenum.Current);
                if (ddd > maxed)
                    maxed = ddd;
            }
            return maxed;
        }
        
        /// <summary>
        /// Serves as an input filter for SIMTRA 2.0 Transformatie files without any header or row info. 
        /// This function is custom made, but cannot be guaranteed to work on anything else. Do not use this in practice!
        /// </summary>
        /// <param name="bestand">The name of the file in question</param>
        /// <returns>A matrix that functions as input for other subroutines</returns>
        private static double[][] Transformatie(string bestand)
        {
            var M = new double[10000+1][];
            var row = 0;
			// Using so that the file is properly disposed of.
			using (TextFieldParser parser = new TextFieldParser(bestand)) {
                parser.TextFieldType = FieldType.Delimited;
                
                string[] row_pieces;
                char[] kommapunt = null;
                while (!(parser.EndOfData))
                {
                    row_pieces = parser.ReadLine().Split(kommapunt, System.StringSplitOptions.RemoveEmptyEntries);

                    
                    M[row] = new double[Information.UBound(row_pieces, 1) + 1];

                    for (var i = 0; i <= Information.UBound(row_pieces, 1); i++) {
                        M[row][i] = Conversions.ToDouble(row_pieces[i]);
                    }

                    row += 1;
                    if (row > M.GetUpperBound(0))
                    {
                        M = (double[][])Microsoft.VisualBasic.CompilerServices.Utils.CopyArray(M, new double[row + 10001][]);
                    }
                }
			}



            M = (double[][])Microsoft.VisualBasic.CompilerServices.Utils.CopyArray((Array)M, new double[row - 1 + 1][]);

			MersenneTwister rng = new MersenneTwister(6774005u); // seed value arbitrarily chosen
            int nrows = M.GetUpperBound(0);
            for (int i = 0; i <= nrows; i++)
            {
                for (int j = 0; j <= M[i].GetUpperBound(0); j++)
                {
                    double P = rng.genrand_real3();
                    double Q = rng.genrand_real3();
                    M[i][j] = M[i][j] / P - Q;
                }
            }

			return M;
		}
        #endregion
        /// <summary>
        /// Find the interval the search value is nesteld in, for linear search, if use ExactFalse
        /// </summary>
        /// <param name="searchArray"></param>
        /// <param name="value"></param>
        /// <returns></returns>
        public static int[] getIntervalIndices(double[] searchArray, double value) {
            int[] index = new int[2];
            for (int i= 0; i <= (searchArray.GetUpperBound(0)-1); i++) {
                // This returns the first i with searchArray[i] <= value < searchArray[i+1]. A
                // value at or beyond the last entry leaves {0,0}.
                if (searchArray[i] - value <= 0 & searchArray[i+1]-value>0) {
                    index[0] = i;
                    index[1] = i + 1;
                    break;
                }
                    
            }
            return index;
        }

        /// <summary>
        /// Serves to yank one colum from a bidimensionale double array, special as both columns need to be set to double.
        /// </summary>
        /// <param name="myArray">The array to extract from.</param>
        /// <param name="colIndex">The column to extract.</param>
        /// <returns>The column's values as a double array.</returns>
        public static double[] getColumn(double[,] myArray, int colIndex) {
            // The result has one entry per row of the source.
            var column = new double[myArray.GetUpperBound(0)+1];
            for (int i = 0; i <= (column.GetUpperBound(0)); i++)
                column[i] = myArray[i, colIndex];
            return column;
        }
	}
}
