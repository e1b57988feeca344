/*
 * Models a flat surface with an outer outline and a hole, each rectangular (type 1) or circular
 * (type 2), and keeps its vertices in lists ready for OpenGL drawing. The parameters array holds,
 * in order: outer type, inner type, the two outer dimensions and the two inner dimensions. For a
 * circular outline the second dimension is kept in radians internally, while parameters and the
 * Out2/In2 properties use degrees. Every dimension change rebuilds the vertices with
 * CalcLocalVertices and then calls setIndices. setIndices is empty here and filled in by
 * subclasses such as Frame. Drawing, cloning and mesh sizing all read this shared state.
 */
using System;
using System.Collections.Generic;
using Microsoft.VisualBasic;
using OpenTK.Graphics.OpenGL;
using OpenTK;

namespace simtradraw
{
    public class PerforatedPlane : Surface
    {
        #region properties

        /// <summary>
        /// Offsets of the inner and outer outlines before r1 is added; replaced on each
        /// CalcLocalVertices.
        /// </summary>
        protected List<Vector3d> verticesIN = new List<Vector3d>();
        protected List<Vector3d> verticesOUT = new List<Vector3d>();
        /// <summary>
        /// Set by CalcLocalVertices. Outer vertices occupy localVertices from 0 to
        /// numberOfOuterVertices - 1, and inner ones follow.
        /// </summary>
        protected int numberOfOuterVertices;
        protected int numberOfInnerVertices;
        protected int outertype; // 1=rectangular 2=circular
        protected int innertype; // 1=rectangular 2=circular
        /// <summary>
        /// Backing values of the four dimensions; _out2 and _in2 are radians for circular outlines.
        /// </summary>
        private double _out1;
        private double _out2;
        private double _in1;
        private double _in2;
        /// <summary>
        /// Index ranges into localVertices, set by a subclass's setIndices and read by
        /// drawWireframe.
        /// </summary>
        protected int firstOuterPoint;
        protected int firstInnerPoint;
        protected int lastOuterPoint;
        protected int lastInnerPoint;

        public double Out1
        {
            get { return _out1; }
            set
            {
                // An unchanged value skips the rebuild. A new value goes to parameters[2] before
                // the vertices and indices are recomputed.
                if (value != _out1)
                {
                    _out1 = value;
                    parameters[2] = value;
                    CalcLocalVertices();
                    setIndices();
                }
            }
        }

        public double Out2
        {
            get
            {
                // Rectangular outlines return the stored value; any other type converts the stored
                // radians to degrees.
                if (outertype == 1)
                {
                    return _out2;
                }
                else
                {
                    return Utility.rad2deg(_out2);
                }
            }
            set
            {
                // Types other than 1 and 2 fall through both branches, so the assignment is
                // ignored.
                if (outertype == 1)
                {
                    if (value == _out2) return;
                    _out2 = value;
                    parameters[3] = value;
                    CalcLocalVertices();
                    setIndices();
                }
                else if (outertype == 2)
                {
                    // For a circle, the incoming degrees are compared and stored as radians, while
                    // parameters[3] keeps the degrees; e.g. 90 puts about 1.5708 in _out2 and 90
                    // in parameters[3].
                    if (Utility.deg2rad(value) == _out2) return;
                    _out2 = Utility.deg2rad(value);
                    parameters[3] = value;
                    CalcLocalVertices();
                    setIndices();
                }
            }
        }

        public double In1
        {
            get { return _in1; }
            set
            {
                if (value != _in1)
                {
                    _in1 = value;
                    parameters[4] = value;
                    CalcLocalVertices();
                    setIndices();
                }
            }
        }

        /// <summary>
        /// Follows the same unit rules as Out2, applied to the inner outline and parameters[5].
        /// </summary>
        public double In2
        {
            get
            {
                if (innertype == 1)
                {
                    return _in2;
                }
                else
                {
                    return Utility.rad2deg(_in2);
                }
            }
            set
            {
                if (innertype == 1)
                {
                    if (value == _in2) return;
                    _in2 = value;
                    parameters[5] = value;
                    CalcLocalVertices();
                    setIndices();
                }
                else if (innertype == 2)
                {
                    if (Utility.deg2rad(value) == _in2) return;
                    _in2 = Utility.deg2rad(value);
                    parameters[5] = value;
                    CalcLocalVertices();
                    setIndices();
                }
            }
        }
        #endregion

        #region constructors

        public PerforatedPlane(OpenTK.Vector3d r1,
                               OpenTK.Vector3d r2,
                               OpenTK.Vector3d r3,
                               double[] parameters, string name)
            : base()
        {
            type = "perforated";
            this.Name = name;
            this.r1 = r1;
            this.r2 = r2;
            this.r3 = r3;
            // a and b are unit vectors from r1 toward r2 and r3; c = a × b is a unit normal only
            // when a and b are perpendicular.
            a = OpenTK.Vector3d.Normalize(r2 - r1);
            b = OpenTK.Vector3d.Normalize(r3 - r1);
            c = OpenTK.Vector3d.Cross(a, b);
            this.parameters = parameters;
            // Types are held as doubles in parameters and are rounded to int, so 2.0 gives 2.
            outertype = (int)Math.Round(this.parameters[0]);
            innertype = (int)Math.Round(this.parameters[1]);

            _out1 = this.parameters[2];
            if (outertype == 1)
            {
                _out2 = this.parameters[3];
            }
            else
            {
                _out2 = Utility.deg2rad(this.parameters[3]);
            }
            _in1 = this.parameters[4];
            if (innertype == 1)
            {
                _in2 = this.parameters[5];
            }
            else
            {
                _in2 = Utility.deg2rad(this.parameters[5]);
            }

            // Axes and dimensions are set before CalcLocalVertices, which reads them. setIndices
            // comes last because it reads the vertex counts.
            CalcPosAndOri();
            refFrame = new ReferenceFrame(r1, a, b, c);
            CalcLocalVertices();
            setIndices();
        }

        public PerforatedPlane(double x, double y, double z,
                               double phi, double theta, double psi,
                               double[] parameters, string name)
            : base()
        {
            type = "perforated";
            this.Name = name;
            this._x = x;
            this._y = y;
            this._z = z;
            // Angles arrive in degrees and are kept in radians for CalcR1R2R3abc.
            _phi = Utility.deg2rad(phi);
            _theta = Utility.deg2rad(theta);
            _psi = Utility.deg2rad(psi);
            this.parameters = parameters;
            outertype = (int)Math.Round(this.parameters[0]);
            innertype = (int)Math.Round(this.parameters[1]);

            _out1 = this.parameters[2];
            if (outertype == 1)
            {
                _out2 = this.parameters[3];
            }
            else
            {
                _out2 = Utility.deg2rad(this.parameters[3]);
            }
            _in1 = this.parameters[4];
            if (innertype == 1)
            {
                _in2 = this.parameters[5];
            }
            else
            {
                _in2 = Utility.deg2rad(this.parameters[5]);
            }
            // Runs after the dimensions are parsed, because r2 and r3 are placed using Out1 and
            // Out2.
            CalcR1R2R3abc();
            CalcLocalVertices();
            setIndices();
        }
        #endregion

        #region methods

        public override void CalcLocalVertices()
        {
            localVertices = new List<Vector3d>();
            verticesIN = new List<Vector3d>();
            verticesOUT = new List<Vector3d>();
            // Matching types build both outlines directly. Mixed types are built only when In2 or
            // Out2, read in degrees through the getters, is 180; otherwise the lists stay empty.
            if (outertype == 1 && innertype == 1)
            {
                verticesOUT = calcRectangleVertices(a, b, Out1, Out2);
                verticesIN = calcRectangleVertices(a, b, In1, In2);
            }
            else if (outertype == 2 && innertype == 2)
            {
                verticesOUT = calcCircleVertices(a, b, Out1, Out2);
                verticesIN = calcCircleVertices(a, b, In1, In2);
            }
            else if (outertype == 1 && innertype == 2)
            {
                // If In2 is not 180 and Out2 exceeds In1, a message box is shown and the method
                // returns. If neither holds, the lists stay empty and both counts end as zero.
                if (In2 == 180)
                {
                    verticesOUT = calcRectangleVertices(a, b, Out1, Out2);
                    verticesIN = calcCircleVertices(a, b, In1, In2);
                }
                else if (Out2 > In1)
                {
                    Interaction.MsgBox("da goa nie goan wi");
                    // Returns with localVertices empty, so both counts are set to zero first.
                    numberOfInnerVertices = 0;
                    numberOfOuterVertices = 0;
                    return;
                }
            }
            else if (outertype == 2 && innertype == 1)
            {
                if (Out2 == 180)
                {
                    verticesOUT = calcCircleVertices(a, b, Out1, Out2);
                    verticesIN = calcRectangleVertices(a, b, In1, In2);
                }
            }

            // Outer vertices are added before inner ones, each shifted by r1. This fixes the index
            // layout that setIndices relies on.
            foreach (Vector3d vert in verticesOUT)
            {
                localVertices.Add(vert + r1);
            }
            foreach (Vector3d vert in verticesIN)
            {
                localVertices.Add(vert + r1);
            }

            numberOfInnerVertices = verticesIN.Count;
            numberOfOuterVertices = verticesOUT.Count;
        }

        /// <summary>
        /// Takes the second dimensions in degrees for circular outlines and stores them as radians.
        /// It then replaces parameters with a new six-entry array holding the types and the values
        /// as given.
        /// </summary>
        public override void UpdateDimensions(double value1, double value2, double value3, double value4)
        {
            _out1 = value1;
            if (outertype == 2)
            {
                _out2 = Utility.deg2rad(value2);
            }
            else
            {
                _out2 = value2;
            }
            _in1 = value3;
            if (innertype == 2)
            {
                _in2 = Utility.deg2rad(value4);
            }
            else
            {
                _in2 = value4;
            }
            parameters = new double[] { outertype, innertype, value1, value2, value3, value4 };
            CalcLocalVertices();
            setIndices();
        }

        protected virtual void setIndices()
        {
        }

        public override void drawTriangles()
        {
            base.drawTriangles();
        }

        /// <summary>
        /// Draws the outer and inner outlines as two separate closed line loops. Vertex numbers are
        /// read through indicesWireFrame, so a subclass's setIndices must have filled that list and
        /// the first/last ranges.
        /// </summary>
        public override void drawWireframe()
        {
            GL.Color4(WireFrameColor);
            GL.Begin(PrimitiveType.LineLoop);
            for (int i = firstOuterPoint; i <= lastOuterPoint; i++)
            {
                GL.Vertex3(localVertices[indicesWireFrame[i]]);
            }
            GL.End();

            GL.Begin(PrimitiveType.LineLoop);
            for (int i = firstInnerPoint; i <= lastInnerPoint; i++)
            {
                GL.Vertex3(localVertices[indicesWireFrame[i]]);
            }
            GL.End();
        }

        public void copySharedProperties(ref PerforatedPlane surf)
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
            PerforatedPlane copy;
            // With its own parameter array, the copy's dimension setters write into that array
            // rather than into this plane's.
            copy = new PerforatedPlane(r1, r2, r3, (double[])parameters.Clone(), Name);
            copySharedProperties(ref copy);
            return copy;
        }

        protected override void CalcR1R2R3abc()
        {
            // The product of Z, Y and Z rotations by psi, theta and phi gives the orientation. a
            // and b are the rotated X and Y axes, and c is their cross product.
            Matrix4d mat = Matrix4d.CreateRotationZ(_psi) * Matrix4d.CreateRotationY(_theta) * Matrix4d.CreateRotationZ(_phi);
            a = Vector3d.Transform(Vector3d.UnitX, mat);
            b = Vector3d.Transform(Vector3d.UnitY, mat);
            c = Vector3d.Cross(a, b);

            Utility.roundvec(ref a, 1.0E-15);
            Utility.roundvec(ref b, 1.0E-15);
            Utility.roundvec(ref c, 1.0E-15);

            // r2 and r3 lie Out1 along a and Out2 along b from the position r1.
            r1 = new Vector3d(_x, _y, _z);
            r2 = r1 + Out1 * a;
            r3 = r1 + Out2 * b;

            refFrame = new ReferenceFrame(r1, a, b, c);
        }
        #endregion

        public override void setMeshSize(double mesh_size)
        {
            // N1 is the floor of 2·out1/√mesh_size, and N2 scales N1 by out2/out1; e.g. out1 = 10,
            // out2 = 5, mesh_size = 4 gives N1 = 10 and N2 = 5. For a circular outline, _out2 is
            // in radians here.
            N1 = (int)Math.Round(Math.Floor(2.0 * _out1 / Math.Sqrt(mesh_size)));
            N2 = (int)Math.Round(2.0 * _out2 * N1 / (2.0 * _out1));
        }
    }
}
