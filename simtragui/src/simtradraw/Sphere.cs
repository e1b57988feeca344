/*
 * Builds and draws a sphere, or a cap or sector of one, as a mesh of one-degree latitude circles
 * around a pole axis. The geometry comes either from three points or from a position with ZYZ
 * Euler angles. Both routes set the frame a, b, c and then run CalcLocalVertices, setIndices and
 * calcIndexBounds in that order, because each step reads what the one before produced. The vertex
 * list holds the top pole, then each latitude circle in turn, then the bottom pole for a full
 * sphere. drawTriangles reads the index list in three runs: top fan, bands between circles, and
 * bottom fan.
 */
using System;
using System.Collections.Generic;
using OpenTK;
using OpenTK.Graphics;
using System.Windows.Forms;
using System.Drawing;
using OpenTK.Graphics.OpenGL;

namespace simtradraw
{
    public class Sphere : Surface
    {
        /// <summary>
        /// Polar extent in radians, measured from the top pole and exposed in degrees through
        /// Dtheta; 180 degrees closes the mesh at a bottom pole.
        /// </summary>
        private double _dtheta;
        /// <summary>
        /// One circle per whole degree of Dtheta, capped at 179 for a full sphere.
        /// </summary>
        internal int numberOfLatitudeCircles;
        internal int dotsPerCircle; // number of dots per circle including last and first
        /// <summary>
        /// Half-width of each circle in radians; circles span -Dphi to +Dphi, so 180 degrees gives
        /// a full ring.
        /// </summary>
        private double _dphi;
        private double _radius;

        /// <summary>
        /// Positions in indicesTriangles where the top fan and the band triangles end.
        /// </summary>
        private int imax1, imax2, lastIndexTopFan, lastIndexLatCircles;

        public double Radius
        {
            get { return _radius; }
            // r2 and r3 lie one radius from r1, so the frame points are rebuilt before the
            // vertices. The indices stay valid because the vertex count depends only on Dtheta and
            // Dphi.
            set 
            {
                _radius = value;
                CalcR1R2R3abc();
                CalcLocalVertices();
            }
        }

        public double Dtheta
        {
            get { return Utility.rad2deg(_dtheta); }
            set 
            {
                // A new angle changes how many circles and dots exist, so vertices, indices and
                // bounds are all rebuilt; an unchanged value skips the work.
                if (Utility.deg2rad(value) != _dtheta)
                {
                    _dtheta = Utility.deg2rad(value);
                    CalcLocalVertices();
                    // The index boundaries used by drawTriangles are recomputed after the indices.
                    setIndices();
                    calcIndexBounds();
                }
            }
        }

        public double Dphi
        {
            get { return Utility.rad2deg(_dphi); }
            set 
            {
                if (Utility.deg2rad(value) != _dphi)
                {
                    _dphi = Utility.deg2rad(value);
                    CalcLocalVertices();
                    setIndices();
                    calcIndexBounds();
                }
            }
        }

        /// <summary>
        /// r1 is the centre and r2 the top pole point, so the radius is |r2 - r1|. r3 fixes the
        /// direction a in which each circle's middle point lies. The angles are given in degrees.
        /// </summary>
        public Sphere(Vector3d r1, Vector3d r2, Vector3d r3, double dtheta, double dphi, string name)
        {
            type = "sphere";

            this.r1 = r1;
            this.r2 = r2;
            this.r3 = r3;
            a = r3 - r1;
            c = r2 - r1;

            _radius = c.Length;
            _dtheta = Utility.deg2rad(dtheta);
            _dphi = Utility.deg2rad(dphi);
            Name = name;
            this.parameters = new double[2] {Dtheta, Dphi};

            // Normalize a, b and c:
            a = Vector3d.Normalize(a);
            c = Vector3d.Normalize(c);
            // b = c × a completes the frame. a is only normalised, so r3 - r1 should be
            // perpendicular to r2 - r1 for the frame to be orthonormal.
            b = Vector3d.Cross(c, a);
            
            // Derives X, Y, Z and the Euler angles from r1 and the frame, so the position and
            // orientation properties match the given points.
            CalcPosAndOri();
            refFrame = new ReferenceFrame(r1, a, b, c);

            CalcLocalVertices();
            setIndices();

            calcIndexBounds();
        }

        public Sphere(double x, double y, double z, double phi, double theta, double psi, double radius, double dtheta, double dphi, string name)
        {
            type = "sphere";
            this._x = x;
            this._y = y;
            this._z = z;
            this._phi = Utility.deg2rad(phi);
            this._theta = Utility.deg2rad(theta);
            this._psi = Utility.deg2rad(psi);
            this._radius = radius;
            this._dtheta = Utility.deg2rad(dtheta);
            this._dphi = Utility.deg2rad(dphi);

            // Derives the frame and r1, r2, r3 from the position and angle fields set above.
            CalcR1R2R3abc();
            this.parameters = new double[2] { Dtheta, Dphi };

            CalcLocalVertices();
            setIndices();

            calcIndexBounds();



            this.Name = name;
            visible = true;
        }
        
        /// <summary>
        /// Places the top pole at r1 + Radius·c. Then, for each latitude from 1 degree up to Dtheta
        /// (179 for a full sphere), it adds a circle lifted Radius·cos(latitude) along c with
        /// radius Radius·sin(latitude). Circle k occupies indices (k-1)·dotsPerCircle + 1 to
        /// k·dotsPerCircle. Example: Dtheta 90 and Dphi 30 give 90 circles of 61 points, the last
        /// one on the equator.
        /// </summary>
        public override void CalcLocalVertices()
        {
            localVertices = new List<Vector3d>();
            List<Vector3d> circleVertices = new List<Vector3d>();

            localVertices.Add(r1 + Radius * c);
            double circlestart = 1;

            double theta1, theta2;
            if (Dtheta == 180)
            {
                theta2 = 179;
                numberOfLatitudeCircles = 179;
            }
            else
            {
                theta2 = Dtheta;
                numberOfLatitudeCircles = (int)Math.Floor(Dtheta);
            }

            double thetastop = theta2;
            double dtheta = circlestart;
            // The loop variable is the latitude in degrees; theta1 and theta2 hold a height and a
            // circle radius, not angles.
            for (; dtheta <= thetastop; dtheta++)
            {
                theta1 = Math.Sin(Math.PI / 2 - Utility.deg2rad(dtheta)) * Radius;
                theta2 = Math.Cos(Math.PI / 2 - Utility.deg2rad(dtheta)) * Radius;

                circleVertices = calcCircleVertices(a, b, theta2, Dphi);

                foreach (Vector3d v in circleVertices)
                {
                    Vector3d temp = v + theta1 * c + r1;
                    localVertices.Add(temp);
                }
            }
            // The 179th circle stops one degree short of the bottom, so the bottom pole is
            // appended after it.
            if (Dtheta == 180)
                localVertices.Add(r1 - Radius * c);
    
            // Taken from the last circle built; if Dtheta is below 1, no circle is built and this
            // is 0.
            dotsPerCircle = circleVertices.Count;
        }

        public override void UpdateDimensions(double value1, double value2, double value3, double value4)
        {
            _radius = value1;
            _dtheta = Utility.deg2rad(value2);
            _dphi = Utility.deg2rad(value3);
            
            CalcR1R2R3abc();
            CalcLocalVertices();
            setIndices();

            calcIndexBounds();
        }

        /// <summary>
        /// Must run after setIndices and mirror its counts. The top fan holds the pole and the
        /// first circle, plus one closing entry when Dphi is 180. Each band adds 6 indices per
        /// quad. Example: Dphi 30 and Dtheta 90 give lastIndexTopFan 61 and lastIndexLatCircles 61
        /// + 89·60·6 = 32101.
        /// </summary>
        private void calcIndexBounds()
        {
            if (Dphi == 180)
            {
                lastIndexTopFan = dotsPerCircle + 1;
                lastIndexLatCircles = lastIndexTopFan + ((numberOfLatitudeCircles - 1) * dotsPerCircle) * 6;
            }
            else
            {
                lastIndexTopFan = dotsPerCircle;
                lastIndexLatCircles = lastIndexTopFan + ((numberOfLatitudeCircles - 1) * (dotsPerCircle - 1)) * 6;
            }
        }

        /// <summary>
        /// The index arithmetic relies on the vertex layout from CalcLocalVertices: pole at 0, then
        /// circles of dotsPerCircle each.
        /// </summary>
        private void setIndices()
        {
            int j = 0;

            indicesTriangles = new List<int>();
            indicesWireFrame = new List<int>();

            // Top fan: the pole at 0 followed by every vertex of the first circle.
            for (int i = 0; i <= dotsPerCircle; i++)
                indicesTriangles.Add(i);

            // Repeats the first circle vertex so the fan closes around a full ring.
            if (Dphi == 180)
                indicesTriangles.Add(1);

            for (int n = 1; n <= numberOfLatitudeCircles - 1; n++)
            {
                // startindex is the first vertex of circle n; the same position on circle n+1 is
                // dotsPerCircle further on.
                int startindex = ((n - 1) * dotsPerCircle) + 1;

                for (int i = 0; i <= dotsPerCircle - 2; i++)
                {
                    // Each quad formed by j, j + 1 and the two vertices below them is split into
                    // two triangles.
                    j = startindex + (i);
                    indicesTriangles.Add(j);
                    indicesTriangles.Add(j + 1);
                    indicesTriangles.Add(j + 1 + dotsPerCircle);                    
                
                    indicesTriangles.Add(j);
                    indicesTriangles.Add(j + dotsPerCircle);                    
                    indicesTriangles.Add(j + dotsPerCircle + 1);
                }
                if (Dphi == 180)
                {
                    // After the loop, j is the second-to-last vertex of the circle, so j + 1 is
                    // the last one. This extra quad joins it back to startindex.
                    j = j + 1;
                    indicesTriangles.Add(j);
                    indicesTriangles.Add(startindex);
                    indicesTriangles.Add(startindex + dotsPerCircle);
                
                    indicesTriangles.Add(j);
                    indicesTriangles.Add(j + dotsPerCircle);
                    indicesTriangles.Add(startindex + dotsPerCircle);
                }
            }

            if (Dtheta == 180)
            {
                // Bottom fan: the bottom pole, then the last circle from its last vertex back to
                // its first, then the last vertex once more to close the fan.
                int temp = localVertices.Count - 1;
                int bound = (numberOfLatitudeCircles - 1) * dotsPerCircle + 1;

                for (int i = temp; i >= bound; i-=1)
                {
                    indicesTriangles.Add(i);                    
                }

                indicesTriangles.Add(localVertices.Count - 2);
            }

            // A ring cap that stops short of the bottom pole is outlined by its rim, the last
            // circle. A full ring reaching the bottom pole gets no wireframe indices.
            if (Dphi == 180 && Dtheta != 180)
            {
                j = (numberOfLatitudeCircles - 1) * dotsPerCircle + 1;
                for (; j <= numberOfLatitudeCircles * dotsPerCircle; j++)
                    indicesWireFrame.Add(j);
            }

            // A sector is outlined as one closed path. It starts at the pole, goes down the first
            // vertex of each circle, then along the last circle or through the bottom pole, and
            // returns up the last vertex of each circle to 0.
            if (Dphi != 180)
            {
                j = 0;
                indicesWireFrame.Add(j);
                indicesWireFrame.Add(++j);
                while (j < ((numberOfLatitudeCircles - 1) * dotsPerCircle) + 1)
                { 
                    j += dotsPerCircle;
                    indicesWireFrame.Add(j);
                }

                if (Dtheta != 180)
                {
                    while (j < localVertices.Count - 1)
                    {
                        indicesWireFrame.Add(++j);
                    }
                }
                else
                {
                    // j is the first vertex of the last circle, so adding dotsPerCircle reaches
                    // the bottom pole. The decrement then steps back to that circle's last vertex.
                    j += dotsPerCircle;
                    indicesWireFrame.Add(j);
                    indicesWireFrame.Add(--j);
                }

                // Subtracting dotsPerCircle from a circle's last vertex gives the previous
                // circle's last vertex, ending at 0.
                while (j > 0)
                {
                    j -= dotsPerCircle;
                    indicesWireFrame.Add(j);
                }
            }
        }

        /// <summary>
        /// Draws the three runs split by calcIndexBounds, so those bounds must match the current
        /// index list. A colour with alpha below 255 turns on blending and stops depth writes, so
        /// the translucent surface does not hide what lies behind it; both are restored at the end.
        /// </summary>
        public override void drawTriangles()
        {
            GL.Color4(Color);
            if( this.Color.A < 255 )
            {
                GL.Enable( EnableCap.Blend );
                GL.DepthMask( false );
            }

            // Draw the fan at the top:
            GL.Begin(PrimitiveType.TriangleFan);            
            for(int i=0; i<=lastIndexTopFan; i++)
                GL.Vertex3(localVertices[indicesTriangles[i]]);            
            GL.End();

            // Draw the latitude circles:
            GL.Begin(PrimitiveType.Triangles);
            for (int i = lastIndexTopFan + 1; i <= lastIndexLatCircles; i += 3)
            {
                GL.Vertex3(localVertices[indicesTriangles[i]]);
                GL.Vertex3(localVertices[indicesTriangles[i + 1]]);
                GL.Vertex3(localVertices[indicesTriangles[i + 2]]);
            }
            GL.End();

            if (Dtheta == 180)
            {
                // Draw the fan at the bottom:
                GL.Begin(PrimitiveType.TriangleFan);

                // The bottom fan is everything after the band triangles.
                for (int i = lastIndexLatCircles + 1; i <= indicesTriangles.Count - 1; i++)
                    GL.Vertex3(localVertices[indicesTriangles[i]]);
                GL.End();
            }

            if( this.Color.A < 255 )
            {
                GL.Disable( EnableCap.Blend );
                GL.DepthMask( true );
            }
        }

        public override void drawWireframe()
        {
            base.drawWireframe();            
        }

        /// <summary>
        /// Copies colours, output settings and the reference-frame flag; geometry is not touched.
        /// </summary>
        public void copySharedProperties(ref Sphere surf)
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

        public override Surface clone()
        {
            // Rebuilding from the points and angles gives the copy its own vertex and index lists.
            Sphere surf = new Sphere(r1, r2, r3, Dtheta, Dphi, Name);
            copySharedProperties(ref surf);

            return surf;
        }

        protected override void CalcR1R2R3abc()
        {
            // a and b are the rotated x and y axes, and c = a × b is the pole axis. r2 and r3 are
            // then the points one radius along c and along a, the same points the three-point
            // constructor takes.
            Matrix4d rotmat = Matrix4d.CreateRotationZ(_psi) * Matrix4d.CreateRotationY(_theta) * Matrix4d.CreateRotationZ(_phi);
            a = Vector3d.Transform(Vector3d.UnitX, rotmat);
            b = Vector3d.Transform(Vector3d.UnitY, rotmat);
            c = Vector3d.Cross(a, b);
            Utility.roundvec(ref a, 1E-15);
            Utility.roundvec(ref b, 1E-15);
            Utility.roundvec(ref c, 1E-15);

            r1 = new Vector3d(_x, _y, _z);
            r2 = r1 + _radius * c;
            r3 = r1 + _radius * a;

            refFrame = new ReferenceFrame(r1, a, b, c);
        }

        public override void setMeshSize(double mesh_size)
        {
            
        }
    }
}
