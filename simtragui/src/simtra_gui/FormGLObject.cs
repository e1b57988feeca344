using OpenTK.Graphics.OpenGL;
using simtradraw;

namespace simtra_gui
{
    /// <summary> The 3D view of the object designer: draws the surfaces of the object under design. </summary>
    public partial class FormGLObject : FormGLControl
    {
        public FormGLObject()
        {
            InitializeComponent();
        }

        /// <summary>
        /// The designer's surfaces are drawn from their local vertices with no object transform,
        /// then the main reference frame.
        /// </summary>
        protected override void RenderEverything()
        {
            foreach (Surface surf in UtilityMod.frmObjectDesigner.surfaces)
            {
                if (surf.visible == false)
                    continue;

                surf.modelviewprojectionmatrix = cam.getViewMatrix() * perspective;

                GL.MatrixMode(MatrixMode.Projection);
                GL.LoadIdentity();
                GL.MatrixMode(MatrixMode.Modelview);
                GL.LoadIdentity();
                GL.LoadMatrix(ref surf.modelviewprojectionmatrix);
                surf.drawTriangles();
                GL.LineWidth(2);
                surf.drawWireframe();

                if (surf.showRefFrame)
                    surf.drawRefFrame();
            }

            this.RenderMainReferenceFrame();
        }
    }
}
