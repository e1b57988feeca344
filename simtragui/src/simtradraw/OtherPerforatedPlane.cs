/*
 * A perforated plane shown only as its two outlines. It keeps the base vertex building, sets the
 * outline bounds and an identity wireframe index list, and leaves the fill empty. The bounds set
 * in setIndices are what the inherited drawWireframe loops over, so setIndices has to run after
 * every vertex rebuild, as the base constructors and setters do.
 */
using OpenTK.Graphics.OpenGL;

namespace simtradraw
{
    /// <summary>
    /// Perforated plane drawn only as the outer and inner outlines, with no fill.
    /// </summary>
    public class OtherPerforatedPlane : PerforatedPlane
    {
        public OtherPerforatedPlane(OpenTK.Vector3d r1,
                                    OpenTK.Vector3d r2,
                                    OpenTK.Vector3d r3,
                                    double[] parameters, string name)
            : base(r1, r2, r3, parameters, name)
        {
        }

        public OtherPerforatedPlane(double x, double y, double z,
                                    double phi, double theta, double psi,
                                    double[] parameters, string name)
            : base(x, y, z, phi, theta, psi, parameters, name)
        {
        }

        public override void CalcLocalVertices()
        {
            base.CalcLocalVertices();
        }

        /// <summary>
        /// Builds no triangle indices, only the identity wireframe list over the outer then inner
        /// vertices.
        /// </summary>
        protected override void setIndices()
        {
            // The inner bounds come from the total vertex count: with 4 outer and 4 inner vertices
            // the outer outline is 0..3 and the inner one is 4..7.
            firstOuterPoint = 0;
            lastOuterPoint = numberOfOuterVertices - 1;
            firstInnerPoint = numberOfOuterVertices;
            lastInnerPoint = localVertices.Count - 1;

            // Each index equals its position, so drawWireframe's lookup through indicesWireFrame
            // lands on that same vertex.
            for (int i = firstOuterPoint; i <= lastOuterPoint; i++)
            {
                indicesWireFrame.Add(i);
            }

            for (int i = firstInnerPoint; i <= lastInnerPoint; i++)
            {
                indicesWireFrame.Add(i);
            }
        }

        /// <summary>
        /// Left empty so that no fill is drawn.
        /// </summary>
        public override void drawTriangles()
        {
        }

        public override void drawWireframe()
        {
            base.drawWireframe();
        }

        /// <summary>
        /// Copies colours, the mesh counts N1 and N2, and the flags onto surf; the geometry comes
        /// from the constructor instead.
        /// </summary>
        public void copySharedProperties(ref OtherPerforatedPlane surf)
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

        public override Surface clone()
        {
            OtherPerforatedPlane copy;
            // The parameter array is copied, so dimension setters on the copy do not write into
            // this plane's parameters.
            copy = new OtherPerforatedPlane(r1, r2, r3, (double[])parameters.Clone(), Name);
            copySharedProperties(ref copy);
            return copy;
        }
    }
}
