using System.Collections.Generic;
using System.Drawing;
using OpenTK;
using OpenTK.Graphics.OpenGL;

namespace simtradraw
{
    /// <summary>
    /// Axes of a surface or object: the origin and the tips of the a, b and c axes, in that order.
    /// The local vertices are in the owner's frame and are what is drawn, because the owner's
    /// model matrix is already loaded when render runs; the global ones are kept up to date by
    /// SimtraObject.updateVertices.
    /// </summary>
    public class ReferenceFrame
    {
        private List<Vector3d> localVerts;
        private List<Vector3d> globalVerts;

        public ReferenceFrame(Vector3d origin, Vector3d a, Vector3d b, Vector3d c)
        {
            localVerts = new List<Vector3d> { origin, origin + a, origin + b, origin + c };
            globalVerts = new List<Vector3d>(localVerts);
        }

        public List<Vector3d> verts
        {
            get { return localVerts; }
        }

        public List<Vector3d> getLocalVerts()
        {
            return localVerts;
        }

        public void setGlobalVerts(List<Vector3d> verts)
        {
            globalVerts = verts;
        }

        /// <summary>
        /// Draws the a, b and c axes from the origin (verts[0]) in red, green and blue.
        /// </summary>
        public void render(List<Vector3d> verts)
        {
            GL.Begin(PrimitiveType.Lines);
            GL.Color3(Color.Red);
            GL.Vertex3(verts[0]);
            GL.Vertex3(verts[1]);
            GL.Color3(Color.Green);
            GL.Vertex3(verts[0]);
            GL.Vertex3(verts[2]);
            GL.Color3(Color.Blue);
            GL.Vertex3(verts[0]);
            GL.Vertex3(verts[3]);
            GL.End();
        }
    }
}
