using System.Collections.Generic;
using System.Text;
using simtracalc;

namespace simtradraw
{
    /// <summary>
    /// The chamber: a cuboid (parameters Lx, Ly, Lz) or a cylinder along z (parameters rho, L),
    /// with the gas and the chamber-wide output options, written as the chamber section of the
    /// input file.
    /// </summary>
    public class VacuumChamber : SimtraObject
    {
        private string _shape;
        private double[] _parameters;
        private double _temperature;
        private double _pressure;
        private Elementfields _gasElement;
        private int[] _grid;
        private int _seed;
        private bool _saveDepositionWall;
        private bool _saveAllSurf;
        private bool _saveTrajectories;
        private bool _saveIndividualData;

        public string shape
        {
            get { return _shape; }
        }

        public double[] parameters
        {
            get { return _parameters; }
        }

        public double temperature
        {
            get { return _temperature; }
            set { _temperature = value; }
        }

        public double pressure
        {
            get { return _pressure; }
            set { _pressure = value; }
        }

        public Elementfields gasElement
        {
            get { return _gasElement; }
            set { _gasElement = value; }
        }

        /// <summary>
        /// Wall histogram bins: Nx Ny Nz for a cuboid, Nx Ny Nz Ntheta for a cylinder.
        /// </summary>
        public int[] grid
        {
            get { return _grid; }
            set { _grid = value; }
        }

        public int seed
        {
            get { return _seed; }
            set { _seed = value; }
        }

        public bool saveDepositionWall
        {
            get { return _saveDepositionWall; }
            set { _saveDepositionWall = value; }
        }

        public bool saveAllSurf
        {
            get { return _saveAllSurf; }
            set { _saveAllSurf = value; }
        }

        public bool saveTrajectories
        {
            get { return _saveTrajectories; }
            set { _saveTrajectories = value; }
        }

        public bool saveIndividualData
        {
            get { return _saveIndividualData; }
            set { _saveIndividualData = value; }
        }

        /// <summary>
        /// The seed starts at 4317, the chamber dialog's default.
        /// </summary>
        public VacuumChamber(string name, double x, double y, double z, double phi, double theta, double psi, List<Surface> surfaces,
                             string shape, double[] parameters, double T, double P, Elementfields gasEl)
            : base(name, x, y, z, phi, theta, psi, surfaces)
        {
            _shape = shape;
            _parameters = parameters;
            _temperature = T;
            _pressure = P;
            _gasElement = gasEl;
            _seed = 4317;
        }

        /// <summary>
        /// The chamber section of the input file. The dimensions follow shapeChamber on their own
        /// line, and shapeChamber comes before the wall entries, as the simulator requires. The
        /// saveDepositionWall line is always written: with every wall number (cuboid 1-6, cylinder
        /// 1-3) when deposition on the walls is saved, bare otherwise, which reads back as not
        /// saved. The other options are written only when set.
        /// </summary>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();

            sb.AppendLine("shapeChamber".PadRight(30) + shape);
            sb.AppendLine(string.Join(" ", parameters));
            if (saveDepositionWall)
            {
                sb.AppendLine("chamberWallsGrid".PadRight(30) + string.Join(" ", grid));
                if (shape == "cylinder")
                    sb.AppendLine("saveDepositionWall".PadRight(30) + "1 2 3");
                else
                    sb.AppendLine("saveDepositionWall".PadRight(30) + "1 2 3 4 5 6");
            }
            else
            {
                sb.AppendLine("saveDepositionWall");
            }
            sb.AppendLine("temperature".PadRight(30) + temperature.ToString());
            sb.AppendLine("pressure".PadRight(30) + pressure.ToString());
            sb.AppendLine("gasElement".PadRight(30) + gasElement.symbol);
            sb.AppendLine("seed".PadRight(30) + seed.ToString());
            if (saveAllSurf)
                sb.AppendLine("saveOnAllSurfaces");
            if (saveIndividualData)
                sb.AppendLine("saveIndividualData");
            if (saveTrajectories)
                sb.AppendLine("trajectories");

            return sb.ToString();
        }
    }
}
