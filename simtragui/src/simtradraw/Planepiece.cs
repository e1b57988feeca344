/*
 * Abstract Surface subtype that adds nothing beyond a protected parameterless constructor.
 */
using OpenTK.Graphics.OpenGL;

namespace simtradraw
{
    public abstract class Planepiece : Surface
    {
        protected Planepiece()
        {
        }
    }
}
