/*
 * Builds and draws a cone, or a cone sector, as an OpenTK surface from two rings of vertices: a
 * small ring around r1 and a large ring one height further along the axis c. Geometry comes either
 * from three points (r1 the small-end centre, r2 the large-end centre, r3 on the large rim) or
 * from a position, Euler angles in degrees and explicit dimensions. Each geometry change runs the
 * same chain: frame and points, then CalcLocalVertices, then dotsPerCircle, then setIndices. A
 * small radius of zero collapses the small ring to the apex r1, which switches vertex building,
 * indexing and drawing to their apex paths. A Dtheta of 180 marks the closed case: it adds a
 * closing quad and draws the rings as loops.
 */
using System;
using System.Collections.Generic;
using OpenTK;
using OpenTK.Graphics.OpenGL;

namespace simtradraw
{
    public class Cone : Surface
    {
        private double _smallRadius;
        private double _largeRadius;
        private double _height;
        /// <summary>
        /// Stored in radians; the Dtheta property converts to and from degrees, and every
        /// closed-case test compares that degree value with exactly 180.
        /// </summary>
        private double _dtheta;
        /// <summary>
        /// Derived rather than set: the vertex count divided by numberOfCircles, rounded. It must
        /// be recomputed after each CalcLocalVertices and before setIndices, which reads it.
        /// </summary>
        int dotsPerCircle;
        int numberOfCircles;

        //parameters
        public double SmallRadius
        {
            get { return _smallRadius; }
            set
            {
                _smallRadius = value;
                CalcLocalVertices();
                // The vertex count may change with the radius (for example when it becomes zero),
                // so dotsPerCircle and the indices are rebuilt in this order.
                dotsPerCircle = (int)Math.Round((double)localVertices.Count / numberOfCircles);
                setIndices();
            }
        }
        public double LargeRadius
        {
            get { return _largeRadius; }
            set
            {
                _largeRadius = value;
                // The frame is rebuilt first so that r3 reflects the new radius before the
                // vertices are placed.
                CalcR1R2R3abc();
                CalcLocalVertices();
            }
        }
        public double Height
        {
            get { return _height; }
            set
            {
                _height = value;
                CalcR1R2R3abc();
                CalcLocalVertices();
            }
        }
        public double Dtheta
        {
            get { return Utility.rad2deg(_dtheta); }
            set
            {
                _dtheta = Utility.deg2rad(value);
                CalcLocalVertices();
                dotsPerCircle = (int)Math.Round((double)localVertices.Count / numberOfCircles);
                setIndices();
            }
        }


        /// <summary>
        /// From points: a runs from the large-end centre r2 to the rim point r3, and c runs from r1
        /// to r2, so their lengths give the large radius and the height before both are normalized.
        /// </summary>
        public Cone(Vector3d r1, Vector3d r2, Vector3d r3, double smallRadius, double dtheta, string name)
        {
            numberOfCircles = 2;

            type = "cone";
            this.r1 = r1;
            this.r2 = r2;
            this.r3 = r3;
            a = r3 - r2;
            c = r2 - r1; //Direction of height
            _smallRadius = smallRadius;
            _largeRadius = a.Length;
            _height = c.Length;
            _dtheta = Utility.deg2rad(dtheta);
            Name = name;
            // Captures SmallRadius and Dtheta (in degrees) as they read at this moment.
            parameters = new double[] { SmallRadius, Dtheta };

            //Coordinate system
            a = Vector3d.Normalize(a);
            c = Vector3d.Normalize(c);
            // b = c × a completes the frame. When a is perpendicular to c, (a, b, c) is a
            // right-handed orthonormal basis.
            b = Vector3d.Cross(c, a);
            CalcPosAndOri();

            refFrame = new ReferenceFrame(r1, a, b, c);

            visible = true;

            //Vertex arrays
            CalcLocalVertices();
            dotsPerCircle = (int)Math.Round((double)localVertices.Count / numberOfCircles);
            setIndices();

        }

        /// <summary>
        /// From a pose: the angles are given in degrees. CalcR1R2R3abc has to run before
        /// CalcLocalVertices because the vertices are built from r1, a, b and c.
        /// </summary>
        public Cone(double x, double y, double z, double phi, double theta, double psi, double smallRadius, double largeRadius, double height, double dtheta, string name)
        {
            //same as before
            numberOfCircles = 2;
            type = "cone";
            _x = x;
            _y = y;
            _z = z;
            _phi = Utility.deg2rad(phi);
            _theta = Utility.deg2rad(theta);
            _psi = Utility.deg2rad(psi);
            _largeRadius = largeRadius;
            _smallRadius = smallRadius;
            _height = height;
            _dtheta = Utility.deg2rad(dtheta);

            CalcR1R2R3abc();
            parameters = new double[] { SmallRadius, Dtheta };

            CalcLocalVertices();
            dotsPerCircle = (int)Math.Round((double)localVertices.Count / numberOfCircles);
            setIndices();

            Name = name;
            visible = true;
        }


        public override void CalcLocalVertices()
        {

            localVertices = new List<Vector3d>();
            // Vertex layout: first the small ring (or only the point r1), then the large ring.
            // setIndices and drawWireframe expect the large ring to start at index dotsPerCircle.
            if (SmallRadius == 0)
            {
                localVertices.Add(r1);
            }
            else
            {
                List<Vector3d> localCircleSmallR = calcCircleVertices(a, b, SmallRadius, Dtheta); //Get normalized, small circle
                foreach (Vector3d v in localCircleSmallR)//Trans small circle to new position
                {
                    Vector3d trans = v + r1;
                    localVertices.Add(trans);
                }//Save vertices to array
            }

            List<Vector3d> localCircleLargeR = calcCircleVertices(a, b, LargeRadius, Dtheta); //Get normalized, large circle
            foreach (Vector3d v in localCircleLargeR)
            {
                // The large ring is offset by Height along the unit axis c from the small-end
                // centre r1.
                Vector3d trans = v + Height * c + r1;
                localVertices.Add(trans);
            }//Save vertices to array

        }

        public override void UpdateDimensions(double value1, double value2, double value3, double value4)
        {
            _smallRadius = value1;
            _largeRadius = value2;
            _height = value3;
            _dtheta = Utility.deg2rad(value4);
            CalcR1R2R3abc();
            CalcLocalVertices();
            dotsPerCircle = (int)Math.Round((double)localVertices.Count / numberOfCircles);
            setIndices();
        }
        private void setIndices()
        {
            indicesTriangles = new List<int>();
            indicesWireFrame = new List<int>();
            // Apex case: the indices simply list every vertex in order, the apex first and then
            // the rim. The ring-to-ring quads below are skipped.
            if (SmallRadius == 0)
            {
                for (int i = 0; i <= localVertices.Count - 1; i++)
                {
                    indicesTriangles.Add(i);
                    indicesWireFrame.Add(i);
                }
                return;
            }
            // Each step adds two triangles that join a segment of the small ring to the matching
            // segment of the large ring. Example, with dotsPerCircle = 4: i = 0 gives (0, 1, 5)
            // and (0, 4, 5).
            for (int i = 0; i <= dotsPerCircle - 2; i++)
            {
                indicesTriangles.Add(i);
                indicesTriangles.Add(i + 1);
                indicesTriangles.Add(i + 1 + (numberOfCircles - 1) * dotsPerCircle);
                indicesTriangles.Add(i);
                indicesTriangles.Add(i + (numberOfCircles - 1) * dotsPerCircle);
                indicesTriangles.Add(i + 1 + (numberOfCircles - 1) * dotsPerCircle);
            }
            // Closed case: this adds the quad between the last and first vertex of each ring. With
            // dotsPerCircle = 4 it gives (3, 0, 4) and (3, 7, 4).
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
        public override void drawTriangles()
        {

            // With an apex, the whole vertex list (apex first) goes to drawSolidCircle instead of
            // the base index-based drawing.
            if (SmallRadius == 0)
            {
                drawSolidCircle(localVertices);
                return;
            }
            base.drawTriangles();

        }

        public override void drawWireframe()
        {
            GL.Color4(WireFrameColor);
            // Closed apex cone: the apex is drawn as a single point and the rim as a loop,
            // skipping index 0.
            if (SmallRadius == 0 && Dtheta == 180)
            {

                GL.Begin(PrimitiveType.Points);
                GL.Vertex3(localVertices[indicesWireFrame[0]]);
                GL.End();

                GL.Begin(PrimitiveType.LineLoop);
                for (int k = 1; k <= indicesWireFrame.Count - 1; k++)
                {

                    GL.Vertex3(localVertices[indicesWireFrame[k]]);
                }
                GL.End();
                return;
            }
            // Open apex cone: the loop includes the apex, so it draws the arc plus the two edges
            // back to r1, which outlines the sector.
            if (SmallRadius == 0 && Dtheta != 180)
            {
                GL.Begin(PrimitiveType.LineLoop);
                for (int k = 0; k <= indicesWireFrame.Count - 1; k++)
                {
                    GL.Vertex3(localVertices[indicesWireFrame[k]]);
                }
                GL.End();
                return;
            }
            PrimitiveType type;
            if (Dtheta == 180)
            {
                type = PrimitiveType.LineLoop;
            } //If around is full circle, then linestrip will only draw to last vertex and there will be a hole
            else
            {
                type = PrimitiveType.LineStrip;
            }
            // i carries over between rings, so the second pass starts at dotsPerCircle and draws
            // only the large ring.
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

            // An open sector also gets its two straight edges: ring start to ring start (0 to
            // dotsPerCircle) and ring end to ring end (dotsPerCircle − 1 to 2·dotsPerCircle − 1).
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

        public void copySharedProperties(ref Cone surf)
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
        /// The copy is rebuilt from r1, r2 and r3, so its frame and large radius are derived again
        /// from those points, and the display settings are copied afterwards.
        /// </summary>
        public override Surface clone()
        {
            Cone surf;
            surf = new Cone(r1, r2, r3, SmallRadius, Dtheta, Name);
            copySharedProperties(ref surf);
            return surf;
        }

        protected override void CalcR1R2R3abc()
        {
            // Euler angles in radians. The result is applied to the unit x and y axes to get the
            // frame.
            Matrix4d matRot = Matrix4d.CreateRotationZ(_psi) * Matrix4d.CreateRotationY(_theta) * Matrix4d.CreateRotationZ(_phi);

            a = Vector3d.Transform(Vector3d.UnitX, matRot);
            b = Vector3d.Transform(Vector3d.UnitY, matRot);
            // a and b are the rotated unit x and y, so their cross product is the rotated z axis
            // and serves as the cone axis.
            c = Vector3d.Cross(a, b);

            //Round if there are small deviations that should be zero, eg 1.22e-16
            Utility.roundvec(ref a, 1e-15);
            Utility.roundvec(ref b, 1e-15);
            Utility.roundvec(ref c, 1e-15);
            r1 = new Vector3d(_x, _y, _z);
            r2 = r1 + Height * c;
            // r2 is the large-end centre, Height along c from r1; r3 lies LargeRadius along a from
            // r2.
            r3 = r1 + Height * c + LargeRadius * a; //Might not be same as radius to cicumference

            refFrame = new ReferenceFrame(r1, a, b, c);
        }

        public override void setMeshSize(double mesh_size)
        {
        }
    }
}
