/*
 * Shared static state and helpers for the GUI. It keeps the forms, the chamber, the magnetrons,
 * the dummy objects, the movements and the current selection, turns a line-based input file into
 * simtradraw objects, and writes those objects back out as input text. On import, ImportSimtraFile
 * reads token lines through readFields and, at each section header, passes the same reader to
 * readChamber, readMagnetron, readDummyObjects or readMovements; each of these consumes lines
 * until a closing line made of a quote and 49 dashes. Objects and magnetrons both build their
 * surfaces through readObjectGeometry, and movements find their objects by name in
 * listOfAllSimtraObjects, so the object sections must come before the movement section. Parsing,
 * input checks and file writing all append messages to the shared log, and ShowErrors displays it.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace simtra_gui
{

	/// <summary>
	/// Marks the class as a Visual Basic module, so its members are shared and other code can use
	/// them without naming the class.
	/// </summary>
	[global::Microsoft.VisualBasic.CompilerServices.StandardModule()]
	internal sealed class UtilityMod
	{

		/// <summary>
		/// Stays null until editMagnetron or editDummyObject runs; each of those calls replaces it
		/// with a new designer form.
		/// </summary>
		public static FormObjectDesigner frmObjectDesigner;

		/// <summary>
		/// These forms are created once, when the class is first used, and then reused;
		/// ImportSimtraFile shows or hides frmMovement and sets its movementID.
		/// </summary>
		public static FormConfig frmConfig = new FormConfig();
		public static FormGLControl frmGLSetup = new FormGLControl();
		public static FormOverview frmOverview = new FormOverview();
		public static FormMovement2 frmMovement = new FormMovement2();
		public static FormMultipleSimulations2 frmSimulations = new FormMultipleSimulations2();
		public static FormDataCollection frmDataCollection = new FormDataCollection();

		/// <summary>
		/// Set by the outputfolder entry in ImportSimtraFile; it becomes empty when that entry is
		/// neither a "."-relative path nor an existing directory.
		/// </summary>
		internal static string outputdir;
		internal static int progress; //holds the current simulation index.

		/// <summary>
		/// Replaced by editVacuumChamber when its dialog reports a result; the same instance is
		/// also put into listOfAllSimtraObjects at selectedObjectIndex.
		/// </summary>
		internal static simtradraw.VacuumChamber vacuumChamber;
		internal static simtradraw.SimtraObject selectedObject;
		/// <summary>
		/// Index into listOfAllSimtraObjects; DeleteSelectedObject and editVacuumChamber remove or
		/// insert at it, so it must point to selectedObject.
		/// </summary>
		internal static int selectedObjectIndex;
		internal static simtradraw.SimtraObject previousObject;
		internal static int previousObjectIndex;

		internal static simtradraw.Surface selectedSurface;
		/// <summary>
		/// Index into selectedObject.getSurfaces and into the child nodes of the object's tree
		/// node; DeleteSelectedSurface uses it for both.
		/// </summary>
		internal static int selectedSurfaceIndex;
		internal static simtradraw.Surface previousSelectedSurface;
		internal static int previousSelectedSurfaceIndex;

		/// <summary>
		/// checkInput sets this to true and then clears it on any failed check; str2num and str2int
		/// also clear it on a bad number, so callers read it after those calls.
		/// </summary>
		public static bool inputOK;
		private static string versionAffix = string.Empty;
		/// <summary>
		/// Built once from the assembly version; for example, major 2, minor 3 and build 15 with an
		/// empty affix give "Version 2.3.15".
		/// </summary>
		public static string simtraVersionNumber = string.Format("Version {0}.{1}.{2}{3}", My.MyProject.Application.Info.Version.Major, My.MyProject.Application.Info.Version.Minor, My.MyProject.Application.Info.Version.Build, versionAffix);
		//this is "shared" variable initialized once. 
		public static string basepath = My.MySettingsProperty.Settings.codefolder;
		/// <summary>
		/// Start folder for BrowseToDir, which updates it after each confirmed choice.
		/// </summary>
		internal static string lastBrowsedDirectory = basepath;
		private static bool isRunning = false;

		internal static string currentSimtraFilename = string.Empty;
		internal static int numberOfDummyObjects = 0;
		internal static int numberOfActiveMagnetrons = 0;
		/// <summary>
		/// checkInput and EditSelectedObject use only the magnetron at index 0 for the
		/// sputter-surface check and for editing.
		/// </summary>
		internal static List<simtradraw.Magnetron> listOfMagnetrons = new List<simtradraw.Magnetron>();
		internal static List<simtradraw.SimtraObject> listOfDummyObjects = new List<simtradraw.SimtraObject>();

		/// <summary>
		/// ImportSimtraFile appends the chamber, the magnetron and the dummy objects here in file
		/// order; ReadMovementData searches this list by name to link movements.
		/// </summary>
		internal static List<simtradraw.SimtraObject> listOfAllSimtraObjects = new List<simtradraw.SimtraObject>();
		internal static List<simtradraw.Movement> listOfMovements = new List<simtradraw.Movement>();
		internal static List<simtradraw.SimtraObject> listOfMovingObjects = new List<simtradraw.SimtraObject>();
		internal static int magnetronIndex = 0;

		internal static List<simtradraw.Surface> selectedObjectSurfaces = new List<simtradraw.Surface>();

		/// <summary>
		/// One builder shared by import, checks and file writing; checkInput replaces it with a new
		/// one, which clears the earlier messages.
		/// </summary>
		public static System.Text.StringBuilder log = new System.Text.StringBuilder();


		/// <summary>
		/// Each value chooses the text brush that SimtraFile.Status sets.
		/// </summary>
		public enum FileStatus
		{
			Queued,
			Current,
			Skipped,
			Finished
		}

		/// <summary>
		/// A queued input file with its status and display colours; the class sets textColor itself
		/// through Status, while backColor is only stored here.
		/// </summary>
		public class SimtraFile
		{
			private FileStatus _status;
			private string _path;
			private System.Drawing.Brush _textColor;
			private System.Drawing.Color _backColor;

			public string path
			{
				get
				{
					return _path;
				}
				set
				{
					_path = value;
				}
			}

			public System.Drawing.Brush textColor
			{
				get
				{
					return _textColor;
				}
				set
				{
					_textColor = value;
				}
			}

			public System.Drawing.Color backColor
			{
				get
				{
					return _backColor;
				}
				set
				{
					_backColor = value;
				}
			}


			/// <summary>
			/// Setting the status also sets textColor: Queued blue, Current orange, Skipped red,
			/// Finished green. Purple is used only for a value cast from outside the enum.
			/// </summary>
			public FileStatus Status
			{
				set
				{
					_status = value;

					switch (_status)
						{
						case FileStatus.Queued:
						textColor = System.Drawing.Brushes.Blue;
						break;
						case FileStatus.Current:
						textColor = System.Drawing.Brushes.Orange;
						break;
						case FileStatus.Skipped:
						textColor = System.Drawing.Brushes.Red;
						break;
						case FileStatus.Finished:
						textColor = System.Drawing.Brushes.Green;
						break;
						default:
						textColor = System.Drawing.Brushes.Purple;
						break;
					}
				}
				get
				{
					return _status;
				}
			}

			/// <summary>
			/// Goes through the Status setter, so textColor matches the status from construction
			/// on; the ref parameters are only read.
			/// </summary>
			public SimtraFile(ref string path, ref FileStatus status)
			{
				this.path = path;
				Status = status;
			}
		}

		/// <summary>
		/// Appends to the lists it is given and never clears them, so a caller that replaces the
		/// configuration must empty them first. Section headers are lines such as "'chamber"
		/// followed by a dash token, as written by checkInput. Only the first token selects the
		/// case, and the section reader then takes over the same reader and line counter.
		/// </summary>
		internal static void ImportSimtraFile(string simtraFilePath, ref List<simtradraw.SimtraObject> listOfAllSimtraObjects, ref List<simtradraw.Movement> listOfMovements, ref System.Text.StringBuilder log)
		{
			System.IO.StreamReader reader;
			//one class for duplicating both input files and simtra objects data.

			int lineNr = 0;
			string[] fields;

			try
			{
				using (reader = new System.IO.StreamReader(simtraFilePath))
				{
					while (!(reader.EndOfStream))
					{
						// readFields returns null when only blank lines remain at the end of the
						// file, so such a tail ends the loop without a lookup.
						fields = readFields(ref reader, ref lineNr);
						if (fields != null)
						{
							// The token is lowered, so the labels are lowercase; "'Source", as
							// checkInput writes it, matches "'source".
							switch (fields[0].ToLower())
							{
								case "basefolder":
									// Only the second token is kept here. Later "."-relative paths
									// in the same file are resolved against this value, so this
									// line must come before them.
									basepath = fields[1];
								break;
							
								case "'chamber":
									listOfAllSimtraObjects.Add(readChamber(ref reader, ref lineNr, ref log));
								break;

								case "'source":
									listOfAllSimtraObjects.Add(readMagnetron(ref reader, ref lineNr, ref log));
								break;
							
								case "'objects":
									foreach (simtradraw.SimtraObject obj in readDummyObjects(ref reader, ref lineNr, ref log))
									{
										listOfAllSimtraObjects.Add(obj);
									}
								break;
							
								// movementID becomes one more than the largest ID read; for
								// example, IDs 1, 4 and 2 give 5, and an empty section gives 1.
								// IDs of 0 or below never raise tempID.
								case "'movement":
									int tempID = 0;
									foreach (simtradraw.Movement movement in readMovements(ref reader, ref lineNr, ref log))
									{
										listOfMovements.Add(movement);
										if (movement.ID > tempID)
										{
											tempID = movement.ID;
										}
									}

									frmMovement.movementID = tempID + 1;
								break;
							
								case "outputfolder":
									// Tokens after the keyword are joined back with single spaces,
									// so a path split on spaces is rebuilt; runs of several spaces
									// become one.
									string outputfolder = fields[1];
									if (fields.Length > 2)
									{
										int UB = Information.UBound(fields);
										for (int ii = 2; ii <= UB; ii++)
										{
										outputfolder = outputfolder + " " + fields[ii];
										}
									}
									// A leading "." marks a path relative to basepath.
									// Substring(2) drops the first two characters, so ".\out" with
									// basepath "C:\sim" gives "C:\sim\out".
									if (Operators.CompareString(Conversions.ToString(outputfolder[0]), ".", true) == 0)
									{
										outputdir = System.IO.Path.Combine(basepath, outputfolder.Substring(2));
									}
									else if (System.IO.Directory.Exists(outputfolder))
									{
										outputdir = outputfolder;
									}
									else
									{
										outputdir = string.Empty;
									}
									My.MyProject.Forms.FormMain2.TboxOutputFolder.Text = outputdir;
								break;
							
								// Lines inside a section are consumed by the section readers, so
								// only stray lines between sections reach this branch.
								default:
									log.AppendFormat("Improperly formulated input on line {0}" , lineNr).AppendLine();
								break;
							}
						}
					}
				}

			}
			catch (Exception ex)
			{
				log.AppendLine(ex.ToString());
			}


			// The check counts every movement in the list, including ones left from earlier
			// imports, because the list is not cleared here.
			if (listOfMovements.Count > 0)
			{
				frmMovement.Show();
			}
			else
			{
				frmMovement.Hide();
			}

		}

		/// <summary>
		/// The first line's second token names the object and the geometry block follows it. On any
		/// exception the result is null and the message is logged; a null geometry makes the name
		/// assignment throw, which ends the same way.
		/// </summary>
		internal static simtradraw.SimtraObject ImportDummyObject(string objectFilePath, ref System.Text.StringBuilder log)
		{
			int lineNr = 0;
			simtradraw.SimtraObject dummyObj = null;
			string objName = string.Empty;

			try
			{
				using (System.IO.StreamReader reader = new System.IO.StreamReader(objectFilePath))
				{
					// A variable declared in a using statement is read-only and cannot be passed
					// by ref, so it is copied into a local before the calls.
					System.IO.StreamReader sr = reader;
					objName = readFields(ref sr, ref lineNr)[1];
					dummyObj = readObjectGeometry(ref sr, ref lineNr, ref log);
					dummyObj.Name = objName;
				}
			}
			catch (Exception ex)
			{
				log.AppendFormat("Fatal error occured during reading of object: {0}" , ex.ToString()).AppendLine();
			}
			return dummyObj;
		}

		/// <summary>
		/// The whole file is read as a source section; readMagnetron stops at the closing dash line
		/// or at the end of the stream, so the file needs no header. Returns null after logging if
		/// reading throws.
		/// </summary>
		internal static simtradraw.Magnetron ImportMagnetron(string magFilePath, ref System.Text.StringBuilder log)
		{
			int lineNr = 0;
			simtradraw.Magnetron mag = null;
			string objName = string.Empty;

			try
			{
				using (System.IO.StreamReader reader = new System.IO.StreamReader(magFilePath))
				{
					System.IO.StreamReader sr = reader;
					mag = readMagnetron(ref sr, ref lineNr, ref log);
				}
			}
			catch (Exception ex)
			{
				log.AppendFormat("Fatal error occured during reading of object: {0}" , ex.ToString()).AppendLine();
			}
			return mag;
		}

		/// <summary>
		/// Reads keyed lines until the closing dash line and then builds the chamber. Each keyword
		/// overwrites earlier values, and flag keywords only turn their setting on.
		/// </summary>
		private static simtradraw.VacuumChamber readChamber(ref System.IO.StreamReader sr, ref int lineNr, ref System.Text.StringBuilder log)
		{


			double[] shape = new double[1];
			double temperature = 0;
			double pressure = 0;

			simtracalc.Elementfields gasElement = new simtracalc.Elementfields();
			int[] grid = new int[1];
			bool trajectories = false;
			bool saveAllSurf = false;
			bool saveDepositionWall = false;
			bool saveIndividualData = false;
			int seed = 0;
			string[] fields = Strings.Split(string.Empty, " ");

			bool endOfData = false;
			while (!(endOfData))
			{
				fields = readFields(ref sr, ref lineNr);
				string field0 = fields[0].ToLower();
				// field0 is already lowered, and the comparison also ignores case, so
				// "ShapeChamber" matches too.
				if (Operators.CompareString(field0, "shapechamber", true) == 0)
				{
					string shapeType = fields[1];
					if (Operators.CompareString(shapeType, "cuboid", true) == 0)
					{
						// The shape decides how many numbers are read from the next line: cuboid
						// 3, cylinder 2, anything else 1. For example, "shapechamber cylinder"
						// followed by "0.3 0.5" gives {0.3, 0.5}, and extra numbers on that line
						// are ignored.
						shape = new double[3];
					}
					else if (Operators.CompareString(shapeType, "cylinder", true) == 0)
					{
						shape = new double[2];
					}
					else
					{
						log.AppendLine("Invalid chamber shape.");
						shape = new double[1];
					}
					fields = readFields(ref sr, ref lineNr);
					int UB = checked(shape.Length - 1);
					for (int ii = 0; ii <= UB; ii++)
					{
						shape[ii] = Conversions.ToDouble(fields[ii]);
					}

				}
				else if (Operators.CompareString(field0, "temperature", true) == 0)
				{
					temperature = Conversions.ToDouble(fields[1]);
				}
				else if (Operators.CompareString(field0, "pressure", true) == 0)
				{
					pressure = Conversions.ToDouble(fields[1]);
				}
				else if (Operators.CompareString(field0, "gaselement", true) == 0)
				{
					// The element table is searched from index 0 and the first symbol matching
					// case-insensitively wins. An unknown symbol leaves a default element.
					simtracalc.PTable pTable = new simtracalc.PTable();
					int length = pTable.Nel;
					for (int i = 0; i < length ; i++)
					{
						if (Operators.CompareString(pTable.EData[i].symbol, fields[1], true) == 0)
						{
							gasElement = pTable.EData[i];
							break;
						}
					}
				}
				else if (Operators.CompareString(field0, "seed", true) == 0)
				{
					seed = Conversions.ToInteger(fields[1]);
				}
				else if (Operators.CompareString(field0, "chamberwallsgrid", true) == 0)
				{
					// The keyword plus three or four numbers gives a grid of that length; any
					// other token count leaves grid as the initial one-element array holding zero.
					int fLength = fields.Length;
					switch (fLength)
					{
						case 4:
							grid = new int[3];
							grid[0] = Conversions.ToInteger(fields[1]);
							grid[1] = Conversions.ToInteger(fields[2]);
							grid[2] = Conversions.ToInteger(fields[3]);
							break;
						case 5:
							grid = new int[4];
							grid[0] = Conversions.ToInteger(fields[1]);
							grid[1] = Conversions.ToInteger(fields[2]);
							grid[2] = Conversions.ToInteger(fields[3]);
							grid[3] = Conversions.ToInteger(fields[4]);
							break;
					}
				}
				else if (Operators.CompareString(field0, "savedepositionwall", true) == 0)
				{
					// Any second token turns the flag on and its value is not examined, so
					// "savedepositionwall no" also sets it; the keyword alone leaves it off.
					if (fields.Length > 1)
					{
						saveDepositionWall = true;
					}
				}
				else if (Operators.CompareString(field0, "saveonallsurfaces", true) == 0)
				{
					saveAllSurf = true;
				}
				else if (Operators.CompareString(field0, "saveindividualdata", true) == 0)
				{
					saveIndividualData = true;
				}
				else if (Operators.CompareString(field0, "trajectories", true) == 0)
				{
					trajectories = true;
				}
				else if (Operators.CompareString(field0, "'".PadRight(50, '-'), true) == 0)
				{
					endOfData = true;
				}
				else
				{
					log.AppendFormat("Unknown chamber parameter at line {0}. Entry skipped." , lineNr);
				}
			}

			// The FormVacuumChamber default instance builds the chamber from shape, temperature,
			// pressure and gas; the grid, save flags and seed are set on the result afterwards.
			simtradraw.VacuumChamber temp = My.MyProject.Forms.FormVacuumChamber.createVacuumChamber(shape, temperature, pressure, gasElement);
			temp.grid = grid;
			temp.saveDepositionWall = saveDepositionWall;
			temp.saveAllSurf = saveAllSurf;
			temp.saveTrajectories = trajectories;
			temp.saveIndividualData = saveIndividualData;
			temp.seed = seed;
			return temp;

		}

		/// <summary>
		/// Reads source keywords until the dash line or the end of the stream. The section must
		/// contain a magnetronobject entry, because the result is converted from that geometry and
		/// the other settings are copied onto it.
		/// </summary>
		private static simtradraw.Magnetron readMagnetron(ref System.IO.StreamReader sr, ref int lineNr, ref System.Text.StringBuilder log)
		{

			simtracalc.Elementfields targetElement = new simtracalc.Elementfields();
			string potential = string.Empty;
			string screeningFunc = string.Empty;
			string scatteringTable = string.Empty;
			bool gasMotion = false;
			double thermEnergy = 0;
			bool diffusion = false;
			int Nsim = 0;
			int NautoSave = 0;
			string sourceType = string.Empty;
			string energyDist = string.Empty;
			string angularDist = string.Empty;
			string srimFile = string.Empty;
			string srimType = string.Empty;
			double[] coeff = new double[6];
			double Us = 0;
			int sputterSurf = 0;
			string racetrackFile = string.Empty;
			string racetrackType = string.Empty;
			double rowResolution = 0;
			double colResolution = 0;
			double maxIonEnergy = 0;
			double racetrack_t0 = 0;

			string magName = "active magnetron";
			simtradraw.SimtraObject dummyObject = null;

			string[] fields = string.Empty.Split(' ');
			bool endOfData = false;

			while (!endOfData & !sr.EndOfStream)
			{
				fields = readFields(ref sr, ref lineNr);

				if (fields != null)
				{
					string field0 = fields[0].ToLower();

					// Same lookup as for the chamber gas: the first table entry whose symbol
					// matches case-insensitively is used, and an unknown symbol leaves a default
					// element.
					if (Operators.CompareString(field0, "transportedelement", true) == 0)
					{
						simtracalc.PTable pTable = new simtracalc.PTable();
						int length = pTable.Nel;
						for (int i = 0; i < length ; i++)
						{
							if (Operators.CompareString(pTable.EData[i].symbol, fields[1], true) == 0)
							{
								targetElement = pTable.EData[i];
								break;
							}
						}
					}
					else if (Operators.CompareString(field0, "potential", true) == 0)
					{
						potential = fields[1];
					}
					else if (Operators.CompareString(field0, "screeningfunction", true) == 0)
					{
						// The spelling with a grave accent is stored as "Moliere"; any other name
						// is stored exactly as written.
						if (Operators.CompareString(fields[1].ToLower(), "molière", true) == 0)
						{
							screeningFunc = "Moliere";
						}
						else
						{
							screeningFunc = fields[1];
						}
					}
					else if (Operators.CompareString(field0, "scatteringtable", true) == 0)
					{
						scatteringTable = fields[1];
					}
					else if (Operators.CompareString(field0, "withgasmotion", true) == 0)
					{
						// Any value other than "yes" turns gas motion off.
						if (Operators.CompareString(fields[1].ToLower(), "yes", true) == 0)
						{
							gasMotion = true;
						}
						else
						{
							gasMotion = false;
						}
					}
					else if (Operators.CompareString(field0, "emin", true) == 0)
					{
						thermEnergy = Conversions.ToDouble(fields[1]);
					}
					else if (Operators.CompareString(field0, "gotodiffusion", true) == 0)
					{
						// Only "yes" or "no" changes the setting; any other value leaves diffusion
						// as it was, which is false unless set earlier.
						if (Operators.CompareString(fields[1], "yes", true) == 0)
						{
							diffusion = true;
						}
						else if (Operators.CompareString(fields[1], "no", true) == 0)
						{
							diffusion = false;
						}
					}
					else if (Operators.CompareString(field0, "sourcetype", true) == 0)
					{
						sourceType = fields[1];
					}
					else if (Operators.CompareString(field0, "numberofparticles", true) == 0)
					{
						// An optional third token gives NautoSave; for example, "numberofparticles
						// 100000 10000" gives Nsim 100000 and NautoSave 10000. With only two
						// tokens, or with four or more, NautoSave is 0.
						Nsim = Conversions.ToInteger(fields[1]);
						if (Information.UBound(fields) == 2)
						{
							NautoSave = Conversions.ToInteger(fields[2]);

						}
						else
						{
							NautoSave = 0;
						}
					}
					else if (Operators.CompareString(field0, "energydistribution", true) == 0)
					{
						energyDist = fields[1];
					}
					else if (Operators.CompareString(field0, "maxionenergy", true) == 0)
					{
						maxIonEnergy = Conversions.ToDouble(fields[1]);
					}
					else if (Operators.CompareString(field0, "angulardistribution", true) == 0)
					{
						angularDist = fields[1];
					}
					else if (Operators.CompareString(field0, "srimfile", true) == 0)
					{
						// Rebuilt from the remaining tokens like outputfolder; a leading "." is
						// resolved against basepath as it stands when this line is read.
						srimFile = fields[1];
						if (fields.Length > 2)
						{
							int UB = Information.UBound(fields);
							for (int ii = 2; ii <= UB; ii++)
							{
							srimFile = srimFile + " " + fields[ii];
							}
						}

						if (Operators.CompareString(Conversions.ToString(srimFile[0]), ".", true) == 0)
						{
							srimFile = System.IO.Path.Combine(basepath, srimFile.Substring(2));
						}
					}
					else if (Operators.CompareString(field0, "srimtype", true) == 0)
					{
						srimType = fields[1];
					}
					else if (Operators.CompareString(field0, "c_i", true) == 0)
					{
						// Exactly six numbers are expected after the keyword, one for each slot of
						// coeff.
						coeff[0] = Conversions.ToDouble(fields[1]);
						coeff[1] = Conversions.ToDouble(fields[2]);
						coeff[2] = Conversions.ToDouble(fields[3]);
						coeff[3] = Conversions.ToDouble(fields[4]);
						coeff[4] = Conversions.ToDouble(fields[5]);
						coeff[5] = Conversions.ToDouble(fields[6]);
					}
					else if (Operators.CompareString(field0, "surfbindenergy", true) == 0)
					{
						Us = Conversions.ToDouble(fields[1]);
					}
					else if (Operators.CompareString(field0, "magnetronobject", true) == 0)
					{
						// The geometry block follows this line directly and readObjectGeometry
						// consumes it; the second token names the magnetron, which otherwise keeps
						// the name "active magnetron".
						magName = fields[1];
						dummyObject = readObjectGeometry(ref sr, ref lineNr, ref log);
					}
					else if (Operators.CompareString(field0, "surfacesputters", true) == 0)
					{
						// A 1-based surface number; the highlighting below indexes the surfaces
						// with sputterSurf - 1.
						sputterSurf = Conversions.ToInteger(fields[1]);
					}
					else if (Operators.CompareString(field0, "racetrack_t0", true) == 0)
					{
						racetrack_t0 = Conversions.ToDouble(fields[1]);
					}
					else if (Operators.CompareString(field0, "fileracetrack", true) == 0)
					{
						racetrackFile = fields[1];
						if (fields.Length > 2)
						{
							int UB = Information.UBound(fields);
							for (int ii = 2; ii <= UB; ii++)
							{
							racetrackFile = racetrackFile + " " + fields[ii];
							}
						}

						if (Operators.CompareString(Conversions.ToString(racetrackFile[0]), ".", true) == 0)
						{
							racetrackFile = System.IO.Path.Combine(basepath, racetrackFile.Substring(2));
						}


					}
					else if (Operators.CompareString(field0, "racetracktype", true) == 0)
					{
						racetrackType = fields[1];
					}
					else if (Operators.CompareString(field0, "rowresolution", true) == 0)
					{
						rowResolution = Conversions.ToDouble(fields[1]);
					}
					else if (Operators.CompareString(field0, "colresolution", true) == 0)
					{
						colResolution = Conversions.ToDouble(fields[1]);
					}
					else if (Operators.CompareString(field0, "'".PadRight(50, '-'), true) == 0)
					{
						endOfData = true;
					}
					else
					{
						log.AppendFormat("Line {0}: Unknown source parameter. {1}" , lineNr, fields[0]).AppendLine();
					}
				}
			}

			simtradraw.Magnetron magnetron = dummyObject.convert2Magnetron();
			magnetron.Name = magName;
			magnetron.targetEl = targetElement;
			magnetron.potential = potential;
			magnetron.screeningFunc = screeningFunc;
			magnetron.scatteringTable = scatteringTable;
			magnetron.gasMotion = gasMotion;
			magnetron.diffusion = diffusion;
			magnetron.thermEnergy = thermEnergy;
			magnetron.sourceType = sourceType;
			magnetron.Nsim = Nsim;
			magnetron.NautoSave = NautoSave;
			magnetron.energyDist = energyDist;
			magnetron.srimType = srimType;
			magnetron.srimFile = srimFile;
			magnetron.Us = Us;
			magnetron.maxIonEnergy = maxIonEnergy;
			magnetron.angularDist = angularDist;
			magnetron.coeff = coeff;
			magnetron.sputterSurf = sputterSurf;
			magnetron.racetrack_t0 = racetrack_t0;
			magnetron.fileRacetrack = racetrackFile;
			magnetron.racetrackType = racetrackType;
			magnetron.rowResolution = rowResolution;
			magnetron.colResolution = colResolution;
			try
			{
				// The sputter surface gets a translucent red fill (alpha 45) and a red wireframe.
				// When the indexer throws ArgumentOutOfRangeException, the message is logged and
				// the magnetron is returned without highlighting.
				magnetron.getSurfaces[sputterSurf - 1].HighlightColor = System.Drawing.Color.FromArgb(45, System.Drawing.Color.Red);
				magnetron.getSurfaces[sputterSurf - 1].WireFrameHighlightColor = System.Drawing.Color.Red;
			}
			catch (ArgumentOutOfRangeException ex)
			{
				log.AppendLine("Provided number of sputter surface is higher than the number of surfaces defined for the magnetron. Edit the magnetron object!");
			}


			// When no racetracktype was given, the source type chooses one: planartarget gives
			// axialsymmetric and cylindricaltarget gives rotatable, compared without case.
			if (Operators.CompareString(magnetron.racetrackType, string.Empty, true) == 0)
			{
				if (Operators.CompareString(magnetron.sourceType.ToLower(), "planartarget", true) == 0)
				{
					magnetron.racetrackType = "axialsymmetric";
				}
				else if (Operators.CompareString(magnetron.sourceType.ToLower(), "cylindricaltarget", true) == 0)
				{
					magnetron.racetrackType = "rotatable";
				}
				else
				{
					log.AppendLine("Can't set racetrack type.");
				}
			}

			// A missing file, including an empty path, only raises a message box; the magnetron is
			// still returned.
			if (!(System.IO.File.Exists(racetrackFile)))
			{
				Microsoft.VisualBasic.Interaction.MsgBox("Racetrack file does not exist. Check and edit the magnetron object.", MsgBoxStyle.OkOnly, null);
			}

			return magnetron;

		}


		/// <summary>
		/// Collects one object for each "object &lt;name&gt;" line, each followed by its geometry
		/// block, until the dash line or the end of the stream. Detector blocks are skipped after a
		/// notice.
		/// </summary>
		private static List<simtradraw.SimtraObject> readDummyObjects(ref System.IO.StreamReader sr, ref int lineNr, ref System.Text.StringBuilder log)
		{
			List<simtradraw.SimtraObject> temp = new List<simtradraw.SimtraObject>();
			simtradraw.SimtraObject dummyObject = null;

			bool EndOfData = false;
			while (!EndOfData & !sr.EndOfStream)
			{
				string[] fields = readFields(ref sr, ref lineNr);
				switch (fields[0].ToLower())
				{
					case "object":
					dummyObject = readObjectGeometry(ref sr, ref lineNr, ref log);
					// A null geometry result makes this assignment throw, which ends the import
					// through the catch in ImportSimtraFile.
					dummyObject.Name = fields[1];
					temp.Add(dummyObject);
					break;
					case "detector":
					Microsoft.VisualBasic.Interaction.MsgBox("Detectors have been removed from SIMTRA. Instead for each surface individual particle data can be saved, just check the appropriate box for the surface once the object has been defined.", MsgBoxStyle.OkOnly, null);
					// Lines are skipped until one whose first token is "}", so the closing brace
					// must begin its own line.
					while (Operators.CompareString(fields[0], "}", true) != 0)
					{
						fields = readFields(ref sr, ref lineNr);
					}
					break;
					default:
					if (Operators.CompareString(fields[0].ToLower(), "'".PadRight(50, '-'), true) == 0)
					{
						EndOfData = true;
					}
					else
					{
						log.AppendFormat("Line {0}: Invalid dummy object data.", lineNr);
					}
					break;
				}
			}

			return temp;
		}

		/// <summary>
		/// The header's last token is not used, the token before it is the ID, and the tokens
		/// between the keyword and the ID are joined without spaces into the subject. For example,
		/// "rotation my holder 3 {" gives subject "myholder" and ID 3, while "rotation holder 3 {"
		/// takes fields 1 and 2 directly. ReadMovementData then reads the body.
		/// </summary>
		public static List<simtradraw.Movement> readMovements(ref System.IO.StreamReader sr, ref int lineNr, ref System.Text.StringBuilder log)
		{

			List<simtradraw.Movement> listOfMovements = new List<simtradraw.Movement>();
			simtradraw.Movement movement = null;
			bool endOfData = false;


			string subject = string.Empty;
			int ID = 0;
			while (!endOfData)
			{
				string[] fields = readFields(ref sr, ref lineNr);

				subject = string.Empty;
				switch (fields[0].ToLower())
				{
					case "rotation":
					if (fields.Length > 4)
					{
						int UB = Information.UBound(fields) - 2;
						for (int ii = 1; ii <= UB; ii++)
						{
							subject = subject + fields[ii];
						}
						ID = Conversions.ToInteger(fields[Information.UBound(fields) - 1]);
					}
					else
					{
						subject = fields[1];
						ID = Conversions.ToInteger(fields[2]);
					}
					movement = new simtradraw.Rotation(subject, ID);
					ReadMovementData(ref movement, ref sr, ref lineNr);
					listOfMovements.Add(movement);
					break;
					case "translation":
					if (fields.Length > 4)
					{
						int UB = Information.UBound(fields) - 2;
						for (int ii = 1; ii <= UB; ii++)
						{
							subject = subject + fields[ii];
						}
						ID = Conversions.ToInteger(fields[Information.UBound(fields) - 1]);
					}
					else
					{
						subject = fields[1];
						ID = Conversions.ToInteger(fields[2]);
					}
					movement = new simtradraw.Translation(subject, ID);
					ReadMovementData(ref movement, ref sr, ref lineNr);
					listOfMovements.Add(movement);
					break;
					case "discreterotation":
					if (fields.Length > 4)
					{
						int UB = Information.UBound(fields) - 2;
						for (int ii = 1; ii <= UB; ii++)
						{
							subject = subject + fields[ii];
						}
						ID = Conversions.ToInteger(fields[Information.UBound(fields) - 1]);
					}
					else
					{
						subject = fields[1];
						ID = Conversions.ToInteger(fields[2]);
					}
					// The first movement read in this section is passed in, so a discreterotation
					// entry needs an earlier movement in the same section.
					movement = new simtradraw.DiscreteRotation(subject, ID, listOfMovements[0]);
					ReadMovementData(ref movement, ref sr, ref lineNr);
					listOfMovements.Add(movement);
					break;
					default:
					// Only the dash line ends the loop; unknown keywords are logged and reading
					// goes on.
					if (Operators.CompareString(fields[0].ToLower(), "'".PadRight(50, '-'), true) == 0)
					{
						endOfData = true;
					}
					else
					{
						log.AppendFormat("Line {0}: Invalid movement type.", lineNr).AppendLine();
					}
					break;
				}
			}

			return listOfMovements;
		}

		/// <summary>
		/// Reads exactly three keyed lines, such as position, orientation and shape in any order; a
		/// line with any other keyword still counts as one of the three. Returns null, dropping the
		/// whole object, when a surface type or a perforated-plane shape is rejected.
		/// </summary>
		private static simtradraw.SimtraObject readObjectGeometry(ref System.IO.StreamReader sr, ref int lineNr, ref System.Text.StringBuilder log)
		{
			double posX = 0;
			double posY = 0;
			double posZ = 0;
			double oriX = 0;
			double oriY = 0;
			double oriZ = 0;

			bool saveN = false;
			bool NColl = false;
			bool Flight = false;
			bool colEn = false;
			bool ScatAngle = false;
			bool Path = false;
			bool LaunchHit = false;
			bool cos = false;
			bool saveIndividualData = false;


			List<simtradraw.Surface> surfaces = new List<simtradraw.Surface>();
			simtradraw.Surface tempSurface = null;

			string keepdata = string.Empty;
			int N1 = 0; //no data collection
			int N2 = 0; //no data collection
			bool partiallyPerforated = false;
			string surfaceName = string.Empty;

			string[] fields;
			int ii = 0;
			do
			{
				fields = readFields(ref sr, ref lineNr);
				switch (fields[0].ToLower())
				{
					case "position":
					posX = Conversions.ToDouble(fields[1]);
					posY = Conversions.ToDouble(fields[2]);
					posZ = Conversions.ToDouble(fields[3]);
					break;
					case "orientation":
					oriX = Conversions.ToDouble(fields[1]);
					oriY = Conversions.ToDouble(fields[2]);
					oriZ = Conversions.ToDouble(fields[3]);
					break;
					case "shape":
					// The two lines after the shape keyword are read and discarded before the
					// first surface line.
					fields = readFields(ref sr, ref lineNr);
					fields = readFields(ref sr, ref lineNr);
					// Each surface takes six lines: type with an optional name, position, first
					// direction, second direction, shape parameters, and data collection. The line
					// read at the end of the loop is the next surface's type line or the closing
					// "}".
					while ((Operators.CompareString(fields[0], "}", true) != 0))
					{
						string surfaceType = fields[0];
						if (Information.UBound(fields) > 0)
						{
							surfaceName = fields[1];
						}
						fields = readFields(ref sr, ref lineNr);
						OpenTK.Vector3d OBJposition;
						OBJposition.X = Conversions.ToDouble(fields[0]);
						OBJposition.Y = Conversions.ToDouble(fields[1]);
						OBJposition.Z = Conversions.ToDouble(fields[2]);
						fields = readFields(ref sr, ref lineNr);
						OpenTK.Vector3d direction1;
						direction1.X = Conversions.ToDouble(fields[0]);
						direction1.Y = Conversions.ToDouble(fields[1]);
						direction1.Z = Conversions.ToDouble(fields[2]);
						fields = readFields(ref sr, ref lineNr);

						OpenTK.Vector3d direction2;
						direction2.X = Conversions.ToDouble(fields[0]);
						direction2.Y = Conversions.ToDouble(fields[1]);
						direction2.Z = Conversions.ToDouble(fields[2]);

						fields = readFields(ref sr, ref lineNr);

						string field0 = surfaceType;
						double[] RingSec = null;
						// A planepiece has six parameters: outer type, inner type, two outer
						// values and two inner values, in the order CheckPerforatedDimensions
						// takes them. A cylinderpiece has one, and a spherepiece or conepiece has
						// two.
						if (Operators.CompareString(field0, "planepiece", true) == 0)
						{
							RingSec = new double[6];
							int RS_ii = 0;
							do
							{
								RingSec[RS_ii] = Conversions.ToDouble(fields[RS_ii]);
								RS_ii = RS_ii + 1;
							}
							while (RS_ii <= 5);
						}
						else if (Operators.CompareString(field0, "cylinderpiece", true) == 0)
						{
							RingSec = new double[1];
							RingSec[0] = Conversions.ToDouble(fields[0]);
						}
						else if (Operators.CompareString(field0, "spherepiece", true) == 0 || Operators.CompareString(field0, "conepiece", true) == 0)
						{
							RingSec = new double[2];
							RingSec[0] = Conversions.ToDouble(fields[0]);
							RingSec[1] = Conversions.ToDouble(fields[1]);
						}
						else
						{
							log.AppendFormat("Line {0}: unknown surface type" , lineNr).AppendLine();
							return null;
						}

						fields = readFields(ref sr, ref lineNr);
						// Collection code: 1 sets partiallyPerforated and reads N1 and N2, 2 saves
						// individual data, 3 does both, and 0 does neither. For example, "3 10 20
						// N E" gives N1 10, N2 20, individual data, and the N and E flags.
						if (Conversions.ToInteger(fields[0]) == 1)
						{
							partiallyPerforated = true;
							N1 = Conversions.ToInteger(fields[1]);
							N2 = Conversions.ToInteger(fields[2]);
							saveIndividualData = false;
						}
						else if (Conversions.ToInteger(fields[0]) == 2)
						{
							saveIndividualData = true;
							partiallyPerforated = false;
						}
						else if (Conversions.ToInteger(fields[0]) == 3)
						{
							partiallyPerforated = true;
							N1 = Conversions.ToInteger(fields[1]);
							N2 = Conversions.ToInteger(fields[2]);
							saveIndividualData = true;
						}
						else if (Conversions.ToInteger(fields[0]) == 0)
						{
							partiallyPerforated = false;
							saveIndividualData = false;
						}
						else
						{
							log.AppendFormat("Line {0}: value for surface data collection should either be 0, 1, 2 or 3." , lineNr).AppendLine();
						}

						// The keep-data flags are reset for each surface. Tokens from index 3
						// onward are read only when partiallyPerforated is set, and they match
						// case-insensitively.
						saveN = false; colEn = false; NColl = false; ScatAngle = false; Path = false; Flight = false; LaunchHit = false; cos = false;
						if (partiallyPerforated)
						{
							int UB = Information.UBound(fields);
							for (int k = 3; k <= UB; k++)
							{
								keepdata = fields[k];
								if (Operators.CompareString(keepdata, "N", true) == 0)
								{
									saveN = true;
								}
								else if (Operators.CompareString(keepdata, "E", true) == 0)
								{
									colEn = true;
								}
								else if (Operators.CompareString(keepdata, "NColl", true) == 0)
								{
									NColl = true;
								}
								else if (Operators.CompareString(keepdata, "ScatAngle", true) == 0)
								{
									ScatAngle = true;
								}
								else if (Operators.CompareString(keepdata, "Path", true) == 0)
								{
									Path = true;
								}
								else if (Operators.CompareString(keepdata, "Flight", true) == 0)
								{
									Flight = true;
								}
								else if (Operators.CompareString(keepdata, "LaunchHit", true) == 0)
								{
									LaunchHit = true;
								}
								else if (Operators.CompareString(keepdata, "cos", true) == 0)
								{
									cos = true;
								}
								else
								{
									log.AppendFormat("Line {0}: unknown parameter for collection of average data: {1}" , lineNr, keepdata).AppendLine();
								}
							}
						}
						fields = readFields(ref sr, ref lineNr);

						field0 = surfaceType.ToLower();
						if (Operators.CompareString(field0, "planepiece", true) == 0)
						{
							// An inner type of 0 means a plane without a hole: outer type 1 gives
							// a Rectangle and 2 gives a Circle, both built from the two outer
							// values.
							if (RingSec[1] == 0d)
							{
								if (RingSec[0] == 1d)
								{
									tempSurface = new simtradraw.Rectangle(OBJposition, direction1, direction2, RingSec[2], RingSec[3], surfaceName);
								}
								else if (RingSec[0] == 2d)
								{
									tempSurface = new simtradraw.Circle(OBJposition, direction1, direction2, RingSec[2], RingSec[3], surfaceName);
								}
								else
								{
									log.AppendLine("Unknown boundary for perforated plane");
									return null;
								}
							}
							else if (CheckPerforatedDimensions(Conversions.ToInteger(Math.Round(RingSec[0])), Conversions.ToInteger(Math.Round(RingSec[1])), RingSec[2], RingSec[3], RingSec[4], RingSec[5]))
							{
								if (RingSec[0] == 1d & RingSec[1] == 1d)
								{
									tempSurface = new simtradraw.Frame(OBJposition, direction1, direction2, RingSec, surfaceName);
								}
								else if (RingSec[0] == 2d & RingSec[1] == 2d)
								{
									if (RingSec[3] == RingSec[5] & RingSec[3] == 180d)
									{
										tempSurface = new simtradraw.Ring(OBJposition, direction1, direction2, RingSec, surfaceName);
									}
									else if (RingSec[3] == RingSec[5] & RingSec[3] != 180d)
									{
										tempSurface = new simtradraw.RingSector(OBJposition, direction1, direction2, RingSec, surfaceName);
									}
									else
									{
										log.AppendLine("Da moa etwuk roars wi!");
										return null;
									}
								}
								else
								{
									tempSurface = new simtradraw.OtherPerforatedPlane(OBJposition, direction1, direction2, RingSec, surfaceName);
								}
							}
							else
							{
								log.AppendLine("Dimensions for perforated plane where not fit for drawing. Surface was left out of object.");
								return null;
							}

						}
						else if (Operators.CompareString(field0, "conepiece", true) == 0)
						{
							tempSurface = new simtradraw.Cone(OBJposition, direction1, direction2, RingSec[0], RingSec[1], surfaceName);

						}
						else if (Operators.CompareString(field0, "cylinderpiece", true) == 0)
						{
							tempSurface = new simtradraw.Cylinder(OBJposition, direction1, direction2, RingSec[0], surfaceName);


						}
						else if (Operators.CompareString(field0, "spherepiece", true) == 0)
						{
							tempSurface = new simtradraw.Sphere(OBJposition, direction1, direction2, RingSec[0], RingSec[1], surfaceName);

						}
						else
						{
							log.AppendFormat("unknown surface type: {0}", surfaceType).AppendLine();
							return null;
						}

						// The parsed collection settings are copied onto the built surface
						// whatever its type.
						tempSurface.saveDep = partiallyPerforated;
						tempSurface.N1 = N1;
						tempSurface.N2 = N2;
						tempSurface.saveIndividualParticalData = saveIndividualData;
						tempSurface.SaveN = saveN;
						tempSurface.SavePathLength = Path;
						tempSurface.SaveLaunchHit = LaunchHit;
						tempSurface.SaveScatAngle = ScatAngle;
						tempSurface.SaveTimeOfFlight = Flight;
						tempSurface.SaveCosIncidence = cos;
						tempSurface.SaveColl = NColl;
						tempSurface.SaveEnergy = colEn;

						// An unnamed surface is named after its position in this object; for
						// example, the third surface becomes "surface3".
						if (Operators.CompareString(tempSurface.Name, string.Empty, true) == 0)
						{
							tempSurface.Name = "surface" + Conversions.ToString(surfaces.Count + 1);
						}

						surfaces.Add(tempSurface);
					}
					break;
				}
				ii++;
			}
			while (ii <= 2);

			// Every object is created as "defaultName"; callers such as readDummyObjects and
			// ImportDummyObject set the real name.
			return new simtradraw.SimtraObject("defaultName", posX, posY, posZ, oriX, oriY, oriZ, surfaces);

		}

		/// <summary>
		/// Chooses the editor by exact runtime type, so subclasses of the two named types go to the
		/// dummy-object editor. The magnetron branch edits listOfMagnetrons[0], not selectedObject,
		/// and stores the ref result back into that slot.
		/// </summary>
		public static void EditSelectedObject()
		{
			if ((selectedObject.GetType() == typeof(simtradraw.VacuumChamber)))
				{
				editVacuumChamber();
			}
			else if ((selectedObject.GetType() == typeof(simtradraw.Magnetron)))
				{
				var mag = listOfMagnetrons[0];
				editMagnetron(ref mag);
				listOfMagnetrons[0] = mag;
			}
			else
			{
				editDummyObject(ref selectedObject);
			}

		}

		/// <summary>
		/// Movements are unlinked first so they keep no reference to the removed object. The tree
		/// is rebuilt and the selection cleared, so the removed object is no longer the selection
		/// (the tree does not move it to another node when its node goes).
		/// </summary>
		public static void DeleteSelectedObject()
		{
			foreach (simtradraw.Movement movement in selectedObject.ListOfMovements)
			{
				movement.AppliesTo.Remove(selectedObject);
			}

			// Removes by selectedObjectIndex, not by reference, so the index must still match
			// selectedObject.
			listOfAllSimtraObjects.RemoveAt(selectedObjectIndex);
			// Code that reads selectedObjectSurfaces after a deletion finds null, not an empty
			// list.
			selectedObjectSurfaces = null;
			frmConfig.UpdateForm();
			frmOverview.UpdateForm();
		}

		public static void DeleteSelectedSurface()
		{
			// Chamber and magnetron surfaces are not removed here; the exact-type check lets only
			// other objects through.
			if (!(selectedObject.GetType() == typeof(simtradraw.VacuumChamber) | selectedObject.GetType() == typeof(simtradraw.Magnetron)))
			{

				selectedObject.getSurfaces.RemoveAt(selectedSurfaceIndex);

				// Removing the last surface removes the whole object through DeleteSelectedObject,
				// and the tree update below is skipped.
				if ((selectedObject.getSurfaces.Count == 0))
				{
					DeleteSelectedObject();
					return;
				}

				frmConfig.UpdateObjectList();
				// The tree node is removed with the same two indices used for the list, so the
				// tree order must match listOfAllSimtraObjects and getSurfaces.
				frmConfig.TreeView1.Nodes[selectedObjectIndex].Nodes[selectedSurfaceIndex].Remove();
				frmOverview.UpdateForm();
			}
		}

		/// <summary>
		/// Opens a modal editor on the current chamber. When it reports a result, the edited
		/// chamber replaces both the static field and the list entry at selectedObjectIndex,
		/// keeping its place in the list. The dialog is disposed either way.
		/// </summary>
		public static void editVacuumChamber()
		{
			FormVacuumChamber newForm = new FormVacuumChamber();
			newForm.vacuumChamber = vacuumChamber;
			newForm.ShowDialog();

			if ((newForm.result))
			{
				//insert the updated config
				vacuumChamber = newForm.vacuumChamber;
				listOfAllSimtraObjects.RemoveAt(selectedObjectIndex);
				listOfAllSimtraObjects.Insert(selectedObjectIndex, vacuumChamber);
				frmConfig.UpdateForm();
				frmOverview.UpdateForm();
			}
			newForm.Dispose();
		}

		/// <summary>
		/// The designer gets a clone, so nothing here changes the passed magnetron, and Show
		/// returns at once without waiting for the edit. The MDI children, tool strip and menu
		/// strip stay disabled after this method returns.
		/// </summary>
		public static void editMagnetron(ref simtradraw.Magnetron mag)
		{
			frmObjectDesigner = new FormObjectDesigner("active");

			frmObjectDesigner.magnetron = mag.clone();
			frmObjectDesigner.Show();

			//lock mdi if in main form!!
			Form[] subforms = My.MyProject.Forms.FormMain2.MdiChildren;
			int len = subforms.Length;
			for (int i = 0; i <= len - 1; i++)
			{
				subforms[i].Enabled = false;
			}
			My.MyProject.Forms.FormMain2.ToolStrip1.Enabled = false;
			My.MyProject.Forms.FormMain2.MenuStrip1.Enabled = false;
		}


		/// <summary>
		/// Unlike editMagnetron, the designer gets the object itself, so edits act on the same
		/// instance held in the lists.
		/// </summary>
		public static void editDummyObject(ref simtradraw.SimtraObject dummy)
		{
			frmObjectDesigner = new FormObjectDesigner("dummy");
			frmObjectDesigner.dummyObject = dummy;
			frmObjectDesigner.Show();

			//lock mdi if in main form!!
			Form[] subforms = My.MyProject.Forms.FormMain2.MdiChildren;
			int len = subforms.Length;
			int i = 0;
			for (i = 0; i <= len - 1; i++)
			{
				subforms[i].Enabled = false;
			}
			My.MyProject.Forms.FormMain2.ToolStrip1.Enabled = false;
			My.MyProject.Forms.FormMain2.MenuStrip1.Enabled = false;
		}

		/// <summary>
		/// Reads keyed lines until one whose first token is "}", and writes messages to the static
		/// log. Values are parsed with Visual Basic conversions, so "ismain" accepts True or False
		/// as well as numbers.
		/// </summary>
		private static void ReadMovementData(ref simtradraw.Movement mov, ref System.IO.StreamReader sr, ref int lineNr)
		{
			string[] fields = readFields(ref sr, ref lineNr);
			while (Operators.CompareString(fields[0], "}", true) != 0)
			{
				switch(fields[0].ToLower())
				{
					case "appliesto":
					for (int ii = 1; ii <= Information.UBound(fields); ii++)
						{
						// Each token after appliesto names one object, found by the first
						// case-insensitive name match; a found object and the movement are linked
						// in both directions, and names not found are logged and skipped.
						simtradraw.SimtraObject tempObject = findSimtraObject(listOfAllSimtraObjects, fields[ii]);
						if (tempObject == null)
						{
							//must be: an object didn't exist in the current system
							log.AppendFormat("Line {0}: object {1} not found in list" , lineNr, fields[ii]).AppendLine();
						}
						else
						{
							mov.AppliesTo.Add(tempObject);
							tempObject.AddMovement(mov);
						}
					}
					break;
					case "ismain":
					mov.IsMain = Conversions.ToBoolean(fields[1]);
					break;
					case "axis":
					mov.axis = new OpenTK.Vector3d( Conversions.ToDouble(fields[1]), Conversions.ToDouble(fields[2]), Conversions.ToDouble(fields[3]));
					break;
					case "point":
					mov.anchor = new OpenTK.Vector3d(Conversions.ToDouble(fields[1]), Conversions.ToDouble(fields[2]), Conversions.ToDouble(fields[3]));
					break;
					case "speed":
					mov.Speed = Conversions.ToDouble(fields[1]);
					break;
					case "limit":
					mov.Limit = Conversions.ToDouble(fields[1]);
					break;
					case "filestepsize":
					mov.FileStepSize = Conversions.ToDouble(fields[1]);
					break;
					default:
					log.AppendFormat("Line {0}: Invalid movement parameter: {1}", lineNr, fields[0]).AppendLine();
					break;
				}
				fields = readFields(ref sr, ref lineNr);
			}
		}

		/// <summary>
		/// Rebuilds the input-file text in the order chamber, source, objects, movement, each
		/// section closed by the dash line, which is the layout ImportSimtraFile reads. Magnetrons
		/// come from listOfMagnetrons and movements from listOfMovements. Returns an empty string
		/// and shows the log when any check or write fails.
		/// </summary>
		public static string checkInput(simtradraw.VacuumChamber vacuumChamber, List<simtradraw.Magnetron> listOfMagnetron, List<simtradraw.SimtraObject> listOfDummyObjects)
		{
			//resets the stringBuilder (which will also have messages during importing files or checking input data)

			log = new System.Text.StringBuilder();

			System.Text.StringBuilder inputFileContents = new System.Text.StringBuilder();
			inputOK = true;

			if ((vacuumChamber == null))
			{
				inputOK = false;
				log.AppendLine("No vacuum chamber defined.");
			}
			else
			{
				try
				{
					// The header is "'chamber" plus three spaces padded with dashes to 50
					// characters, so splitting it gives "'chamber" and one token of dashes, which
					// ImportSimtraFile matches on.
					inputFileContents.AppendLine("'chamber   ".PadRight(50, '-')).AppendLine();
					inputFileContents.Append(vacuumChamber.ToString());
					inputFileContents.AppendLine("'".PadRight(50, '-'));
					inputFileContents.AppendLine();
				}
				catch (Exception ex)
				{
					inputOK = false;
					log.AppendLine("Error during writing of vacuum chamber data:");
					log.AppendLine(ex.ToString());
				}
			}

			if ((listOfMagnetrons.Count == 0))
			{
				inputOK = false;
				log.AppendLine("No magnetron defined");
			}
			else if (listOfMagnetrons[0].sputterSurf > listOfMagnetrons[0].getSurfaces.Count)
			{
				inputOK = false;
				log.AppendLine("Sputter surface number is higher than total number of defined surfaces.");
			}
			else
			{
				try
				{
					inputFileContents.AppendLine("'Source   ".PadRight(50, '-')).AppendLine();
					foreach (simtradraw.Magnetron mag in listOfMagnetrons)
					{

						inputFileContents.AppendLine(mag.ToString());
					}
					inputFileContents.AppendLine("'".PadRight(50, '-'));
					inputFileContents.AppendLine();
				}
				catch (Exception ex)
				{
					inputOK = false;
					log.AppendLine("Error during writing of magnetron data:");
					log.AppendLine(ex.ToString());
				}
			}

			// The objects and movement sections are written even when the earlier checks failed,
			// but the text is returned only when inputOK is still true.
			try
			{
				inputFileContents.AppendLine("'objects   ".PadRight(50, '-'));
				inputFileContents.AppendLine();
				foreach (simtradraw.SimtraObject obj in listOfDummyObjects)
				{
					inputFileContents.AppendLine(obj.ToString());
				}
				inputFileContents.AppendLine("'".PadRight(50, '-'));
				inputFileContents.AppendLine();
			}
			catch (Exception ex)
			{
				inputOK = false;
				log.AppendLine("Error during writing of dummy object data:");
				log.AppendLine(ex.ToString());
			}

			try
			{
				inputFileContents.AppendLine("'movement   ".PadRight(50, '-'));
				inputFileContents.AppendLine();
				foreach (simtradraw.Movement movement in listOfMovements)
				{
					inputFileContents.AppendLine(movement.ToString());
				}
				inputFileContents.AppendLine("'".PadRight(50, '-'));
			}
			catch (Exception ex)
			{
				inputOK = false;
				log.AppendLine("Error durring writing of movement data:");
				log.AppendLine(ex.ToString());
			}

			string move;
			if ((inputOK))
			{
				move = inputFileContents.ToString();
			}
			else
			{
				Microsoft.VisualBasic.Interaction.MsgBox("Error input data check. See log.", MsgBoxStyle.OkOnly, "It's input, Jim, but not as we know it");
				ShowErrors();
				move = string.Empty;
			}
			return move;
		}

		/// <summary>
		/// Returns the tokens of the next non-blank line, split on spaces and tabs with empty
		/// entries removed, so " a  b\t c" gives ["a","b","c"]. lineNr counts every physical line
		/// read, including skipped blank ones, so logged numbers match the file. Returns null only
		/// when the stream ends before a non-blank line is found.
		/// </summary>
		internal static string[] readFields(ref System.IO.StreamReader sr, ref int lineNr)
		{
			string lineOfdata = string.Empty;
			char[] poolOfChars = new char[] {' ', '\t'};

			while (lineOfdata.Trim(poolOfChars) == string.Empty & !(sr.EndOfStream))
			{
				lineOfdata = sr.ReadLine();
				lineNr = lineNr + 1;
			}

			string[] fields;
			// A blank line here, empty or holding only spaces and tabs, means the stream ran out
			// while skipping blank lines.
			if (lineOfdata.Trim(poolOfChars) == string.Empty)
			{
				fields = null;
			}
			else
			{
				fields = lineOfdata.Split(poolOfChars, StringSplitOptions.RemoveEmptyEntries);
			}

			return fields;
		}

		/// <summary>
		/// Returns false when the inner shape does not fit the outer one. innerP1 may equal
		/// outerP1. For outer type 2 with inner type 1, the inner values are combined as a radius;
		/// for example, 0.3 and 0.4 give 0.5, which fails against an outer value of 0.45. Type
		/// pairs not tested here pass.
		/// </summary>
		internal static bool CheckPerforatedDimensions(int outerType, int innerType, double outerP1, double outerP2, double innerP1, double innerP2)
		{
			if (innerP1 > outerP1)
			{
				//theta_inner or r_inner larger than theta_outer or r_outer
				return false;
			}
			else if (outerType == 1 & innerType == 1 & innerP2 >= outerP2)
			{
				//y_inner is equal or greater than y_outer
				return false;
			}
			else if (outerType == 2 & innerType == 1 & Math.Sqrt(Math.Pow(innerP1, 2) + Math.Pow(innerP2, 2)) > outerP1)
			{
				//inner is larger in cartesian coords then outer
				return false;
			}
			else if (outerType == 1 & innerType == 2 & innerP1 > Math.Min(outerP1, outerP2))
			{
				//inner is larger in cartesian coords then outer
				return false;
			}
			else if (outerType == 2 & innerType == 2)
			{
				// With both types 2, the result depends only on the second values being equal; a
				// mismatch is also logged.
				if (outerP2 != innerP2)
				{
					log.AppendLine("theta_inner and theta_outer should be the same.");
					return false;
				}
				else
				{
					return true;
				}
			}


			return true;
		}

		/// <summary>
		/// Returns the first entry whose name matches case-insensitively, or null when none does or
		/// the list is empty.
		/// </summary>
		internal static simtradraw.SimtraObject findSimtraObject(List<simtradraw.SimtraObject> list, string soName)
		{
			simtradraw.SimtraObject targetObj = null;
			int length = list.Count - 1;
			for (int i = 0; i <= length ; i++)
			{
				if (Operators.CompareString(list[i].Name, soName, true) == 0)
				{
					targetObj = list[i];
					break;
				}
			}

			return targetObj;

		}

		/// <summary>
		/// The reverse of the "." resolution on import: with basepath "C:\sim", "C:\sim\out"
		/// becomes ".\out", which ImportSimtraFile turns back into "C:\sim\out" by dropping the
		/// first two characters.
		/// </summary>
		internal static string RelativePath(string dir)
		{
			string output;
			if ((dir.Contains(basepath)))
			{
				output = "." + dir.Substring(basepath.Length);
			}
			else
			{
				output = dir;
			}
			return output;
		}

		/// <summary>
		/// Parses with the current culture; on failure TryParse leaves 0, which is returned, and
		/// inputOK is cleared with a log entry.
		/// </summary>
		public static double str2num(string s)
		{
			double temp;
			if (!(double.TryParse(s, out temp)))
			{
				inputOK = false;
				log.AppendLine("Non numeric value entered.");
			}
			return temp;
		}

		/// <summary>
		/// Same as str2num for integers: a bad value returns 0, clears inputOK and adds a log
		/// entry.
		/// </summary>
		public static int str2int(string s)
		{
			int temp;
			if (!(int.TryParse(s, out temp)))
			{
				inputOK = false;
				log.AppendLine("Non integer value entered.");
			}
			return temp;
		}


		/// <summary>
		/// This overload shows the builder passed in; the one without parameters shows the shared
		/// log. Both open a non-modal window and bring it to the front.
		/// </summary>
		public static void ShowErrors(System.Text.StringBuilder log)
		{
			FormErrorlog errormessages = new FormErrorlog();
			errormessages.TextBox1.Text = log.ToString();
			errormessages.Show();
			errormessages.BringToFront();
		}

		public static void ShowErrors()
		{
			FormErrorlog errormessages = new FormErrorlog();
			errormessages.TextBox1.Text = log.ToString();
			errormessages.Show();
			errormessages.BringToFront();

		}




		/// <summary>
		/// Clamps the selection to the list; for example, with 5 items an index of 7 selects item
		/// 4, and an empty list selects -1.
		/// </summary>
		public static void SetBackIndex(ref System.Windows.Forms.ListBox LB, int index)
		{
			if (LB.Items.Count == 0)
			{
				LB.SelectedIndex = -1;
			}
			else if (index < LB.Items.Count)
			{
				LB.SelectedIndex = index;
			}
			else
			{
				LB.SelectedIndex = LB.Items.Count - 1;
			}
		}

		/// <summary>
		/// Starts at lastBrowsedDirectory. On OK it stores the choice in both dir and
		/// lastBrowsedDirectory and returns true; on cancel dir is left as it was.
		/// </summary>
		public static bool BrowseToDir(string message, ref string dir)
		{

			System.Windows.Forms.FolderBrowserDialog ofd = new System.Windows.Forms.FolderBrowserDialog();
			ofd.Description = message;
			ofd.SelectedPath = lastBrowsedDirectory;

			bool retVal;
			if (ofd.ShowDialog() == System.Windows.Forms.DialogResult.OK)
			{
				dir = ofd.SelectedPath;
				lastBrowsedDirectory = dir;
				retVal = true;
			}
			else
			{
				retVal = false;
			}
			return retVal;
		}

		public static void WriteStringToFile(string filepath, string str)
		{

			//always save with UTF-8 encoding!
			System.Text.Encoding UTF8 = new System.Text.UTF8Encoding(false);

			try
			{
				using (System.IO.StreamWriter writer = My.MyProject.Computer.FileSystem.OpenTextFileWriter(filepath, false, UTF8))
				{
					writer.Write(str);
				}
			}
			catch (Exception ex)
			{
				log.AppendLine(ex.ToString());
				ShowErrors();
			}

		}

		internal static bool BrowseToSaveSimtraFile(ref string filepath, string filetype)
		{

			System.Windows.Forms.SaveFileDialog dlg = new System.Windows.Forms.SaveFileDialog();

			// The filetype string picks the dialog title and the extension filter: input .sin,
			// dummy .sdo, mag .smo, surface .srf. Any other value shows a message and returns
			// false without opening a dialog.
			switch (filetype.ToLower())
				{
				case "input":
				dlg.Title = "Enter a filename for the input file";
				dlg.Filter = "simtra input files (*.sin)|*.sin|txt files (*.txt)|*.txt|All files (*.*)|*.*";
				break;
				case "dummy":
				dlg.Title = "Enter a filename for the dummy object file";
				dlg.Filter = "simtra dummy object (*.sdo)|*.sdo|txt files (*.txt)|*.txt|All files (*.*)|*.*";
				break;
				case "mag":
				dlg.Title = "Enter a filename for the magnetron file";
				dlg.Filter = "simtra magnetron object (*.smo)|*.smo|txt files (*.txt)|*.txt|All files (*.*)|*.*";
				break;
				case "surface":
				dlg.Title = "Enter a filename for the surface file";
				dlg.Filter = "simtra surface files (*.srf)|*.srf|txt files (*.txt)|*.txt|All files (*.*)|*.*";
				break;
				default:
					Microsoft.VisualBasic.Interaction.MsgBox("unknown simtra filetype. Pass either 'input', 'dummy', 'mag' or 'surface'.", MsgBoxStyle.OkOnly);
					return false;
			}

			dlg.FilterIndex = 0;
			dlg.RestoreDirectory = false;

			if (dlg.ShowDialog() == System.Windows.Forms.DialogResult.OK)
			{
				filepath = dlg.FileName;
				dlg.Dispose();
				return true;
			}
			else
			{
				dlg.Dispose();
				return false;
			}
		}

		/// <summary>
		/// The multiple-file overload accepts only "dummy" and returns every selected path.
		/// </summary>
		internal static bool BrowseToOpenSimtraFile(ref string[] filepaths, string filetype)
		{

			System.Windows.Forms.OpenFileDialog dlg = new System.Windows.Forms.OpenFileDialog();

			switch (filetype.ToLower())
				{
				case "dummy":
				dlg.Title = "Select the simtra object file";
				dlg.Filter = "simtra dummy object (*.sdo)|*.sdo|txt files (*.txt)|*.txt|All files (*.*)|*.*";
				dlg.Multiselect = true;
				break;
				default:
					Microsoft.VisualBasic.Interaction.MsgBox("da goa nie goa wi moat", MsgBoxStyle.OkOnly);
					return false;
			}

			dlg.FilterIndex = 0;
			dlg.RestoreDirectory = false;

			if (dlg.ShowDialog() == System.Windows.Forms.DialogResult.OK)
			{
				filepaths = dlg.FileNames;
				dlg.Dispose();
				return true;
			}
			else
			{
				dlg.Dispose();
				return false;
			}
		}

		internal static bool BrowseToOpenSimtraFile(ref string filepath, string filetype)
		{

			System.Windows.Forms.OpenFileDialog dlg = new System.Windows.Forms.OpenFileDialog();

			// This single-path overload also allows several files for "dummy", but it returns only
			// FileName, which is the first file selected.
			switch (filetype.ToLower())
				{
				case "input":
				dlg.Title = "Select a previously configured input file";
				dlg.Filter = "simtra input files (*.sin)|*.sin|txt files (*.txt)|*.txt|All files (*.*)|*.*";
				break;
				case "dummy":
				dlg.Title = "Select the simtra object file";
				dlg.Filter = "simtra dummy object (*.sdo)|*.sdo|txt files (*.txt)|*.txt|All files (*.*)|*.*";
				dlg.Multiselect = true;
				break;
				case "mag":
				dlg.Title = "Select the simtra object file";
				dlg.Filter = "simtra magnetron object (*.smo)|*.smo|txt files (*.txt)|*.txt|All files (*.*)|*.*";
				break;
				case "surface":
				dlg.Title = "Select the surface file";
				dlg.Filter = "simtra surface (*.srf)|*.srf|txt files (*.txt)|*.txt|All files (*.*)|*.*";
				break;
				default:
					Microsoft.VisualBasic.Interaction.MsgBox("unknown simtra filetype. Pass either 'input', 'dummy', 'mag' or 'surface'.", MsgBoxStyle.OkOnly);
					return false;
			}

			dlg.FilterIndex = 0;
			dlg.RestoreDirectory = false;

			if (dlg.ShowDialog() == System.Windows.Forms.DialogResult.OK)
			{
				filepath = dlg.FileName;
				dlg.Dispose();
				return true;
			}
			else
			{
				dlg.Dispose();
				return false;
			}
		}

	}

}
