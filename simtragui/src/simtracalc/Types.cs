namespace simtracalc
{
    /// <summary>One row of the periodic table, as PTable reads it from the TableEl resource.</summary>
    public struct Elementfields
    {
        public byte number;
        public string symbol;
        public string name;
        public double MAImass;
        public double MAIweight;
        public double naturalweight;
        public double density;
        public double atomicDensity;
        public double FermiVel;
        public double HeatSub;
        public double gasDens;
        public double gasDensity;
        public double radius;
    }

    /// <summary>Surface types, read by name from the input file.</summary>
    public enum vlaktype
    {
        planepiece,
        conepiece,
        cylinderpiece,
        spherepiece
    }

    /// <summary>Chamber shapes, read by name from the input file; the SR/ZS names are the input's names for the same chambers.</summary>
    public enum kamerType
    {
        cuboid,
        cylinder,
        planarmonitor,
        cylinderD,
        kleinemonitor_oud,
        annular,
        frustrum,
        SRcross,
        SRL25,
        SRcuboid = cuboid,
        ZScylinder = cylinder,
        SRsign = planarmonitor
    }

    /// <summary>Source types, compared with ModuleBegin.sourceType.</summary>
    public static class simulatietype
    {
        public const int puntsource = 0;
        public const int magnetron = 2;
    }
}
