/*
 * Holds the particle transport and sputter-source settings of a magnetron object and writes them
 * out as simtra input text in ToString, together with its position, orientation and surfaces. Most
 * settings are plain properties. The one cross-link is that assigning targetEl fills Us from the
 * element's HeatSub while Us is still zero. clone copies every setting through the properties, so
 * that link also runs on the copy, and the order of those assignments decides the copy's Us.
 */
using System.Collections.Generic;
using System.Text;
using simtracalc;

namespace simtradraw
{
    public class Magnetron : SimtraObject
    {
        /// <summary>
        /// Target element; its symbol is written as transportedElement and its HeatSub seeds Us.
        /// </summary>
        private Elementfields _targetEl;
        private string _potential;
        private string _screeningFunc;
        private string _scatteringTable;
        private bool _gasMotion;
        private bool _diffusion;
        /// <summary>
        /// Written as Emin, and only when gas motion is off.
        /// </summary>
        private double _thermEnergy;
        private int _Nsim;
        private string _energyDist;
        private string _srimType;
        private string _srimFile;
        /// <summary>
        /// Written as surfBindEnergy; zero counts as not yet set, which lets the targetEl setter
        /// replace it.
        /// </summary>
        private double _Us;
        private double _maxIonEnergy;
        private string _angularDist;
        /// <summary>
        /// Read only when angularDist is "user"; ToString then reads the first six entries, so the
        /// array must hold at least six.
        /// </summary>
        private double[] _coeff;
        private int _sputterSurf;
        private string _fileRacetrack;
        private string _racetrackType;
        private string _sourceType;
        private double _rowResolution;
        private double _colResolution;
        private double _racetrack_t0;
        /// <summary>
        /// Written on the numberOfParticles line after Nsim.
        /// </summary>
        private int _NautoSave;

        public Elementfields targetEl
        {
            get { return _targetEl; }
            set
            {
                _targetEl = value;
                // Only a zero Us is replaced, so a value already set survives a change of element;
                // e.g. Us = 0 with HeatSub = 3.5 gives Us = 3.5, while Us = 2 stays 2.
                if (Us == 0) Us = value.HeatSub;
            }
        }

        public string potential
        {
            get { return _potential; }
            set { _potential = value; }
        }

        public string screeningFunc
        {
            get { return _screeningFunc; }
            set { _screeningFunc = value; }
        }

        public string scatteringTable
        {
            get { return _scatteringTable; }
            set { _scatteringTable = value; }
        }

        public bool gasMotion
        {
            get { return _gasMotion; }
            set { _gasMotion = value; }
        }

        public bool diffusion
        {
            get { return _diffusion; }
            set { _diffusion = value; }
        }

        public double thermEnergy
        {
            get { return _thermEnergy; }
            set { _thermEnergy = value; }
        }

        public int Nsim
        {
            get { return _Nsim; }
            set { _Nsim = value; }
        }

        public string energyDist
        {
            get { return _energyDist; }
            set { _energyDist = value; }
        }

        public string srimType
        {
            get { return _srimType; }
            set { _srimType = value; }
        }

        public string srimFile
        {
            get { return _srimFile; }
            set { _srimFile = value; }
        }

        public double Us
        {
            get { return _Us; }
            set { _Us = value; }
        }

        public double maxIonEnergy
        {
            get { return _maxIonEnergy; }
            set { _maxIonEnergy = value; }
        }

        public string angularDist
        {
            get { return _angularDist; }
            set { _angularDist = value; }
        }

        public double[] coeff
        {
            get { return _coeff; }
            set { _coeff = value; }
        }

        public int sputterSurf
        {
            get { return _sputterSurf; }
            set { _sputterSurf = value; }
        }

        public string fileRacetrack
        {
            get { return _fileRacetrack; }
            set { _fileRacetrack = value; }
        }

        public string racetrackType
        {
            get { return _racetrackType; }
            set { _racetrackType = value; }
        }

        public string sourceType
        {
            get { return _sourceType; }
            set { _sourceType = value; }
        }

        public double rowResolution
        {
            get { return _rowResolution; }
            set { _rowResolution = value; }
        }

        public double colResolution
        {
            get { return _colResolution; }
            set { _colResolution = value; }
        }

        public double racetrack_t0
        {
            get { return _racetrack_t0; }
            set { _racetrack_t0 = value; }
        }

        public int NautoSave
        {
            get { return _NautoSave; }
            set { _NautoSave = value; }
        }

        public Magnetron(string name, double x, double y, double z, double phi, double theta, double psi, List<Surface> surfaces)
            : base(name, x, y, z, phi, theta, psi, surfaces)
        {
            // Assigned through the field, so the Us rule in the targetEl setter does not run here
            // and Us stays 0 until targetEl is set. Strings start empty so the comparisons and
            // ToLower in ToString get non-null input; coeff stays null, and the numeric settings
            // not listed stay 0.
            _targetEl = new Elementfields();
            potential = string.Empty;
            screeningFunc = string.Empty;
            scatteringTable = string.Empty;
            gasMotion = false;
            diffusion = false;
            thermEnergy = 0;
            Nsim = 0;
            energyDist = string.Empty;
            srimType = string.Empty;
            srimFile = string.Empty;
            angularDist = string.Empty;
            fileRacetrack = string.Empty;
            racetrackType = string.Empty;
            sourceType = string.Empty;
        }

        #region metodes

        /// <summary>
        /// Copies field by field; targetEl, coeff, the surface list and the movements are shared
        /// with the copy, so changes to them show in both objects.
        /// </summary>
        public Magnetron clone()
        {
            Magnetron mag = new Magnetron(Name, X, Y, Z, Phi, Theta, Psi, getSurfaces);
            foreach (Movement m in ListOfMovements)
            {
                mag.AddMovement(m);
            }

            // targetEl is set before Us. The copy starts with Us = 0, so this assignment sets its
            // Us to HeatSub, and the later Us assignment then overwrites it with the source's
            // value, even zero. Copying Us first would turn a source Us of 0 into HeatSub in the
            // copy.
            mag.targetEl = targetEl;
            mag.potential = potential;
            mag.screeningFunc = screeningFunc;
            mag.scatteringTable = scatteringTable;
            mag.gasMotion = gasMotion;
            mag.diffusion = diffusion;
            mag.thermEnergy = thermEnergy;
            mag.sourceType = sourceType;
            mag.Nsim = Nsim;
            mag.energyDist = energyDist;
            mag.srimType = srimType;
            mag.srimFile = srimFile;
            mag.Us = Us;
            mag.maxIonEnergy = maxIonEnergy;
            mag.angularDist = angularDist;
            mag.coeff = coeff;
            mag.sputterSurf = sputterSurf;
            mag.fileRacetrack = fileRacetrack;
            mag.racetrackType = racetrackType;
            mag.rowResolution = rowResolution;
            mag.colResolution = colResolution;
            mag.racetrack_t0 = racetrack_t0;
            mag.NautoSave = NautoSave;

            return mag;
        }

        #endregion

        #region simtrafile
        /// <summary>
        /// This function recreates simtra file syntax for magnetron object.
        /// </summary>
        /// <returns>
        /// Returns string used in simtra input file syntax.
        /// </returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();

            // Every key is left-aligned in a 30-character column ahead of its value; numbers are
            // formatted with the current culture through ToString and AppendFormat.
            sb.AppendLine("transportedElement".PadRight(30) + targetEl.symbol);
            sb.AppendLine("potential".PadRight(30) + potential);
            // Only "specified" and "screenedCoulomb" add a follow-up line; any other potential
            // writes just its name.
            if (potential == "specified")
            {
                sb.AppendLine("scatteringTable".PadRight(30) + scatteringTable);
            }
            else if (potential == "screenedCoulomb")
            {
                sb.AppendLine("screeningFunction".PadRight(30) + screeningFunc);
            }

            // With gas motion on, the diffusion choice is written; with it off, the Emin energy is
            // written instead.
            if (gasMotion)
            {
                sb.AppendLine("withGasMotion".PadRight(30) + "yes");

                if (diffusion)
                {
                    sb.AppendLine("goToDiffusion".PadRight(30) + "yes");
                }
                else
                {
                    sb.AppendLine("gotoDiffusion".PadRight(30) + "no");
                }
            }
            else
            {
                sb.AppendLine("withGasMotion".PadRight(30) + "no");
                sb.AppendLine("Emin".PadRight(30) + thermEnergy.ToString() + " (eV)");
            }

            sb.AppendLine("sourceType".PadRight(30) + sourceType);

            // Nsim and NautoSave share one line, separated by a space.
            sb.AppendLine("numberOfParticles".PadRight(30) + Nsim.ToString() + " " + NautoSave.ToString());
            sb.AppendLine("energyDistribution".PadRight(30) + energyDist);
            sb.AppendLine("surfBindEnergy".PadRight(30) + Us.ToString() + " (eV)");
            // SRIM needs a type and a file; every other energy distribution gets maxIonEnergy
            // instead.
            if (energyDist == "SRIM")
            {
                sb.AppendLine("SRIMType".PadRight(30) + srimType);
                sb.AppendLine("SRIMFile".PadRight(30) + srimFile);
            }
            else
            {
                sb.AppendLine("maxIonEnergy".PadRight(30) + maxIonEnergy.ToString() + " (eV)");
            }
            sb.AppendLine("angularDistribution".PadRight(30) + angularDist);
            // The value is lower-cased before comparing, unlike the other choices here, so "User"
            // also writes six coefficients; a coeff with fewer than six entries throws
            // IndexOutOfRangeException.
            if (angularDist.ToLower() == "user")
            {
                sb.AppendFormat("c_i".PadRight(30) + "{0} {1} {2} {3} {4} {5}",
                                coeff[0], coeff[1], coeff[2], coeff[3], coeff[4], coeff[5])
                               .AppendLine();
            }

            // The object block opens with the name and a brace. It then gives position and
            // orientation, with line ends written as \r\n. Next come "shape", a line holding 0 and
            // each surface's own text. It closes with a brace and a blank line.
            sb.AppendLine("magnetronObject".PadRight(30) + Name + " {");
            sb.AppendFormat("position".PadRight(30) + "{0} {1} {2}\r\n", X, Y, Z);
            sb.AppendFormat("orientation".PadRight(30) + "{0} {1} {2}\r\n", Phi, Theta, Psi);
            sb.AppendLine("shape");

            sb.AppendLine("0");
            foreach (Surface surf in getSurfaces)
            {
                sb.AppendLine(surf.ToString());
            }

            sb.AppendLine("}");
            sb.AppendLine();

            // Racetrack settings follow the object block, outside its braces.
            sb.AppendLine("surfaceSputters".PadRight(30) + sputterSurf.ToString());
            sb.AppendLine("racetrack_t0".PadRight(30) + racetrack_t0.ToString());
            sb.AppendLine("fileRacetrack".PadRight(30) + fileRacetrack);

            sb.AppendLine("racetrackType".PadRight(30) + racetrackType);
            // Row and column resolution are written only for the exact, case-sensitive value
            // "profilometry".
            if (racetrackType == "profilometry")
            {
                sb.AppendLine("rowResolution".PadRight(30) + rowResolution.ToString());
                sb.AppendLine("colResolution".PadRight(30) + colResolution.ToString());
            }

            sb.AppendLine();

            return sb.ToString();
        }
        #endregion
    }
}
