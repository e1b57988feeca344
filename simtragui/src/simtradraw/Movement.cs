using System.Collections.Generic;
using System.Text;
using OpenTK;

namespace simtradraw
{
    /// <summary>
    /// A movement of one or more objects along or about axis, through anchor. Every IncreaseDelta
    /// adds Speed * TimeStep to the accumulated delta (degrees for rotations, metres for
    /// translations), and CreateTransformationMatrix returns the transform for that delta, in
    /// world coordinates (it is applied after the object's model matrix).
    /// </summary>
    public abstract class Movement
    {
        private int _ID;
        private string _Name;
        private List<SimtraObject> _AppliesTo;
        private bool _IsMain;
        private double _Speed;
        private double _Limit;
        private double _FileStepSize;
        private double _TimeStep;

        protected string type;
        public Vector3d axis;
        public Vector3d anchor;
        public bool isVisible;
        internal double delta;

        protected Movement(string name, int id)
        {
            _Name = name;
            _ID = id;
            _AppliesTo = new List<SimtraObject>();
            axis = Vector3d.UnitZ;
            anchor = Vector3d.Zero;
            isVisible = false;
            delta = 0;
        }

        public int ID
        {
            get { return _ID; }
        }

        public string Name
        {
            get { return _Name; }
            set { _Name = value; }
        }

        public List<SimtraObject> AppliesTo
        {
            get { return _AppliesTo; }
        }

        public bool IsMain
        {
            get { return _IsMain; }
            set { _IsMain = value; }
        }

        public double Speed
        {
            get { return _Speed; }
            set { _Speed = value; }
        }

        public double Limit
        {
            get { return _Limit; }
            set { _Limit = value; }
        }

        public double FileStepSize
        {
            get { return _FileStepSize; }
            set { _FileStepSize = value; }
        }

        public double TimeStep
        {
            get { return _TimeStep; }
            set { _TimeStep = value; }
        }

        public void IncreaseDelta()
        {
            delta += Speed * TimeStep;
        }

        public void ResetDelta()
        {
            delta = 0;
        }

        public abstract Matrix4d CreateTransformationMatrix();

        /// <summary>
        /// Rotation by angle degrees about axis through anchor: move the anchor to the origin,
        /// rotate, move back.
        /// </summary>
        protected Matrix4d CreateRotationMatrix(double angle)
        {
            return Matrix4d.CreateTranslation(-anchor) * Matrix4d.CreateFromAxisAngle(axis, Utility.deg2rad(angle)) * Matrix4d.CreateTranslation(anchor);
        }

        /// <summary>
        /// The movement block of the input file. The header carries the name and then the ID as
        /// the second-to-last token; the object names on the appliesto line are read back one
        /// token each.
        /// </summary>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.AppendLine(type.PadRight(30) + Name + " " + ID + " {");
            sb.Append("appliesto".PadRight(30));
            foreach (SimtraObject obj in AppliesTo)
                sb.Append(obj.Name + " ");
            sb.AppendLine();
            sb.AppendLine("ismain".PadRight(30) + IsMain);
            sb.AppendLine("axis".PadRight(30) + axis.X + " " + axis.Y + " " + axis.Z);
            sb.AppendLine("point".PadRight(30) + anchor.X + " " + anchor.Y + " " + anchor.Z);
            sb.AppendLine("speed".PadRight(30) + Speed);
            sb.AppendLine("limit".PadRight(30) + Limit);
            sb.AppendLine("filestepsize".PadRight(30) + FileStepSize);
            sb.AppendLine("}");
            return sb.ToString();
        }
    }
}
