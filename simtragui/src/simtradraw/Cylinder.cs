/*
 * Builds and draws a cylinder, or a cylindrical sector, as an OpenTK surface from numberOfCircles
 * copies of one circle of vertices stacked along the axis c. Geometry comes either from three
 * points (r1 the base centre, r2 the top centre, r3 on the base rim) or from a position, Euler
 * angles in degrees, a radius and a height. Each geometry change runs the same chain: frame and
 * points, then CalcLocalVertices, then dotsPerCircle, then setIndices. A Dtheta of 180 is the
 * closed case: it adds a closing quad and draws the circles as loops instead of strips.
 * setMeshSize turns radius, angle and height into N1 and N2.
 */
using System;
using System.Collections.Generic;
using OpenTK;
using OpenTK.Graphics.OpenGL;

namespace simtradraw
{
    public class Cylinder : Surface
    {
        private double _radius;
        private double _height;
        private double _dtheta;
        int numberOfCircles;
        int dotsPerCircle;

        //parameters
        public double Radius
        {
            get { return _radius; }
            set
            {
                // Setting an equal value is ignored, so the geometry is recomputed only on a real
                // change.
                if (value != _radius)
                {
                    _radius = value;
                    CalcR1R2R3abc();
                    CalcLocalVertices();
                }
            }
        }
        public double Height
        {
            get { return _height; }
            set
            {
                if (value != _height)
                {
                    _height = value;
                    CalcR1R2R3abc();
                    CalcLocalVertices();
                }
            }
        }
        public double Dtheta
        {
            get { return Utility.rad2deg(_dtheta); }
            set
            {
                // Compares in radians because _dtheta is stored that way.
                if (Utility.deg2rad(value) != _dtheta)
                {
                    _dtheta = Utility.deg2rad(value);
                    CalcLocalVertices();
                    dotsPerCircle = (int)Math.Round((double)localVertices.Count / numberOfCircles);
                    setIndices();
                }
            }
        }

        /// <summary>
        /// From points: a runs from the base centre r1 to the rim point r3, and c runs from r1 to
        /// r2, so their lengths give the radius and the height before both are normalized.
        /// </summary>
        public Cylinder(Vector3d r1, Vector3d r2, Vector3d r3, double dtheta, string name)
        {
            numberOfCircles = 2;

            type = "cylinder";
            this.r1 = r1;
            this.r2 = r2;
            this.r3 = r3;
            a = r3 - r1;
            c = r2 - r1; //Direction of height
            _radius = a.Length;
            _height = c.Length;
            _dtheta = Utility.deg2rad(dtheta);
            parameters = new double[] { Dtheta };

            //Coordinate system
            a = Vector3d.Normalize(a);
            c = Vector3d.Normalize(c);
            // b = c × a completes the frame, which is right-handed and orthonormal when a is
            // perpendicular to c.
            b = Vector3d.Cross(c, a);
            CalcPosAndOri();

            refFrame = new ReferenceFrame(r1, a, b, c);

            visible = true;
            Name = name;

            CalcLocalVertices();
            dotsPerCircle = (int)Math.Round((double)localVertices.Count / numberOfCircles);
            setIndices();

        }

        /// <summary>
        /// From a pose: the frame is built before the vertices because CalcLocalVertices reads r1,
        /// a, b and c.
        /// </summary>
        public Cylinder(double x, double y, double z, double phi, double theta, double psi, double radius, double height, double dtheta, string name)
        {
            //same as before
            numberOfCircles = 2;

            type = "cylinder";
            _x = x;
            _y = y;
            _z = z;
            _phi = Utility.deg2rad(phi);
            _theta = Utility.deg2rad(theta);
            _psi = Utility.deg2rad(psi);
            _radius = radius;
            _height = height;
            _dtheta = Utility.deg2rad(dtheta);

            CalcR1R2R3abc();
            parameters = new double[] { Dtheta };

            CalcLocalVertices();
            dotsPerCircle = (int)Math.Round((double)localVertices.Count / numberOfCircles);
            setIndices();
            visible = true;
            Name = name;
        }

        public override void CalcLocalVertices()
        {
            localVertices = new List<Vector3d>();
            // With numberOfCircles = 2 this is the full height. For example, Height 3 puts the two
            // circles 0 and 3 along c from r1.
            double vertHeight = Height / (numberOfCircles - 1); //Calc vertical diff between each circle
            //Circle normalized to (0,0,0)
            List<Vector3d> localCircle = calcCircleVertices(a, b, Radius, Dtheta);
            for (int k = 0; k <= numberOfCircles - 1; k++)
            {
                foreach (Vector3d v in localCircle)//Trans circle to new position
                {
                    // Circle k is shifted k·vertHeight along the unit axis c, so the vertices stay
                    // grouped circle by circle in order.
                    Vector3d trans = v + k * vertHeight * c + r1;
                    localVertices.Add(trans);
                }//Save vertices to array
            }
        }

        public override void UpdateDimensions(double value1, double value2, double value3, double value4)
        {
            _radius = value1;
            _height = value2;
            _dtheta = Utility.deg2rad(value3);
            CalcR1R2R3abc();
            CalcLocalVertices();
            dotsPerCircle = (int)Math.Round((double)localVertices.Count / numberOfCircles);
            setIndices();
        }
        private void setIndices()
        {
            indicesTriangles = new List<int>();
            indicesWireFrame = new List<int>();
            // Each step adds two triangles that join segment i of the first circle to the same
            // segment of the last circle. Example, with dotsPerCircle = 6: i = 0 gives (0, 1, 7)
            // and (0, 6, 7).
            for (int i = 0; i <= dotsPerCircle - 2; i++)
            {
                indicesTriangles.Add(i);
                indicesTriangles.Add(i + 1);
                indicesTriangles.Add(i + 1 + (numberOfCircles - 1) * dotsPerCircle);
                indicesTriangles.Add(i);
                indicesTriangles.Add(i + (numberOfCircles - 1) * dotsPerCircle);
                indicesTriangles.Add(i + 1 + (numberOfCircles - 1) * dotsPerCircle);
            }
            // Closed case: this adds the quad between the last and first vertex of each circle, so
            // the side has no seam gap.
            if (Dtheta == 180)
            {
                indicesTriangles.Add(dotsPerCircle - 1);
                indicesTriangles.Add(0);
                indicesTriangles.Add((numberOfCircles - 1) * dotsPerCircle);
                indicesTriangles.Add(dotsPerCircle - 1);
                indicesTriangles.Add(dotsPerCircle - 1 + (numberOfCircles - 1) * dotsPerCircle);
                indicesTriangles.Add((numberOfCircles - 1) * dotsPerCircle);
            }


            //Add wireframe indices
            for (int j = 0; j <= numberOfCircles - 1; j++)
            {
                for (int i = 0; i <= dotsPerCircle - 1; i++)
                {
                    indicesWireFrame.Add(j * dotsPerCircle + i);
                }
            }
        }

        public override void drawWireframe()
        {
            GL.Color4(WireFrameColor);
            PrimitiveType type;
            // LineLoop joins the last vertex back to the first for a closed circle. An open arc
            // uses LineStrip so that its ends stay unjoined.
            if (Dtheta == 180)
            {
                type = PrimitiveType.LineLoop;
            }
            else
            {
                type = PrimitiveType.LineStrip;
            }
            // i carries over between circles, so each pass draws only the vertices of circle j.
            int i = 0;
            for (int j = 1; j <= numberOfCircles; j++)
            {
                GL.Begin(type);
                while (i < j * dotsPerCircle)
                {
                    GL.Vertex3(localVertices[indicesWireFrame[i]]);
                    i += 1;
                }
                GL.End();
            }

            // An open sector also gets its two straight side edges, joining the start points and
            // the end points of the two circles.
            if (Dtheta != 180)
            {
                GL.Begin(PrimitiveType.Lines);
                GL.Vertex3(localVertices[0]);
                GL.Vertex3(localVertices[dotsPerCircle]);
                GL.Vertex3(localVertices[dotsPerCircle - 1]);
                GL.Vertex3(localVertices[2 * dotsPerCircle - 1]);
                GL.End();
            }
        }
        public void copySharedProperties(ref Cylinder surf)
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

        /// <summary>
        /// The copy is rebuilt from r1, r2 and r3, so its radius, height and frame are derived
        /// again from those points, and the display settings are copied afterwards.
        /// </summary>
        public override Surface clone()
        {
            Cylinder surf;
            surf = new Cylinder(r1, r2, r3, Dtheta, Name);
            copySharedProperties(ref surf);
            return surf;
        }

        protected override void CalcR1R2R3abc()
        {
            // Euler angles in radians. They are applied to the unit x and y axes; c is then their
            // cross product, the rotated z axis.
            Matrix4d matRot = Matrix4d.CreateRotationZ(_psi) * Matrix4d.CreateRotationY(_theta) * Matrix4d.CreateRotationZ(_phi);
            a = Vector3d.Transform(Vector3d.UnitX, matRot);
            b = Vector3d.Transform(Vector3d.UnitY, matRot);
            c = Vector3d.Cross(a, b);
            //Round if there are small deviations that should be zero, eg 1.22 e -16
            Utility.roundvec(ref a, 1e-15);
            Utility.roundvec(ref b, 1e-15);
            Utility.roundvec(ref c, 1e-15);
            r1 = new Vector3d(_x, _y, _z);
            // r2 is the top centre, the height along c from r1; r3 is on the base rim, the radius
            // along a from r1.
            r2 = r1 + _height * c;
            r3 = r1 + _radius * a;
            refFrame = new ReferenceFrame(r1, a, b, c);
        }

        public override void setMeshSize(double mesh_size)
        {
            // The radius times 2·_dtheta is divided by the square root of mesh_size. Example:
            // radius 1, Dtheta 180 (π radians) and mesh_size 0.01 give 6.283 / 0.1 ≈ 62.8, so N1 =
            // 63; with height 2, N2 = 2 / 0.1 = 20.
            N1 = (int)Math.Round(_radius * 2 * _dtheta / Math.Sqrt(mesh_size));
            N2 = (int)Math.Round(_height / Math.Sqrt(mesh_size));
        }
    }
}
