using System.Collections.Generic;

using OpenTK;
using OpenTK.Graphics.OpenGL;

namespace simtradraw
{
    /// <summary>
    /// Ring sector built from the PerforatedPlane base points, outer edge first, then inner edge.
    /// </summary>
    public class RingSector : PerforatedPlane
    {
        /// <summary>
        /// Instanciates an elliptical Sector using its length and width vector (r1-r2 & r1-r3). The local z-Axis is calculated automatically.
        /// </summary>
        /// <param name="r1">Centerpoint</param>
        /// <param name="r2">Vector "length"</param>
        /// <param name="r3">Vector "width"</param>
        /// <param name="parameters">Needed parameters of this ring</param>
        /// <param name="name">Name of this sector</param>
        public RingSector(Vector3d r1, Vector3d r2, Vector3d r3, double[] parameters, string name)
            : base(r1, r2, r3, parameters, name)
        {
        }
        /// <summary>
        /// Instanciates an elliptical Sector using a given position and orientation (phi,theta,psi).
        /// </summary>
        /// <param name="x">x-Position</param>
        /// <param name="y">y-Position</param>
        /// <param name="z">z-Position</param>
        /// <param name="phi">phi (Rotation about z-Axis)</param>
        /// <param name="theta">theta (Rotation about y-Axis)</param>
        /// <param name="psi">psi(Rotation about z-Axis)</param>
        /// <param name="parameters">Needed parameters of this ring</param>
        /// <param name="name">Name of this sector</param>
        public RingSector(double x, double y, double z, double phi, double theta, double psi, double[] parameters, string name)
            : base(x, y, z, phi, theta, psi, parameters, name)
        {

        }

        /// <summary>
        /// Calculates the Vertices (local) for this ring using the (in) and (out) radii, number of vertices and r1,a & b vectors.
        /// </summary>
        public override void CalcLocalVertices()
        {
            base.CalcLocalVertices();
        }
        /// <summary>
        /// Sets the correct indices for this ring.
        /// </summary>
        protected override void setIndices()
        {
            indicesTriangles = new List<int>();
            indicesWireFrame = new List<int>();
            //begin and endpoint of outer circle
            firstOuterPoint = 0;
            lastOuterPoint = numberOfOuterVertices - 1;
            //begin and endpoint of inner circle
            firstInnerPoint = numberOfOuterVertices;
            // The inner edge runs from numberOfOuterVertices to the last vertex, in the same order
            // as the outer edge.
            lastInnerPoint = localVertices.Count - 1;

            // Neighbouring outer and inner points form two triangles per step. Unlike Ring, no
            // closing quad is added, so the two ends of the sector stay open.
            for (int i = firstOuterPoint; i <= lastOuterPoint - 1; i++)
            {
                int inner = i + firstInnerPoint;
                indicesTriangles.Add(i);
                indicesTriangles.Add(i + 1);
                indicesTriangles.Add(inner);

                indicesTriangles.Add(i + 1);
                indicesTriangles.Add(inner + 1);
                indicesTriangles.Add(inner);
            }



            // Outer edge forward, then inner edge reversed, so the line loop traces the sector
            // outline, including both radial ends.
            for (int i = firstOuterPoint; i <= lastOuterPoint; i++)
            {
                indicesWireFrame.Add(i);
            }
            for (int i = lastInnerPoint; i >= firstInnerPoint; i--)
            {
                indicesWireFrame.Add(i);
            }
        }

        public override void drawTriangles()
        {
            base.drawTriangles();
        }
        public override void drawWireframe()
        {
            GL.Color4(this.WireFrameColor);

            GL.Begin(PrimitiveType.LineLoop);


            for (int i = 0; i <= indicesWireFrame.Count - 1; i++)
            {
                // Local vertices are drawn, so the caller must have the surface's model matrix
                // active.
                GL.Vertex3(this.localVertices[indicesWireFrame[i]]);
            }

            GL.End();
        }
        /// <summary>
        /// Copies the shared display and simulation properties of this sector to the given sector.
        /// </summary>
        /// <param name="surf">Sector that receives the properties</param>
        public void copySharedProperties(ref RingSector surf)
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
        /// <summary>
        /// Creates a Sector with same properties.
        /// </summary>
        /// <returns></returns>
        public override Surface clone()
        {
            // The clone gets its own copy of the parameter array.
            RingSector s = new RingSector(this.r1, this.r2, this.r3, (double[])this.parameters.Clone(), this.Name);
            this.copySharedProperties(ref s);
            return s;
        }
    }
}
