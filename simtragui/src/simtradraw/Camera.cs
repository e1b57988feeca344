using OpenTK;

namespace simtradraw
{
    /// <summary>
    /// Look-at camera of the 3D views: it sits at position, looks at target, with Up as the
    /// upward direction. The start values are those of the setup view's reset.
    /// </summary>
    public class Camera
    {
        public Vector3d position;
        public Vector3d target;
        public Vector3d Up;

        public Camera()
        {
            position = new Vector3d(0.35, 0.75, 0.35);
            target = Vector3d.Zero;
            Up = Vector3d.UnitX;
        }

        public Matrix4d getViewMatrix()
        {
            return Matrix4d.LookAt(position, target, Up);
        }

        /// <summary>
        /// Pans camera and target together by 5% of their distance, "up"/"down" along the screen's
        /// vertical and "left"/"right" along its horizontal. Other values do nothing.
        /// </summary>
        public void Move(string direction)
        {
            Vector3d forward = target - position;
            Vector3d right = Vector3d.Normalize(Vector3d.Cross(forward, Up));
            Vector3d up = Vector3d.Normalize(Vector3d.Cross(right, forward));
            double step = 0.05 * forward.Length;
            Vector3d shift = Vector3d.Zero;

            switch (direction)
            {
                case "up":
                    shift = step * up;
                    break;
                case "down":
                    shift = -step * up;
                    break;
                case "left":
                    shift = -step * right;
                    break;
                case "right":
                    shift = step * right;
                    break;
            }
            position += shift;
            target += shift;
        }
    }
}
