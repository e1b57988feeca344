/*
 * Holds a movable object made of surfaces, placed by a position and three Euler angles. The
 * constructor clones the given surfaces, builds the model matrix and transforms every surface into
 * global coordinates. Position and angle setters only rebuild ModelMatrix, so updateVertices must
 * be called afterwards to move the surfaces' global vertices. A separate ordered list of movements
 * is multiplied into MovementMatrix. ToString writes the object and its surfaces as text, and
 * DrawRefFrame draws the reference frame with OpenGL.
 */
using System;
using System.Collections.Generic;
using System.Text;

using OpenTK;
using OpenTK.Graphics.OpenGL;

namespace simtradraw
{
    /// <summary>
    /// Describes an object in which the particles move.
    /// </summary>
    public class SimtraObject
    {
        /// <summary>
        /// Instanciates a SimtraObject with given position, orientation and list of surfaces.
        /// </summary>
        /// <param name="name"></param>
        /// <param name="x"></param>
        /// <param name="y"></param>
        /// <param name="z"></param>
        /// <param name="phi"></param>
        /// <param name="theta"></param>
        /// <param name="psi"></param>
        /// <param name="surfaces"></param>
        public SimtraObject(string name, double x, double y, double z, double phi, double theta, double psi, List<Surface> surfaces)
        {
            this.ModelMatrix = Matrix4d.Identity;
            this.surfaces = new List<Surface>();
            this._listOfMovements = new List<Movement>();
            this._movementMatrix = Matrix4d.Identity;
            refFrame = new ReferenceFrame(Vector3d.Zero,Vector3d.UnitX,Vector3d.UnitY,Vector3d.UnitZ);
            showRefFrame = false;
            this.Name = name;
            this._x = x;
            this._y = y;
            this._z = z;
            // Angles arrive in degrees and are stored in radians; the Phi, Theta and Psi
            // properties convert back to degrees.
            this._phi = Utility.deg2rad(phi);
            this._theta = Utility.deg2rad(theta);
            this._psi = Utility.deg2rad(psi);

            // The surfaces are cloned, so this object owns its own copies and changes to the
            // caller's surfaces do not reach it.
            CreateModelMatrix();


            foreach (Surface s in surfaces)
            {
                this.surfaces.Add(s.clone());
            }
            // Must run after the surfaces are added, because it is what fills their global
            // vertices from the local ones.
            updateVertices();
            showSurfaces();
            this.visible = true;
            this._listOfMovements = new List<Movement>();
           
        }

        // the SimtraObject's name
        private string _Name;
        // the object's centerpoint
        private double _x;
        private double _y;
        private double _z;
        /// <summary>
        /// The three angle fields hold radians, e.g. a Phi of 90 is stored as about 1.5708.
        /// </summary>
        private double _phi;
        private double _theta;
        private double _psi;
        private Matrix4d _ModelMatrix;

        private List<Surface> surfaces;
        public bool visible;

        private List<Movement> _listOfMovements;

        /// <summary>
        /// Cached product of all movement matrices, refreshed by CalcMovementMatrix whenever the
        /// movement list changes or MovementMatrix is read.
        /// </summary>
        private Matrix4d _movementMatrix;

        private ReferenceFrame _refFrame;

        private bool _showRefFrame;

#region properties

        public string Name
        {
            set
            {
                this._Name = value;
            }
            get
            {
                return this._Name;
            }
        }
        public double X
        {
            set
            {
                this._x = value;
                // Only the model matrix is rebuilt here; surface vertices stay at the old pose
                // until updateVertices is called.
                CreateModelMatrix();
            }
            get
            {
                return this._x;
            }
        }
        public double Y
        {
            set
            {
                this._y = value;
                CreateModelMatrix();
            }
            get
            {
                return this._y;
            }
        }
        public double Z
        {
            set
            {
                this._z = value;
                CreateModelMatrix();
            }
            get
            {
                return this._z;
            }
        }
        public double Phi
        {
            set
            {
                this._phi = Utility.deg2rad(value);
                CreateModelMatrix();
            }
            get
            {
                return Utility.rad2deg(this._phi);
            }
        }
        public double Theta
        {
            set
            {
                this._theta = Utility.deg2rad(value);
                CreateModelMatrix();
            }
            get
            {
                return (Utility.rad2deg(this._theta));
            }
        }
        public double Psi
        {
            set
            {
                this._psi = Utility.deg2rad(value);
                CreateModelMatrix();
            }
            get
            {
                return Utility.rad2deg(this._psi);
            }
        }
        public Matrix4d ModelMatrix
        {
            set
            {
                this._ModelMatrix = value;
            }
            get
            {
                return this._ModelMatrix;
            }
        }
        public List<Movement> ListOfMovements
        {
            get
            {
                return _listOfMovements;
            }
        }
        public Matrix4d MovementMatrix
        {
            get
            {
                // Recomputed on every read, so the result always matches the current movement
                // list.
                CalcMovementMatrix();
                return this._movementMatrix;
            }
            
        }

        public ReferenceFrame refFrame
        {
            set
            {
                _refFrame = value;
            }
            get
            {
                return _refFrame;
            }
        }
        public bool showRefFrame
        {
            set
            {
                _showRefFrame = value;
            }
            get
            {
                return _showRefFrame;
            }
        }
#endregion


        /// <summary>
        /// For fast access of position
        /// </summary>
        public Vector3d Position
        {
            get
            {
                // A new vector is built on each call, so changing it does not move the object.
                return new Vector3d(this._x, this._y, this._z);
            }
        }
        /// <summary>
        /// Returns all surfaces of this object
        /// </summary>
        public List<Surface> getSurfaces
        {
            get
            {
                // Returns the live list, not a copy, so adding or removing entries changes this
                // object's surfaces.
                return surfaces;
            }
        }
        //sets all surfaces visible
        public void showSurfaces()
        {
            foreach (Surface s in surfaces)
            {
                s.visible = true;
            }
            // The object's own flag follows its surfaces, so it is visible exactly when they were
            // all shown here.
            this.visible = true;
        }
        //sets all surfaces unvisible
        public void hideSurfaces()
        {
            foreach (Surface s in surfaces)
            {
                s.visible = false;
            }
            this.visible = false;
        }
 
        //transforms local vertices into global ones using the objects position & orientation.
        private List<Vector3d> calcGlobalVertices(List<Vector3d> localVertices)
        {
            List<Vector3d> globalVertices = new List<Vector3d>();
            Matrix4d mat = Matrix4d.Identity;
            // Psi is read in degrees and converted back to radians, giving the same angles as the
            // stored fields.
            mat *= Matrix4d.CreateRotationZ(Utility.deg2rad(Psi));
            mat *= Matrix4d.CreateRotationY(Utility.deg2rad(Theta));
            mat *= Matrix4d.CreateRotationZ(Utility.deg2rad(Phi));
            // OpenTK multiplies row vectors from the left, so a vertex is rotated by psi, then
            // theta, then phi, and finally translated; e.g. with all angles 0 and position
            // (1,0,0), local (0,1,0) becomes (1,1,0).
            mat *= Matrix4d.CreateTranslation(Position);


            foreach (Vector3d v in localVertices)
            {
                Vector3d local = v;

                local = Vector3d.TransformPosition(local, mat);

                globalVertices.Add(local);
            }
            return globalVertices;
        }
        //updates the vertices of all surfaces (in case of changes to object position, orientation)
        public void updateVertices()
        {
            foreach (Surface surf in this.surfaces)
            {
                List<Vector3d> vertices = new List<Vector3d>();
                vertices = this.calcGlobalVertices(surf.getLocalVertices);

                surf.setGlobalVertices(vertices);
                // The surface's reference frame gets the same transform, so its axes stay attached
                // to the surface.
                surf.refFrame.setGlobalVerts(this.calcGlobalVertices(surf.refFrame.getLocalVerts()));
                // The angles are passed in degrees, as the properties return them, and in the
                // order psi, theta, phi.
                surf.calculateModelMatrix(new Vector3d(X,Y,Z),Psi,Theta,Phi);
            }
        }

        /// <summary>
        /// For saving this object to an obj file
        /// </summary>
        /// <returns>String of this object (needed by simtra console app)</returns>
        public override string ToString()
        {
            StringBuilder Sb = new StringBuilder();
            Sb.AppendLine("object".PadRight(30) + this.Name + " {");
            // Each keyword is padded to 30 characters, e.g. "position" followed by 22 spaces and
            // then the three coordinates; the angles are written in degrees.
            Sb.AppendFormat("position".PadRight(30) + "{0} {1} {2}\r\n", new object[] { this.X, this.Y, this.Z });
            Sb.AppendFormat("orientation".PadRight(30) + "{0} {1} {2}\r\n", new object[] { this.Phi, this.Theta, this.Psi });
            Sb.AppendLine("shape");
            // Under the "shape" keyword a fixed 0 is written before the surfaces' own text.
            Sb.AppendLine("0");
            foreach (Surface surf in this.surfaces)
            {
                Sb.AppendLine(surf.ToString());
            }
            Sb.AppendLine("}");
            return Sb.ToString();
        }
        /// <summary>
        /// For converting a SimtraObject to a magnetron
        /// </summary>
        /// <returns></returns>
        public Magnetron convert2Magnetron()
        {
            // Hands over the surface list itself; the angles are in degrees, as the properties
            // return them.
            return new Magnetron(this.Name,this.X, this.Y, this.Z, this.Phi, this.Theta, this.Psi, this.surfaces);
        }
        /// <summary>
        /// Creates a new SimtraObject(!without copying the vertices list!) with with same properties and surfaces.
        /// </summary>
        /// <returns></returns>
        public SimtraObject clone()
        {
            // The constructor clones the surfaces again, so the copy shares no surface objects
            // with this one.
            SimtraObject obj = new SimtraObject(Name, X, Y, Z, Phi, Theta, Psi, surfaces);
            foreach (Movement m in this._listOfMovements)
            {
                // The same Movement instances are shared with the copy, and each goes through
                // AddMovement again, so its ordering rule is applied anew.
                obj.AddMovement(m);
            }
            // Overwrites the matrix built by the constructor with this object's current one.
            obj.ModelMatrix = this.ModelMatrix;
            return obj;

        }
        public void AddMovement(Movement m)
        {
            if (m.GetType() == typeof(DiscreteRotation))
            {
                // A DiscreteRotation goes to the front, so it is the first factor of the product
                // and, with row vectors, is applied before the other movements; e.g. adding a
                // translation and then a rotation gives the order rotation, translation.
                this._listOfMovements.Insert(0, m);
            }
            else
            {
                this._listOfMovements.Add(m);
            }
            // Keeps the cached movement matrix consistent with the new list.
            CalcMovementMatrix();
        }

        public bool RemoveMovement(Movement m)
        {
            foreach (Movement mem in this._listOfMovements)
            {
                if (mem.ID == m.ID)
                {
                    // The method returns right after Remove, because changing the list and then
                    // continuing the foreach would throw. Only the first movement with a matching
                    // ID is removed.
                    this._listOfMovements.Remove(mem);
                    CalcMovementMatrix();
                    return true;
                }
            }
            // False means no movement with that ID was found, and the list and matrix are left
            // unchanged.
            return false;
        }
        
        private void CreateModelMatrix()
        {
            // The same rotation order as in calcGlobalVertices, but with the stored radian values
            // used directly.
            ModelMatrix = Matrix4d.CreateRotationZ(this._psi) * Matrix4d.CreateRotationY(this._theta) * Matrix4d.CreateRotationZ(this._phi) * Matrix4d.CreateTranslation(this._x, this._y, this._z);
       }

        public Matrix4d TransformationMatrix()
        {
            // Builds the same product as CalcMovementMatrix but returns it without updating the
            // cache.
            Matrix4d mat = Matrix4d.Identity;
            foreach (Movement m in this._listOfMovements)
            {
                mat = mat * m.CreateTransformationMatrix();
            }
            return mat;
        }
        /// <summary>
        /// Updates the movement matrix using the individual matrix of each movement in the listOfMovements variable 
        /// </summary>
        private void CalcMovementMatrix()
        {
            // An empty list leaves the identity, so an object without movements is not
            // transformed.
            Matrix4d mat = Matrix4d.Identity;
            foreach (Movement m in this._listOfMovements)
            {
                mat = mat * m.CreateTransformationMatrix();
            }
            this._movementMatrix = mat;
        }

        /// <summary>
        /// Renders this object's reference frame using the Refframe's indices and vertices.
        /// </summary>
        public void DrawRefFrame()
        {
            GL.Enable(EnableCap.LineStipple);
            // With factor 1 the pattern draws a dashed line where four pixels of every sixteen are
            // lit.
            GL.LineStipple(1, Convert.ToInt16("1111000000000000", 2));

            refFrame.render(refFrame.verts);

            // Stippling is turned off again so that later line drawing is solid.
            GL.Disable(EnableCap.LineStipple);
        }
    }
}
