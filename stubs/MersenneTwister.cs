// Stand-in for the outside library Meisui.Random (a Mersenne Twister that no package registry serves):
// only the members the engine calls. The work is handed to Math.NET Numerics' MT19937.
namespace Meisui.Random
{
    public class MersenneTwister
    {
        private const double halfStep = 0.5 / 4294967296.0;
        private readonly MathNet.Numerics.Random.MersenneTwister mt;

        public MersenneTwister(uint seed)
        {
            mt = new MathNet.Numerics.Random.MersenneTwister(unchecked((int)seed), false);
        }

        /// <summary>Uniform on [0,1): genrand_int32 / 2^32.</summary>
        public double genrand_real2()
        {
            return mt.NextDouble();
        }

        /// <summary>Uniform on (0,1): (genrand_int32 + 0.5) / 2^32.</summary>
        public double genrand_real3()
        {
            return mt.NextDouble() + halfStep;
        }
    }
}
