using OpenTK;
using System;
using System.Collections.Generic;

namespace simtradraw
{
    /// <summary>
    /// Flat rectangular surface. Its corners come from calcRectangleVertices using the a and b axes
    /// and the dx and dy extents, offset by r1.
    /// </summary>
    public class Rectangle : Surface
    {
        /// <summary>
        /// Instanciates a rectangle using its length and width vector (r1->r2 and r1->r3). The local z-Axis is calculated automatically.
        /// </summary>
        /// <param name="r1">Centerpoint</param>
        /// <param name="r2">Vector "length"</param>
        /// <param name="r3">Vector "width"</param>
        /// <param name="dx">Extension in x direction</param>
        /// <param name="dy">Extension in y direction</param>
        /// <param name="name">Name of this object</param>
        public Rectangle(Vector3d r1, Vector3d r2, Vector3d r3, double dx, double dy, string name)
        {
            this.type = "rectangle";
            this.r1 = r1;
            this.r2 = r2;
            this.r3 = r3;
            // a and b are unit vectors along r1->r2 and r1->r3. c is taken as their cross product,
            // so c is a unit normal only when r2-r1 and r3-r1 are perpendicular. If r2 or r3
            // equals r1, the normalized vector is not a finite direction.
            this.a = Vector3d.Normalize(r2 - r1);
            this.b = Vector3d.Normalize(r3 - r1);
            this.c = Vector3d.Cross(a, b);
            // CalcPosAndOri runs after a, b and c are set, because it reads these axes to find
            // position and orientation.
            CalcPosAndOri();
            this.refFrame = new ReferenceFrame(r1, this.a, this.b, this.c);
            // The parameter array holds dx and dy at indices 2 and 3. The same values are also
            // stored in _dx and _dy.
            this.parameters = new double[] { 1, 0, dx, dy, 0,0 };
            this.visible = true;
            this._dx = dx;
            this._dy = dy;
            this.Name = name;
            CalcLocalVertices();
            setindices();
        }
        /// <summary>
        /// Instanciates a rectangle using a given position and orientation (phi,theta,psi).
        /// </summary>
        /// <param name="x">x-Position</param>
        /// <param name="y">y-Position</param>
        /// <param name="z">z-Position</param>
        /// <param name="phi">phi (Rotation about z-Axis)</param>
        /// <param name="theta">theta (Rotation about y-Axis)</param>
        /// <param name="psi">psi(Rotation about z-Axis)</param>
        /// <param name="dx">Extension in x direction</param>
        /// <param name="dy">Extension in y direction</param>
        /// <param name="name">Name of this object</param>
        public Rectangle(double x, double y, double z, double phi, double theta, double psi, double dx, double dy, string name)
        {
            this.type = "rectangle";
            this._x = x;
            this._y = y;
            this._z = z;
            this._phi = phi;
            this._theta = theta;
            this._psi = psi;
            this._dx = dx;
            this._dy = dy;
            // Builds r1, r2, r3, the axes and the reference frame from the angles. It must run
            // before CalcLocalVertices, which reads a, b and r1.
            CalcR1R2R3abc();
            this.parameters = new double[] { 1, 0, dx, dy, 0,0 };
            this.visible = true;
            this.Name = name;
            CalcLocalVertices();
            setindices();
        }
        /// <summary>
        /// Instanciates a rectangle with default Position (0,0,0), orientation (0,0,0) and 5*10cm dimensions.
        /// </summary>
        public Rectangle()
        {
            this.type = "rectangle";
            this._x = 0;
            this._y = 0;
            this._z = 0;
            this._phi = 0;
            this._theta = 0;
            this._psi = 0;
            this._dx = 0.05;
            this._dy = 0.1;
            CalcR1R2R3abc();
            // These parameters repeat the default 0.05 and 0.1 set in _dx and _dy above. Keep both
            // places in step if the default changes.
            this.parameters = new double[] { 1, 0, 0.05, 0.1, 0, 0 };
            this.visible = true;
            this.Name = "defaultRectangle";
            CalcLocalVertices();
            setindices();
        }

        private double _dx;
        private double _dy;

        public double dx
        {
            set
            {
                this._dx = value;
                // Only the vertices are rebuilt here. r2, r3 and the parameter array keep their
                // old values.
                CalcLocalVertices();
            }
            get { return this._dx; }
        }
        public double dy
        {
            set
            {
                this._dy = value;
                CalcLocalVertices();
            }
            get { return this._dy; }
        }
        /// <summary>
        /// Update both dimensions of this rectangle.
        /// </summary>
        /// <param name="value1">DX value</param>
        /// <param name="value2">DY value</param>
        public override void UpdateDimensions(double value1, double value2, double value3, double value4)
        {
            this._dx = value1;
            this._dy = value2;
            CalcLocalVertices();
            // setindices appends to the index lists and does not clear them. Each call adds
            // another six triangle indices and four wireframe indices.
            setindices();
        }

        /// <summary>
        /// For accessing DX fast
        /// </summary>
        public double getdx
        {
            get
            {
                return this.dx;
            }
        }
        public double getdy
        {
            get
            {
                return this.dy;
            }
        }
        /// <summary>
        /// Calculates the Vertices (local) for this rectangle using its dx and dy and r1,a & b vectors.
        /// </summary>
        public override void CalcLocalVertices()
        {
            this.localVertices = new List<Vector3d>();
            // The corners are computed around the origin in the a-b plane and then shifted by r1.
            // This keeps them in the surface's local frame.
            List<Vector3d> verts = calcRectangleVertices(this.a, this.b, this.dx, this.dy);

            foreach (Vector3d v in verts)
            {
                Vector3d v_ = v;
                v_ = v_ + this.r1;
                this.localVertices.Add(v_);
            }
        }
        /// <summary>
        /// Sets the correct indices for this rectangle.
        /// </summary>
        void setindices()
        {
            // The two triangles 0-1-2 and 0-2-3 cover the quad. This assumes the four corners come
            // back in order around the edge.
            this.indicesTriangles.Add(0);
            this.indicesTriangles.Add(1);
            this.indicesTriangles.Add(2);

            this.indicesTriangles.Add(0);
            this.indicesTriangles.Add(2);
            this.indicesTriangles.Add(3);

            this.indicesWireFrame.Add(0);
            this.indicesWireFrame.Add(1);
            this.indicesWireFrame.Add(2);
            this.indicesWireFrame.Add(3);

        }
        public void copySharedProperties(ref Rectangle surf)
        {
            surf.DefaultColor = this.DefaultColor;
            surf.HighlightColor = this.HighlightColor;
            surf.WireFrameColor = this.WireFrameColor;
            surf.WireFrameHighlightColor = this.WireFrameHighlightColor;
            surf.saveDep = this.saveDep;
            surf.N1 = this.N1;
            surf.N2 = this.N2;
            surf.showRefFrame = this.showRefFrame;
            surf.saveIndividualParticalData = this.saveIndividualParticalData;
        }
        /// <summary>
        /// Creates a new Rectangle with same properties.
        /// </summary>
        /// <returns></returns>
        public override Surface clone()
        {
            // The clone is rebuilt from r1, r2 and r3, not from the angles. Its orientation is
            // recomputed from those points.
            Rectangle s = new Rectangle(this.r1, this.r2, this.r3, this.dx, this.dy, this.Name);
            this.copySharedProperties(ref s);
            return s;
        }
        protected override void CalcR1R2R3abc()
        {
            // Rotation order is psi about z, then theta about y, then phi about z. OpenTK
            // multiplies row vectors, so the leftmost matrix acts first. The angles are used
            // directly as radians.
            Matrix4d mat = Matrix4d.CreateRotationZ(this._psi) * Matrix4d.CreateRotationY(this._theta) * Matrix4d.CreateRotationZ(this._phi);
            this.a = Vector3d.Transform(Vector3d.UnitX, mat);
            this.b = Vector3d.Transform(Vector3d.UnitY, mat);
            this.c = Vector3d.Cross(this.a, this.b);
            // Components smaller than 1e-15 are rounded away, so an axis such as 6e-17 from
            // cos(pi/2) becomes an exact 0.
            Utility.roundvec(ref this.a, 1.0E-15);
            Utility.roundvec(ref this.b, 1.0E-15);
            Utility.roundvec(ref this.c, 1.0E-15);
            this.r1 = new Vector3d(this._x, this._y, this._z);
            this.r2 = this.r1 + this._dx * this.a;
            this.r3 = this.r1 + this._dy * this.b;
            this.refFrame = new ReferenceFrame(this.r1, this.a, this.b, this.c);
        }
        public override void setMeshSize(double mesh_size)
        {
            // The divisions scale with edge length over the square root of mesh_size. For example,
            // dx = 0.05 and mesh_size = 1e-4 give N1 = round(0.1/0.01) = 10.
            this.N1 = (int)Math.Round(2.0 * this._dx / Math.Sqrt(mesh_size));
            this.N2 = (int)Math.Round(2.0 * this._dy / Math.Sqrt(mesh_size));
        }
    }
}
