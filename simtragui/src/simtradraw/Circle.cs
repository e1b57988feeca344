using OpenTK;
using System;
using System.Collections.Generic;

namespace simtradraw
{
    /// <summary>
    /// Flat disc, or disc sector of half-angle dtheta (degrees, 180 = full disc), centred on r1 in
    /// the plane of a and b. Vertex 0 is the centre and the rim points follow, so the disc is drawn
    /// as one triangle fan. parameters is {2, 0, radius, dtheta, 0, 0}: a plane piece with a
    /// circular outer boundary and no hole.
    /// </summary>
    public class Circle : Surface
    {
        private double _radius;
        private double _dtheta;

        public double Radius
        {
            get { return _radius; }
        }
        public double Dtheta
        {
            get { return _dtheta; }
        }

        /// <summary>
        /// Instanciates a circle from its centre r1 and two in-plane points: a runs along r1->r2
        /// and b along r1->r3, the normal is a x b.
        /// </summary>
        public Circle(Vector3d r1, Vector3d r2, Vector3d r3, double radius, double dtheta, string name)
        {
            type = "circle";
            this.r1 = r1;
            this.r2 = r2;
            this.r3 = r3;
            a = Vector3d.Normalize(r2 - r1);
            b = Vector3d.Normalize(r3 - r1);
            c = Vector3d.Cross(a, b);
            CalcPosAndOri();
            refFrame = new ReferenceFrame(r1, a, b, c);
            _radius = radius;
            _dtheta = dtheta;
            parameters = new double[] { 2, 0, radius, dtheta, 0, 0 };
            visible = true;
            Name = name;
            CalcLocalVertices();
            setIndices();
        }

        /// <summary>
        /// Instanciates a circle at the given position and orientation (phi, theta, psi in
        /// degrees).
        /// </summary>
        public Circle(double x, double y, double z, double phi, double theta, double psi, double radius, double dtheta, string name)
        {
            type = "circle";
            _x = x;
            _y = y;
            _z = z;
            _phi = Utility.deg2rad(phi);
            _theta = Utility.deg2rad(theta);
            _psi = Utility.deg2rad(psi);
            _radius = radius;
            _dtheta = dtheta;
            CalcR1R2R3abc();
            parameters = new double[] { 2, 0, radius, dtheta, 0, 0 };
            visible = true;
            Name = name;
            CalcLocalVertices();
            setIndices();
        }

        /// <summary>
        /// value1 is the radius and value2 the half-angle in degrees; the others are unused.
        /// </summary>
        public override void UpdateDimensions(double value1, double value2, double value3, double value4)
        {
            _radius = value1;
            _dtheta = value2;
            parameters = new double[] { 2, 0, value1, value2, 0, 0 };
            CalcLocalVertices();
            setIndices();
        }

        public override void CalcLocalVertices()
        {
            localVertices = new List<Vector3d>();
            localVertices.Add(r1);
            foreach (Vector3d v in calcCircleVertices(a, b, _radius, _dtheta))
            {
                localVertices.Add(v + r1);
            }
        }

        /// <summary>
        /// The fan runs over every vertex from the centre. A full disc outlines only its rim; a
        /// sector's outline also runs through the centre.
        /// </summary>
        private void setIndices()
        {
            indicesTriangles = new List<int>();
            indicesWireFrame = new List<int>();
            for (int i = 0; i <= localVertices.Count - 1; i++)
            {
                indicesTriangles.Add(i);
                if (i > 0 || _dtheta != 180)
                    indicesWireFrame.Add(i);
            }
        }

        public override void drawTriangles()
        {
            drawSolidCircle(localVertices);
        }

        public void copySharedProperties(ref Circle surf)
        {
            surf.DefaultColor = DefaultColor;
            surf.HighlightColor = HighlightColor;
            surf.WireFrameColor = WireFrameColor;
            surf.WireFrameHighlightColor = WireFrameHighlightColor;
            surf.saveDep = saveDep;
            surf.N1 = N1;
            surf.N2 = N2;
            surf.showRefFrame = showRefFrame;
            surf.saveIndividualParticalData = saveIndividualParticalData;
        }

        public override Surface clone()
        {
            Circle surf = new Circle(r1, r2, r3, _radius, _dtheta, Name);
            copySharedProperties(ref surf);
            return surf;
        }

        protected override void CalcR1R2R3abc()
        {
            Matrix4d mat = Matrix4d.CreateRotationZ(_psi) * Matrix4d.CreateRotationY(_theta) * Matrix4d.CreateRotationZ(_phi);
            a = Vector3d.Transform(Vector3d.UnitX, mat);
            b = Vector3d.Transform(Vector3d.UnitY, mat);
            c = Vector3d.Cross(a, b);
            Utility.roundvec(ref a, 1e-15);
            Utility.roundvec(ref b, 1e-15);
            Utility.roundvec(ref c, 1e-15);
            r1 = new Vector3d(_x, _y, _z);
            r2 = r1 + _radius * a;
            r3 = r1 + _radius * b;
            refFrame = new ReferenceFrame(r1, a, b, c);
        }

        /// <summary>
        /// The grid covers the disc's bounding square, 2 * radius on each side.
        /// </summary>
        public override void setMeshSize(double mesh_size)
        {
            N1 = (int)Math.Round(2.0 * _radius / Math.Sqrt(mesh_size));
            N2 = N1;
        }
    }
}
