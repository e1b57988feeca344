using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using simtradraw;

namespace simtra_gui.Tests
{
    /// <summary>What the GUI tests share: finding controls, typing as a user, and the model they build.</summary>
    internal static class Gui
    {
        /// <summary>The controls inside c, each followed by those inside it.</summary>
        public static IEnumerable<Control> All(Control c)
        {
            return c.Controls.Cast<Control>().SelectMany(k => new[] { k }.Concat(All(k)));
        }

        /// <summary>Raises Leave as moving the focus out of the box does.</summary>
        public static void Leave(Control box)
        {
            typeof(Control).GetMethod("OnLeave", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(box, new object[] { EventArgs.Empty });
        }

        public static simtracalc.Elementfields Element(string symbol)
        {
            return new simtracalc.PTable().EData.First(e => e.symbol == symbol);
        }

        /// <summary>A 40 cm cuboid chamber with Ar at 0.5 Pa and 300 K, saving deposition on its walls on a 10 x 10 x 10 grid.</summary>
        public static VacuumChamber Chamber()
        {
            VacuumChamber chamber = My.MyProject.Forms.FormVacuumChamber.createVacuumChamber(new double[] { 0.4, 0.4, 0.4 }, 300, 0.5, Element("Ar"));
            chamber.saveDepositionWall = true;
            chamber.grid = new int[] { 10, 10, 10 };
            return chamber;
        }

        /// <summary>
        /// A planar Cu target 5 cm above the floor sputtering from its first surface with an axially
        /// symmetric racetrack: Thompson energies, cosine law, ZBL screening, gas motion and diffusion.
        /// </summary>
        public static Magnetron PlanarMagnetron(string name, List<Surface> surfaces, string racetrack, int particles)
        {
            Magnetron magnetron = new Magnetron(name, 0, 0, 0.05, 0, 0, 0, surfaces);
            magnetron.targetEl = Element("Cu");
            magnetron.potential = "screenedCoulomb";
            magnetron.screeningFunc = "ZBL";
            magnetron.gasMotion = true;
            magnetron.diffusion = true;
            magnetron.sourceType = "planarTarget";
            magnetron.Nsim = particles;
            magnetron.energyDist = "thompson";
            magnetron.maxIonEnergy = 400;
            magnetron.Us = 3.49;
            magnetron.angularDist = "user";
            magnetron.coeff = new double[] { 0, 1, 0, 0, 0, 0 };
            magnetron.sputterSurf = 1;
            magnetron.fileRacetrack = racetrack;
            magnetron.racetrackType = "axialsymmetric";
            return magnetron;
        }
    }
}
