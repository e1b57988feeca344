/*
 * Turns a perforated plane into a filled band. PerforatedPlane supplies the vertices, with the
 * outer ring first and the hole ring after it. setIndices then joins the two rings with triangles
 * and lists each ring for drawing as a line loop. Cloning rebuilds the shape from its three points
 * and a copy of the parameter array, then copies the display and output settings.
 */
using OpenTK.Graphics.OpenGL;

namespace simtradraw
{
    public class Frame : PerforatedPlane
    {
        public Frame(OpenTK.Vector3d r1,
                     OpenTK.Vector3d r2,
                     OpenTK.Vector3d r3,
                     double[] parameters, string name)
            : base(r1, r2, r3, parameters, name)
        {
        }

        public Frame(double x, double y, double z,
                     double phi, double theta, double psi,
                     double[] parameters, string name)
            : base(x, y, z, phi, theta, psi, parameters, name)
        {
        }

        public override void CalcLocalVertices()
        {
            base.CalcLocalVertices();
        }

        protected override void setIndices()
        {
            firstOuterPoint = 0;
            lastOuterPoint = numberOfOuterVertices - 1;
            firstInnerPoint = numberOfOuterVertices;
            lastInnerPoint = localVertices.Count - 1;

            // Each step pairs outer vertex i with inner vertex j = i + firstInnerPoint and emits
            // two triangles over that quad, so both rings must hold the same number of vertices.
            // With four vertices per ring (outer 0..3, inner 4..7), this gives (0,1,4),(1,5,4) up
            // to (2,3,6),(3,7,6).
            for (int i = firstOuterPoint; i <= lastOuterPoint - 1; i++)
            {
                int j = i + firstInnerPoint;

                indicesTriangles.Add(i);
                indicesTriangles.Add(i + 1);
                indicesTriangles.Add(j);

                indicesTriangles.Add(i + 1);
                indicesTriangles.Add(j + 1);
                indicesTriangles.Add(j);
            }

            // These two triangles close the band across the seam between the last and first
            // vertices; in the four-vertex example they are (3,7,0) and (0,7,4).
            indicesTriangles.Add(lastOuterPoint);
            indicesTriangles.Add(lastInnerPoint);
            indicesTriangles.Add(firstOuterPoint);

            indicesTriangles.Add(firstOuterPoint);
            indicesTriangles.Add(lastInnerPoint);
            indicesTriangles.Add(firstInnerPoint);

            // indices wireframe

            for (int i = firstOuterPoint; i <= lastOuterPoint; i++)
            {
                // Wireframe indices run straight through each ring, so drawWireframe, which reads
                // indicesWireFrame[i] for i from firstOuterPoint to lastInnerPoint, gets vertex i
                // at position i.
                indicesWireFrame.Add(i);
            }

            for (int i = firstInnerPoint; i <= lastInnerPoint; i++)
            {
                indicesWireFrame.Add(i);
            }
        }

        public override void drawWireframe()
        {
            base.drawWireframe();
        }

        public override void drawTriangles()
        {
            base.drawTriangles();
        }

        public void copySharedProperties(ref Frame surf)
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
            Frame copy;
            copy = new Frame(r1, r2, r3, (double[])parameters.Clone(), Name);
            copySharedProperties(ref copy);
            return copy;
        }
    }
}
