using System;
using System.Collections.Generic;
using OpenTK;

namespace simtradraw
{
    /// <summary>
    /// Angle conversions, rounding and Euler-angle extraction shared by the surfaces, and the
    /// surface lists of the closed shapes (chamber walls and templates).
    /// </summary>
    public static class Utility
    {
        public static double deg2rad(double angle)
        {
            return angle * Math.PI / 180.0;
        }

        public static double rad2deg(double angle)
        {
            return angle * 180.0 / Math.PI;
        }

        /// <summary>
        /// Sets every component smaller than eps in absolute value to exactly 0.
        /// </summary>
        public static void roundvec(ref Vector3d v, double eps)
        {
            if (Math.Abs(v.X) < eps) v.X = 0;
            if (Math.Abs(v.Y) < eps) v.Y = 0;
            if (Math.Abs(v.Z) < eps) v.Z = 0;
        }

        /// <summary>
        /// Converts the rotation part of R into ZYZ Euler angles in degrees, returned as [psi,
        /// theta, phi], with theta = acos(R[2,2]), so that R = Rz(psi) * Ry(theta) * Rz(phi) in
        /// OpenTK's row-vector order. Within 1e-7 of |R[2,2]| = 1 only a combined angle is
        /// determined, so phi is fixed to 0 and the whole rotation goes into psi. For theta = 0
        /// psi is read as atan2(R[0,1], R[0,0]): Rz(psi) holds +sin(psi) at [0,1].
        /// </summary>
        public static double[] ExtractEulerAnglesZYZ(Matrix4d R)
        {
            double[] angles = new double[3];
            if (Math.Abs(R[2, 2]) < 0.9999999)
            {
                double theta = Math.Acos(R[2, 2]);
                double psi = Math.Atan2(R[1, 2] / Math.Sin(theta), -(R[0, 2] / Math.Sin(theta)));
                double phi = Math.Atan2(R[2, 1] / Math.Sin(theta), R[2, 0] / Math.Sin(theta));
                angles[0] = rad2deg(psi);
                angles[1] = rad2deg(theta);
                angles[2] = rad2deg(phi);
            }
            else if (R[2, 2] >= 0.9999999)
            {
                angles[0] = rad2deg(Math.Atan2(R[0, 1], R[0, 0]));
                angles[1] = 0;
                angles[2] = 0;
            }
            else
            {
                angles[0] = rad2deg(Math.Atan2(R[1, 0], R[1, 1]));
                angles[1] = rad2deg(Math.PI);
                angles[2] = 0;
            }
            return angles;
        }

        /// <summary>
        /// A closed cylinder of the given length and radius, centred on the origin along z: the
        /// disc at -length/2 ("zmin"), the disc at +length/2 ("zmax") and the mantle. Normals point
        /// outwards.
        /// </summary>
        public static List<Surface> createClosedCylinderSurfaces(double length, double rho)
        {
            List<Surface> surfaces = new List<Surface>();
            Vector3d bottom = new Vector3d(0, 0, -length / 2);
            Vector3d top = new Vector3d(0, 0, length / 2);

            surfaces.Add(new Circle(bottom, bottom + Vector3d.UnitY, bottom + Vector3d.UnitX, rho, 180, "zmin"));
            surfaces.Add(new Circle(top, top + Vector3d.UnitX, top + Vector3d.UnitY, rho, 180, "zmax"));
            surfaces.Add(new Cylinder(bottom, top, bottom + rho * Vector3d.UnitX, 180, "mantle"));
            return surfaces;
        }

        /// <summary>
        /// A cuboid centred on the origin with edges height along x, width along y and length
        /// along z, as six rectangles named after their wall (xmin, xmax, ymin, ymax, zmin,
        /// zmax). Rectangle extents are half-widths. Normals point outwards.
        /// </summary>
        public static List<Surface> createCuboidSurfaces(double height, double width, double length)
        {
            List<Surface> surfaces = new List<Surface>();
            double hx = height / 2;
            double hy = width / 2;
            double hz = length / 2;

            surfaces.Add(createWall(new Vector3d(-hx, 0, 0), Vector3d.UnitZ, Vector3d.UnitY, hz, hy, "xmin"));
            surfaces.Add(createWall(new Vector3d(hx, 0, 0), Vector3d.UnitY, Vector3d.UnitZ, hy, hz, "xmax"));
            surfaces.Add(createWall(new Vector3d(0, -hy, 0), Vector3d.UnitX, Vector3d.UnitZ, hx, hz, "ymin"));
            surfaces.Add(createWall(new Vector3d(0, hy, 0), Vector3d.UnitZ, Vector3d.UnitX, hz, hx, "ymax"));
            surfaces.Add(createWall(new Vector3d(0, 0, -hz), Vector3d.UnitY, Vector3d.UnitX, hy, hx, "zmin"));
            surfaces.Add(createWall(new Vector3d(0, 0, hz), Vector3d.UnitX, Vector3d.UnitY, hx, hy, "zmax"));
            return surfaces;
        }

        private static Rectangle createWall(Vector3d centre, Vector3d a, Vector3d b, double dx, double dy, string name)
        {
            return new Rectangle(centre, centre + a, centre + b, dx, dy, name);
        }
    }
}
