/*
 * Base for drawable surfaces. It holds the defining points r1, r2, r3, the frame a, b, c, a vertex
 * list with triangle and wireframe index lists, and display and output settings. Subclasses fill
 * the vertices and indices. The position and orientation setters call CalcR1R2R3abc before
 * CalcLocalVertices, so the vertices are built from an updated frame. Drawing uses immediate-mode
 * OpenGL over the index lists, and ToString writes the surface as a text block.
 */
using System;
using System.Collections.Generic;
using OpenTK;
using System.Windows.Forms;
using System.Drawing;
using System.Text;
using OpenTK.Graphics.OpenGL;

namespace simtradraw
{
    public abstract class Surface
    {
        private string _Name;

        #region properties
        public string Name 
        { 
            get{ return _Name; }
            set{ _Name = value; }
        }
        #endregion

        /// <summary>
        /// Type tag set by each subclass and returned by getSurfaceType.
        /// </summary>
        protected string type;
        public Vector3d r1, r2, r3;
        protected Vector3d a, b, c;
        public double[] parameters;
        protected List<Vector3d> localVertices;
        protected List<Vector3d> globalVertices;
        /// <summary>
        /// Index runs into localVertices: triangles or fans for the fill, and one closed outline
        /// for the wireframe.
        /// </summary>
        protected List<int> indicesTriangles;
        protected List<int> indicesWireFrame;
        public bool visible;

        private ReferenceFrame _refFrame;
        private bool _showRefFrame;
        private Color _DefaultColor;
        private Color _HighlightColor;
        private Color _Color;
        private Color _WireFrameDefaultColor;
        private Color _WireFrameHighlightColor;
        private Color _WireFrameColor;

        #region properties
        public ReferenceFrame refFrame 
        { 
            get{return _refFrame;} 
            set{_refFrame = value;}
        }

        public bool showRefFrame 
        { 
            get{return _showRefFrame;}
            set{_showRefFrame = value;}
        }
        
        public Color DefaultColor 
        { 
            get{return _DefaultColor;}
            set{_DefaultColor = value;}
        }
        
        public Color HighlightColor 
        { 
            get{return _HighlightColor;}
            set{_HighlightColor = value;}
        }
        
        public Color Color 
        { 
            get{return _Color;}
            set{_Color = value;}
        }
        
        public Color WireFrameDefaultColor 
        { 
            get{return _WireFrameDefaultColor;}
            set{_WireFrameDefaultColor = value;}
        }
        
        public Color WireFrameHighlightColor 
        { 
            get{return _WireFrameHighlightColor;}
            set{_WireFrameHighlightColor = value;}
        }
        
        public Color WireFrameColor 
        { 
            get{return _WireFrameColor;}
            set{_WireFrameColor = value;}
        }
        #endregion

        public Matrix4d modelmatrix;
        public Matrix4d viewprojectionmatrix;
        public Matrix4d modelviewprojectionmatrix;
       
        #region properties
        private bool _saveDep;
        public bool saveDep 
        { 
            get{return _saveDep;}
            set{_saveDep = value;}
        }
        
        private int _N1;
        public int N1
        {
            get { return _N1; }
            set
            {

                // Values of zero or below are stored as 1, so 0 and -5 both become 1.
                if (value <= 0)
                    _N1 = 1;
                else
                    _N1 = value;
            }
        }

        private int _N2;
        public int N2
        {
            get { return _N2; }
            set
            {
                if (value <= 0)
                    _N2 = 1;
                else
                    _N2 = value;
            }
        }

        private bool _saveIndividualParticalData;
        public bool saveIndividualParticalData 
        { 
            get{return _saveIndividualParticalData;}
            set{_saveIndividualParticalData = value;}
        }
        #endregion

        /// <summary>
        /// Quantities written by ToString after a saveDep record, in the fixed order used there.
        /// </summary>
        public bool SaveN = true;
        public bool SaveColl = true;
        public bool SaveEnergy = true;
        public bool SaveScatAngle = false;
        public bool SaveLaunchHit = false;
        public bool SaveCosIncidence = false;
        public bool SaveTimeOfFlight = false;
        public bool SavePathLength = false;

        #region positions
        protected double _x;
        public double X
        {
            get { return _x; }
            set 
            {
                // Only the frame and vertices are rebuilt, not the indices, so a subclass's vertex
                // count must not depend on position or orientation.
                if (value != _x)
                {
                    _x = value;
                    CalcR1R2R3abc();
                    CalcLocalVertices();
                }
            }
        }

        protected double _y;
        public double Y
        {
            get { return _y; }
            set
            {
                if (value != _y)
                {
                    _y = value;
                    CalcR1R2R3abc();
                    CalcLocalVertices();
                }
            }
        }

        protected double _z;
        public double Z
        {
            get { return _z; }
            set
            {
                if (value != _z)
                {
                    _z = value;
                    CalcR1R2R3abc();
                    CalcLocalVertices();
                }
            }
        }
        #endregion

        #region orientations
        protected double _phi;
        public double Phi
        {
            get { return Utility.rad2deg(_phi); }
            set
            {
                // Angles are stored in radians and exposed in degrees. The comparison is made
                // after conversion, so setting the current value does nothing.
                if (Utility.deg2rad(value) != _phi)
                {
                    _phi = Utility.deg2rad(value);
                    CalcR1R2R3abc();
                    CalcLocalVertices();
                }
            }
        }

        protected double _theta;
        public double Theta
        {
            get { return Utility.rad2deg(_theta); }
            set 
            {
                if (Utility.deg2rad(value) != _theta)
                {
                    _theta = Utility.deg2rad(value);
                    CalcR1R2R3abc();
                    CalcLocalVertices();
                }
            }
        }

        protected double _psi;
        public double Psi
        {
            get { return Utility.rad2deg(_psi); }
            set 
            {
                if (Utility.deg2rad(value) != _psi)
                {
                    _psi = Utility.deg2rad(value);
                    CalcR1R2R3abc();
                    CalcLocalVertices();
                }
            }
        }
        #endregion

        /// <summary>
        /// Starts with empty lists, a translucent grey fill (alpha 45), a blue highlight and a
        /// white wireframe. Because alpha is below 255, fills are drawn with blending.
        /// </summary>
        protected Surface()
        {
            localVertices = new List<Vector3d>();
            globalVertices = new List<Vector3d>();
            indicesTriangles = new List<int>();
            indicesWireFrame = new List<int>();

            visible = true;
            showRefFrame = false;

            DefaultColor = Color.FromArgb(45, Color.Gray);
            HighlightColor = Color.FromArgb(45, Color.Blue);
            Color = DefaultColor;
            WireFrameDefaultColor = Color.White;
            WireFrameHighlightColor = Color.Blue;
            WireFrameColor = WireFrameDefaultColor;

            modelmatrix = Matrix4d.Identity;
            viewprojectionmatrix = Matrix4d.Identity;
            modelviewprojectionmatrix = Matrix4d.Identity;

            saveDep = false;
            saveIndividualParticalData = false;
        }

        public abstract void UpdateDimensions(double value1, double value2, double value3, double value4);
        public abstract void CalcLocalVertices();
        
        /// <summary>
        /// Returns the corners of an origin-centred rectangle with half-widths dx along a and dy
        /// along b, in order around the edge starting at (-dx, +dy); the caller adds any offset.
        /// </summary>
        protected List<Vector3d> calcRectangleVertices(Vector3d a, Vector3d b, double dx, double dy)
        {
            List<Vector3d> vertices = new List<Vector3d>();

            vertices.Add(-dx*a + dy*b);
            vertices.Add(dx*a + dy*b);
            vertices.Add(dx*a - dy*b);
            vertices.Add(-dx*a - dy*b);

            return vertices;
        }

        /// <summary>
        /// Returns origin-centred points of the given radius in the a-b plane, from -dtheta to
        /// +dtheta degrees in one-degree steps with both ends included. Example: 30 gives 61
        /// points; 180 gives 361 with the first and last at the same place; 30.5 gives 62.
        /// </summary>
        protected List<Vector3d> calcCircleVertices(Vector3d a, Vector3d b, double radius, double dtheta)
        {
            double circlestart, circlestop;
            
            List<Vector3d> vertices = new List<Vector3d>();
            Vector3d vertex;

            if (dtheta == 180)
            {
                circlestart = -180;
                circlestop = 180;
            }
            else
            {
                circlestart = -dtheta;
                circlestop = dtheta;
            }

            for (double theta = circlestart; theta <= circlestop; theta++)
            {
                vertex = radius * (Math.Cos(Utility.deg2rad(theta)) * a + Math.Sin(Utility.deg2rad(theta)) * b);
                vertices.Add(vertex);
            }

            return vertices;
        }

        
        /// <summary>
        /// Returns the list itself, so the caller's changes affect drawing.
        /// </summary>
        public List<Vector3d> getLocalVertices 
        { 
            get {return localVertices;}
        }

        public List<Vector3d> getGlobalVertices
        {
            get { return globalVertices; }
        }

        /// <summary>
        /// Stores the given list reference without copying it.
        /// </summary>
        public void setGlobalVertices( List<Vector3d> globalVertices )
        {
          this.globalVertices = globalVertices;
        }

        public string getSurfaceType
        {
            get { return type; }
        }

        public double[] getParameters
        {
            get { return parameters; }
        }

        public string getName
        {
            get { return Name; }
        }
       
        /// <summary>
        /// Draws indicesTriangles as a plain triangle list, three entries per triangle, so its
        /// length must be a multiple of 3. A translucent colour enables blending and turns off
        /// depth writes for the duration, then restores them.
        /// </summary>
        public virtual void drawTriangles()
        {
            GL.Color4(this.Color);
            if( this.Color.A < 255 )
            {
                GL.Enable( EnableCap.Blend );
                GL.DepthMask( false );
            }

            GL.Begin(PrimitiveType.Triangles);

            for(int i= 0; i <= indicesTriangles.Count-1; i+=3)
            {
                GL.Vertex3(localVertices[indicesTriangles[i]]);
                GL.Vertex3(localVertices[indicesTriangles[i+1]]);
                GL.Vertex3(localVertices[indicesTriangles[i+2]]);
            }


            GL.End();

            if( this.Color.A < 255 )
            {
                GL.Disable( EnableCap.Blend );
                GL.DepthMask( true );
            }
        }

        /// <summary>
        /// A line loop joins the last index back to the first, so indicesWireFrame need not repeat
        /// its start.
        /// </summary>
        public virtual void drawWireframe()
        {            
            GL.Color4(this.WireFrameColor);
            GL.Begin(PrimitiveType.LineLoop);
            for (int i = 0; i <= indicesWireFrame.Count - 1; i++)
                GL.Vertex3(localVertices[indicesWireFrame[i]]);
            GL.End();
        }

        public void drawRefFrame()
        {
            GL.Enable(EnableCap.LineStipple);
            // The 16-bit stipple pattern lights one pixel in every four, so the reference frame is
            // drawn dotted. Stippling is switched off again so later lines stay solid.
            GL.LineStipple(1, Convert.ToInt16("1000100010001000", 2));
            refFrame.render(refFrame.verts);
            GL.Disable(EnableCap.LineStipple);
        }

        /// <summary>
        /// Draws every index as one triangle fan over the supplied vertices instead of
        /// localVertices; the first index is the fan centre.
        /// </summary>
        public void drawSolidCircle( List<Vector3d> vertices )
        {
            GL.Color4(Color);
            if( this.Color.A < 255 )
            {
                GL.Enable( EnableCap.Blend );
                GL.DepthMask( false );
            }

            GL.Begin(PrimitiveType.TriangleFan);

            for(int i=0; i <=indicesTriangles.Count-1; i++)
            {
                GL.Vertex3(vertices[indicesTriangles[i]]);
            }

            GL.End();

            if( this.Color.A < 255 )
            {
                GL.Disable( EnableCap.Blend );
                GL.DepthMask( true );
            }
        }

        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            Type type;

            type = this.GetType();

            // The keyword follows the runtime type and is padded to 30 characters before the name.
            if (type == typeof(Rectangle) || type == typeof(Circle) || type == typeof(Ring) || type == typeof(RingSector)
                || type == typeof(Frame) || type == typeof(OtherPerforatedPlane))
                sb.Append("planepiece".PadRight(30));
            else if (type == typeof(Cylinder))
                sb.Append("cylinderpiece".PadRight(30));
            else if (type == typeof(Cone))
                sb.Append("conepiece".PadRight(30));
            else if (type == typeof(Sphere))
                sb.Append("spherepiece".PadRight(30));
            else
                sb.Append("unknown".PadRight(30));

            sb.AppendLine(Name);
            
            sb.AppendLine(r1.X + " " + r1.Y + " " + r1.Z);
            sb.AppendLine(r2.X + " " + r2.Y + " " + r2.Z);
            sb.AppendLine(r3.X + " " + r3.Y + " " + r3.Z);

            foreach (double val in this.getParameters)
                sb.Append(val + " ");

            sb.AppendLine();

            // Codes 3 and 1 carry N1 and N2 and end without a newline, so the quantity names
            // follow on the same line. Example: with saveDep set, default flags and N1 = N2 = 1,
            // the line reads "1 1 1 N E NColl".
            if (this.saveDep && this.saveIndividualParticalData)
                sb.Append("3 " + this.N1 +" "+ this.N2);
            else if (this.saveDep && !this.saveIndividualParticalData)
                sb.Append(1 + " " + N1 + " " + N2);
            else if (this.saveIndividualParticalData)
                sb.AppendLine("2");
            else
                sb.AppendLine("0");

            if (saveDep)
            {
                if (SaveN) sb.Append(" N");
                if (SaveEnergy) sb.Append(" E");
                if (SaveColl) sb.Append(" NColl");
                if (SaveScatAngle) sb.Append(" ScatAngle");
                if (SavePathLength) sb.Append(" Path");
                if (SaveTimeOfFlight) sb.Append(" Flight");
                if (SaveLaunchHit) sb.Append(" LaunchHit");
                if (SaveCosIncidence) sb.Append(" cos");

                sb.AppendLine();
            }

           return sb.ToString();
        }
        
        /// <summary>
        /// Copies colours, output settings and the reference-frame flag onto surf; geometry is not
        /// copied.
        /// </summary>
        public void copySharedProperties(ref Surface surf)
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

        public abstract Surface clone();

        public void calculateModelMatrix( Vector3d objectOrigin, double psi, double theta, double phi )
        {
            // Angles are in degrees and composed in the same Z-Y-Z order as the Sphere frame
            // rotation, followed by the translation to objectOrigin.
            modelmatrix = Matrix4d.CreateRotationZ(Utility.deg2rad(psi)) *
                          Matrix4d.CreateRotationY(Utility.deg2rad(theta)) *
                          Matrix4d.CreateRotationZ(Utility.deg2rad(phi)) *
                          Matrix4d.CreateTranslation(objectOrigin);
        }

        protected void CalcPosAndOri()
        {
            _x = r1.X;
            _y = r1.Y;
            _z = r1.Z;
            // Reads ZYZ angles from the matrix whose rows are a, b, c and r1. They come back in
            // degrees and are stored in radians as psi, theta, phi in that order.
            double[] EulerAngles = Utility.ExtractEulerAnglesZYZ(new Matrix4d(new Vector4d(a, 0), new Vector4d(b, 0), new Vector4d(c, 0), new Vector4d(r1, 1)));

            _psi = Utility.deg2rad(EulerAngles[0]);
            _theta = Utility.deg2rad(EulerAngles[1]);
            _phi = Utility.deg2rad(EulerAngles[2]);            
        }

        /// <summary>
        /// Rebuilds the frame and points from the position and angle fields; the setters call it
        /// before CalcLocalVertices, which reads the frame.
        /// </summary>
        protected abstract void CalcR1R2R3abc();

        public abstract void setMeshSize(double mesh_size);

    }
}
