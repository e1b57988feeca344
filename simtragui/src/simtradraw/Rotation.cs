using OpenTK;

namespace simtradraw
{
    /// <summary>
    /// Continuous rotation about axis through anchor; Speed in degrees per second.
    /// </summary>
    public class Rotation : Movement
    {
        public Rotation(string name, int id)
            : base(name, id)
        {
            type = "rotation";
        }

        public override Matrix4d CreateTransformationMatrix()
        {
            return CreateRotationMatrix(delta);
        }
    }
}
