using System.Collections.Generic;

using OpenTK;
using OpenTK.Graphics.OpenGL;

namespace simtradraw
{
    /// <summary>
    /// Flat ring or ring arc. Vertices come from the PerforatedPlane base: the outer edge points
    /// first, then the inner edge points.
    /// </summary>
    public class Ring : PerforatedPlane
    {
        /// <summary>
        /// Instanciates a hollow ring using its length and width vector (r1-r2 & r1-r3). The local z-Axis is calculated automatically.
        /// </summary>
        /// <param name="r1">Centerpoint</param>
        /// <param name="r2">Vector "length"</param>
        /// <param name="r3">Vector "width"</param>
        /// <param name="parameters">Needed parameters of this ring</param>
        /// <param name="name">Name of this ring</param>
        public Ring(Vector3d r1, Vector3d r2, Vector3d r3, double[] parameters, string name)
            : base(r1, r2, r3, parameters, name)
        {

        }
        /// <summary>
        /// Instanciates a hollow ring using a given position and orientation (phi,theta,psi).
        /// </summary>
        /// <param name="x">x-Position</param>
        /// <param name="y">y-Position</param>
        /// <param name="z">z-Position</param>
        /// <param name="phi">phi (Rotation about z-Axis)</param>
        /// <param name="theta">theta (Rotation about y-Axis)</param>
        /// <param name="psi">psi(Rotation about z-Axis)</param>
        /// <param name="parameters">Needed parameters of this ring</param>
        /// <param name="name">Name of this ring</param>
        public Ring(double x, double y, double z, double phi, double theta, double psi, double[] parameters, string name)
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
            // The outer edge fills indices 0 to numberOfOuterVertices-1. The inner edge follows up
            // to the end of localVertices.
            lastOuterPoint = numberOfOuterVertices - 1;
            //begin and endpoint of inner circle
            firstInnerPoint = numberOfOuterVertices;
            lastInnerPoint = localVertices.Count - 1;

            // Each step joins two neighbouring outer points with the matching inner points into
            // two triangles. inner = i + firstInnerPoint assumes the inner edge has as many points
            // as the outer edge.
            for (int i = firstOuterPoint; i <= lastOuterPoint-1; i++)
            {
                int inner = i + firstInnerPoint;
                indicesTriangles.Add(i);
                indicesTriangles.Add(i + 1);
                indicesTriangles.Add(inner);

                indicesTriangles.Add(i + 1);
                indicesTriangles.Add(inner + 1);
                indicesTriangles.Add(inner);
            }
            // When Out2 is 180, one more quad joins the last points back to the first ones,
            // closing the gap between the two ends.
            if (this.Out2 == 180)
            {
                indicesTriangles.Add(lastOuterPoint);
                indicesTriangles.Add(lastInnerPoint);
                indicesTriangles.Add(firstOuterPoint);

                indicesTriangles.Add(firstOuterPoint);
                indicesTriangles.Add(lastInnerPoint);
                indicesTriangles.Add(firstInnerPoint);
            }



            // The outline goes forward along the outer edge and back along the inner edge. A
            // single line loop therefore traces the outline of an open ring.
            for (int i = firstOuterPoint; i <= lastOuterPoint; i++)
            {
                indicesWireFrame.Add(i);
            }
            for (int i = lastInnerPoint; i >= firstInnerPoint; i--)
            {
                indicesWireFrame.Add(i);
            }
        }

        public override void drawWireframe()
        {
            // When In2 is 180 the base drawing is used. Otherwise the loop built in setIndices is
            // drawn as one closed line.
            if (this.In2 == 180)
            {
                base.drawWireframe();
            }
            else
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
        }
        /// <summary>
        /// Copies the shared display and simulation properties of this ring to the given ring.
        /// </summary>
        /// <param name="surf">Ring that receives the properties</param>
        public void copySharedProperties(ref Ring surf)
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
        /// Creates a hollow ring with same properties.
        /// </summary>
        /// <returns></returns>
        public override Surface clone()
        {
            // The clone gets its own copy of the parameter array.
            Ring s = new Ring(this.r1, this.r2, this.r3, (double[])this.parameters.Clone(), this.Name);
            this.copySharedProperties(ref s);
            return s;
        }
    }
}
