using OpenTK;

namespace simtradraw
{
    /// <summary>
    /// Shift along the direction of axis; Speed in metres per second. The anchor plays no part.
    /// </summary>
    public class Translation : Movement
    {
        public Translation(string name, int id)
            : base(name, id)
        {
            type = "translation";
        }

        public override Matrix4d CreateTransformationMatrix()
        {
            return Matrix4d.CreateTranslation(delta * Vector3d.Normalize(axis));
        }
    }
}
