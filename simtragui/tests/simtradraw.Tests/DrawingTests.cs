using System;
using System.Collections.Generic;
using System.Linq;
using OpenTK;
using simtradraw;
using Xunit;

namespace simtradraw.Tests
{
    public class DrawingTests
    {
        static void AssertClose(Vector3d expected, Vector3d actual)
        {
            Assert.True((expected - actual).Length < 1e-9, "expected " + expected + ", got " + actual);
        }

        static Vector3d Move(Movement m, Vector3d p)
        {
            return Vector3d.TransformPosition(p, m.CreateTransformationMatrix());
        }

        [Fact]
        public void MovementMatrixMovesPointByAxisAnchorAndDelta()
        {
            // 30 deg/s for 1.5 s = 45 deg, then another 45: 90 deg right-handed about z through (1,0,0).
            Rotation rot = new Rotation("rot", 1);
            rot.anchor = new Vector3d(1, 0, 0);
            rot.Speed = 30;
            rot.TimeStep = 1.5;
            rot.IncreaseDelta();
            rot.IncreaseDelta();
            AssertClose(new Vector3d(1, 1, 0), Move(rot, new Vector3d(2, 0, 0)));
            AssertClose(new Vector3d(1, 0, 5), Move(rot, new Vector3d(1, 0, 5)));

            // Translation: 0.5 m along the direction of (0, 3, 4), whatever the axis length.
            Translation tr = new Translation("tr", 2);
            tr.axis = new Vector3d(0, 3, 4);
            tr.Speed = 0.25;
            tr.TimeStep = 2;
            tr.IncreaseDelta();
            AssertClose(new Vector3d(1, 0.3, 0.4), Move(tr, new Vector3d(1, 0, 0)));

            // A discrete rotation turns Speed degrees per whole step of its reference.
            tr.FileStepSize = 0.2;
            DiscreteRotation disc = new DiscreteRotation("disc", 3, tr);
            disc.Speed = 90;
            AssertClose(new Vector3d(-1, 0, 0), Move(disc, new Vector3d(1, 0, 0)));

            rot.ResetDelta();
            AssertClose(new Vector3d(2, 0, 0), Move(rot, new Vector3d(2, 0, 0)));
        }

        [Theory]
        [InlineData(30, 60, -45)]
        [InlineData(-120, 170, 10)]
        [InlineData(40, 0, 0)]
        [InlineData(-75, 180, 0)]
        public void ExtractEulerAnglesZYZReturnsBuildingAngles(double psi, double theta, double phi)
        {
            Matrix4d m = Matrix4d.CreateRotationZ(Utility.deg2rad(psi)) * Matrix4d.CreateRotationY(Utility.deg2rad(theta))
                         * Matrix4d.CreateRotationZ(Utility.deg2rad(phi)) * Matrix4d.CreateTranslation(1, 2, 3);
            double[] angles = Utility.ExtractEulerAnglesZYZ(m);
            Assert.Equal(psi, angles[0], 6);
            Assert.Equal(theta, angles[1], 6);
            Assert.Equal(phi, angles[2], 6);
        }

        static List<Vector3d> Vertices(IEnumerable<Surface> surfaces)
        {
            return surfaces.SelectMany(s => s.getLocalVertices).ToList();
        }

        [Fact]
        public void GeneratedSurfacesHaveGivenDimensions()
        {
            // Cuboid: height along x, width along y, length along z, centred on the origin.
            List<Surface> cuboid = Utility.createCuboidSurfaces(0.2, 0.4, 0.6);
            Assert.Equal(6, cuboid.Count);
            List<Vector3d> v = Vertices(cuboid);
            Assert.Equal(-0.1, v.Min(p => p.X), 9); Assert.Equal(0.1, v.Max(p => p.X), 9);
            Assert.Equal(-0.2, v.Min(p => p.Y), 9); Assert.Equal(0.2, v.Max(p => p.Y), 9);
            Assert.Equal(-0.3, v.Min(p => p.Z), 9); Assert.Equal(0.3, v.Max(p => p.Z), 9);
            // Each wall lies flat on its face of the box.
            double[] half = { 0.1, 0.2, 0.3 };
            foreach (Surface s in cuboid)
                Assert.Contains(Enumerable.Range(0, 3), k => s.getLocalVertices.All(p => Math.Abs(Math.Abs(p[k]) - half[k]) < 1e-9));

            // Closed cylinder: length 0.5, radius 0.1, along z.
            List<Surface> cyl = Utility.createClosedCylinderSurfaces(0.5, 0.1);
            Assert.Equal(3, cyl.Count);
            v = Vertices(cyl);
            Assert.Equal(-0.25, v.Min(p => p.Z), 9); Assert.Equal(0.25, v.Max(p => p.Z), 9);
            Assert.Equal(0.1, v.Max(p => Math.Sqrt(p.X * p.X + p.Y * p.Y)), 9);
            Assert.All(cyl.OfType<Circle>(), c => Assert.All(c.getLocalVertices, p => Assert.Equal(0.25, Math.Abs(p.Z), 9)));
            Assert.All(cyl.OfType<Cylinder>().Single().getLocalVertices, p => Assert.Equal(0.1, Math.Sqrt(p.X * p.X + p.Y * p.Y), 9));
        }
    }
}
