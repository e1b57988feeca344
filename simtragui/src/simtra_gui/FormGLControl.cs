/*
 * Shows simulation objects in an OpenGL view inside a form, and lets the user zoom, orbit and step
 * the shared Camera `cam` with the mouse, the wheel, keys and a context menu. The designer wires
 * the control's events to the handlers here: Load and Resize rebuild the viewport and the
 * `perspective` matrix, and Paint runs Redraw, which clears the buffers and calls
 * RenderEverything. Each input handler changes `cam` and then invalidates the control, so the
 * drawing happens in the next Paint. Every draw combines `perspective` with `cam.getViewMatrix()`
 * and walks the object and movement lists held in UtilityMod.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using OpenTK;
using OpenTK.Graphics;
using OpenTK.Graphics.OpenGL;
using System.Diagnostics;
using simtradraw;

namespace simtra_gui
{
    public partial class FormGLControl : Form
    {
        /// <summary>
        /// OnFormClosing reads this flag; while it is false, a close by the user hides the form, so
        /// the same instance can be shown again.
        /// </summary>
        protected bool CloseAllowed = false;  //assume we cannot close, use show/hide rather than open/close, similar to Matlab's approach

        protected OpenTK.Vector3d absXaxis;
        protected OpenTK.Vector3d absYaxis;
        protected OpenTK.Vector3d absZaxis;

        /// <summary>
        /// SetupViewport caches the control size here. The aspect ratio is computed in doubles, so
        /// 553 by 336 gives about 1.646 rather than the integer 1.
        /// </summary>
        protected int w, h; 

        protected Matrix4d perspective;
        protected Matrix4d lookat;

        /// <summary>
        /// These are the default eye and target coordinates; ResetView reads them to put `cam` back
        /// at the start view.
        /// </summary>
        protected double eyeX;
        protected double eyeY;
        protected double eyeZ;

        protected Vector3d cameraPosition ; //will move the camera to (x, y, z)
        protected double targetX, targetY, targetZ;
        protected Vector3d cameraTarget;

        protected Vector3d cameraDirection ;
        protected Vector3d cameraUp;

        protected float zNear, zFar;

        protected Point startPoint;
        protected Point firstPoint;
        protected bool mouseDragging = false;
        protected OpenTK.Input.MouseState mouseState;

        /// <summary>
        /// The fraction of the camera-to-target distance covered by one zoom step. At distance 1.0,
        /// zooming in leaves 0.95 and zooming out gives 1.05.
        /// </summary>
        protected double scaleDelta;
        protected double zoomFactor;
        public Camera cam;

        protected Matrix4d transformationMatrix;

        protected Stopwatch stopwatch2 ;
        protected int movementTimerPeriod; //ms
        /// <summary>
        /// Derived from the period: 100 ms * 0.001 = 0.1 s.
        /// </summary>
        protected double timeStep; //in seconds

        public FormGLControl()
        {
            // FormGLControl_Resize reads GlControl1. InitializeComponent creates that control
            // before it sets ClientSize, so any resize raised during setup finds it.
            Resize += FormGLControl_Resize;

            absXaxis = new Vector3d(1, 0, 0);
            absYaxis = new Vector3d(0, 1, 0);
            absZaxis = new Vector3d(0, 0, 1);

            eyeX = 0.35;
            eyeY = 0.75;
            eyeZ = 0.35;
            cameraPosition = new Vector3d(eyeX, eyeY, eyeZ);

            targetX = 0.0;
            targetY = 0.0;
            targetZ = 0.0;
            cameraTarget = new Vector3d(targetX, targetY, targetZ);

            cameraDirection = new Vector3d(cameraTarget - cameraPosition);
            // The start up vector is X. This matches ResetView and one of the three values that
            // MouseMove can orbit around.
            cameraUp = new Vector3d(absXaxis);

            zNear = 0.0001f;
            zFar = 10000.0f;

            scaleDelta = 0.05;
            zoomFactor = 0.1;
            cam = new Camera();

            transformationMatrix = Matrix4d.Identity;

            stopwatch2 = new Stopwatch();
            movementTimerPeriod = 100;  //ms
            timeStep = movementTimerPeriod * 0.001;  //in seconds

            // InitializeComponent hooks Load, Paint and the input events, so every field those
            // handlers read must be set before this call.
            InitializeComponent();
        }

        protected override void OnFormClosing(FormClosingEventArgs e)
        {
            // The close is cancelled only for UserClosing. Other close reasons reach the base
            // class unchanged, even while CloseAllowed is false.
            if (!this.CloseAllowed && e.CloseReason == CloseReason.UserClosing)
            {
                this.Hide();
                e.Cancel = true;
            }
            base.OnFormClosing(e);
        }

        protected void GLControlSetup_Load(object sender, EventArgs e)
        {
            // The control's GL context must be current before any GL call made on it.
            GlControl1.MakeCurrent();
            if (this.DesignMode == false)
                GL.ClearColor(Color.Black);

            SetupViewport();
        }

        private void FormGLControl_Resize(object sender, EventArgs e)
        {
            // The form keeps the GL control inset by fixed margins. checked makes an overflowing
            // subtraction throw instead of wrapping.
            GlControl1.Width = checked(this.Width - 44);
            GlControl1.Height = checked(this.Height - 73);
        }

        private void GlControlSetup_Resize(object sender, EventArgs e)
        {
            // The viewport and the perspective aspect are rebuilt first, so the repaint this
            // triggers uses the new size.
            SetupViewport();
            GlControl1.Invalidate();
        }

        public void Redraw(object sender, PaintEventArgs e)
        {
            // The context is made current on every paint before the clear and draw calls.
            GlControl1.MakeCurrent();

            if (this.DesignMode == false)
            {
                GL.Clear(ClearBufferMask.ColorBufferBit);
                GL.Clear(ClearBufferMask.DepthBufferBit);

                // With the Less comparison, a fragment is kept only if it is nearer than what is
                // already drawn, so surfaces hide what lies behind them.
                GL.Enable(EnableCap.DepthTest);
                GL.DepthFunc(DepthFunction.Less);
                GL.BlendFunc(BlendingFactorSrc.SrcAlpha, BlendingFactorDest.OneMinusSrcAlpha);

                RenderEverything();

                GraphicsContext.CurrentContext.SwapInterval = -1;  //-1 selects adaptive vsync, if available
                GlControl1.SwapBuffers();
            }
        }

        private void ResetViewToolStripMenuItem_Click(object sender, EventArgs e)
        {
            ResetView();
        }

        private void XToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // MouseMove compares cam.Up exactly with UnitX, UnitY and UnitZ to pick its rotation,
            // so these menu values are what enable orbiting.
            this.cam.Up = Vector3d.UnitX;
            GlControl1.Invalidate();
        }

        private void YToolStripMenuItem_Click(object sender, EventArgs e)
        {
            this.cam.Up = Vector3d.UnitY;
            GlControl1.Invalidate();
        }

        private void ZToolStripMenuItem_Click(object sender, EventArgs e)
        {
            cam.Up = Vector3d.UnitZ;
            GlControl1.Invalidate();
        }

        /// <summary>
        /// Only the sign of value matters. A wheel delta of 120 and the key call zoom(1) make the
        /// same step, and zero moves nothing but still repaints.
        /// </summary>
        protected void zoom(int value)
        {
            if ((value < 0)) //zooming out
            {
                // The step moves along the line to the target. Repeated zooming in shrinks the
                // distance by 0.95 each time, so it approaches the target but never reaches it.
                this.cam.position -= scaleDelta * (this.cam.target - this.cam.position);
            }
            else if ((value > 0))   //zooming in
            {
                this.cam.position += scaleDelta * (this.cam.target - this.cam.position);
            }
            GlControl1.Invalidate();
        }

        protected void form1_MouseWheel(object sender, MouseEventArgs e)
        {
            zoom(e.Delta);
        }

        /// <summary>
        /// The control repaints after any key, including keys not handled below.
        /// </summary>
        protected void GLControlSetup_KeyDown(object sender, KeyEventArgs e)
        {
            switch (e.KeyCode)
            {
                case Keys.Add:
                case Keys.PageUp:
                    zoom(1);
                    break;
                case Keys.Subtract:
                case Keys.PageDown:
                    zoom(-1);
                    break;

                case Keys.W:
                case Keys.Z: // for German keyboards
                    cam.Move("up");
                    break;

                case Keys.S:
                    cam.Move("down");
                    break;

                case Keys.A:
                case Keys.Q:  // for French keyboards
                    cam.Move("left");
                    break;

                case Keys.D:
                    cam.Move("right");
                    break;
            }
            GlControl1.Invalidate();
        }

        protected void GLControlSetup_MouseDown(object sender, MouseEventArgs e)
        {
            mouseDragging = true;
            // The button state is captured once at press time. MouseMove tests this snapshot, not
            // the live buttons, for the whole drag.
            mouseState = OpenTK.Input.Mouse.GetState();
            // Points are converted to screen coordinates, so the drag deltas are measured against
            // a fixed frame.
            startPoint = GlControl1.PointToScreen(new Point(e.X, e.Y));
            this.firstPoint = startPoint;
        }

        protected void GLControlSetup_MouseUp(object sender, MouseEventArgs e)
        {
            mouseDragging = false;
        }

        protected void GLControlSetup_MouseMove(object sender, MouseEventArgs e)
        {
            Point snapshotPoint;
            double dx, dy;
            Vector3d cameraDirection;

            snapshotPoint = GlControl1.PointToScreen(new Point(e.X, e.Y));
            // The scale is 0.01 radian per pixel, so a 50-pixel drag rotates 0.5 rad, about 28.6
            // degrees.
            dx = (snapshotPoint.X - firstPoint.X) * 0.01;
            dy = (snapshotPoint.Y - firstPoint.Y) * 0.01;

            // The non-short-circuit & evaluates all operands. Orbiting needs a drag in progress,
            // the left button held at press time, and the middle button not held.
            if ((mouseDragging & mouseState.MiddleButton != OpenTK.Input.ButtonState.Pressed & mouseState.LeftButton == OpenTK.Input.ButtonState.Pressed))
            {
                cameraDirection = cam.Up;

                //rotate  co-ordinates around up vector, left/right
                if (cameraDirection == Vector3d.UnitX)
                {
                    // The offset from the target is rotated by -dx about the up axis and by dy
                    // about the axis perpendicular to up and the view direction, then added back
                    // to the target. A rotation keeps the offset's length, so the distance to the
                    // target is preserved. The cross product is computed in single precision
                    // through the Vector3 casts.
                    cam.position = cam.target + Vector3d.Transform( cam.position - cam.target,  Matrix4d.CreateRotationX(-dx) *  //left/right
                        Matrix4d.CreateFromAxisAngle((Vector3d) Vector3.Cross(Vector3.UnitX, (Vector3) (cam.target - cam.position)), dy )); //up/down
                }
                else if (cameraDirection == Vector3d.UnitY)
                {
                    cam.position = cam.target + Vector3d.Transform(cam.position - cam.target, Matrix4d.CreateRotationY(-dx) *  //left/right
                        Matrix4d.CreateFromAxisAngle((Vector3d)Vector3.Cross(Vector3.UnitY, (Vector3)(cam.target - cam.position)), dy)); //up/down
                }
                else if (cameraDirection == Vector3d.UnitZ)
                {
                    cam.position = cam.target + Vector3d.Transform( cam.position - cam.target,  Matrix4d.CreateRotationZ(-dx) *  //left/right
                        Matrix4d.CreateFromAxisAngle((Vector3d) Vector3.Cross(Vector3.UnitZ, (Vector3) (cam.target - cam.position)), dy)); //up/down
                }

                // The reference point advances only while dragging, so each move event rotates by
                // the increment since the previous event.
                firstPoint = snapshotPoint;
            }

            this.cameraDirection = cameraTarget - cameraPosition;
            GlControl1.Invalidate();
        }

        private void SetupViewport()
        {
            w = GlControl1.Width;
            h = GlControl1.Height;

            if (DesignMode == false)
                GL.Viewport(0, 0, w, h);

            // The perspective uses a 45-degree vertical field of view (PI/4) with the zNear and
            // zFar planes set in the constructor.
            perspective = Matrix4d.CreatePerspectiveFieldOfView(Math.PI / 4.0, (double)w / (double)h, (double)zNear, (double)zFar);
        }

        /// <summary> Calls all the functions needed to draw 3D objects, reference frames, etc. </summary>
        protected virtual void RenderEverything()
        {
            // Objects are drawn first, then the fixed axes. Depth testing resolves any overlap,
            // whatever the order.
            this.RenderSetup();
            this.RenderMainReferenceFrame();
            this.RenderMovementAxes();
        }

        /// <summary> Draws the surfaces, wireframes and reference frames of all visible objects </summary>
        private void RenderSetup()
        {
            foreach (SimtraObject obj in UtilityMod.listOfAllSimtraObjects)
            {
                if (obj.visible == false)
                    continue;

                foreach (Surface surf in obj.getSurfaces)
                {
                    if (surf.visible == false)
                        continue;

                    // Model, movement, view and projection are multiplied into one matrix, in
                    // OpenTK's row-vector order, so the model transform applies first. That matrix
                    // is loaded as the modelview while the projection stays identity.
                    surf.modelviewprojectionmatrix = obj.ModelMatrix * obj.MovementMatrix * cam.getViewMatrix() * perspective;

                    GL.MatrixMode(MatrixMode.Projection);
                    GL.LoadIdentity();
                    GL.MatrixMode(MatrixMode.Modelview);
                    GL.LoadIdentity();
                    GL.LoadMatrix(ref surf.modelviewprojectionmatrix);
                    surf.drawTriangles();
                } //foreach surf
            }

            //for the wireframe (faster if done in a separate loop, less state changes)
            if (DesignMode == false)
                OpenTK.Graphics.OpenGL.GL.LineWidth(2);
            // The second pass redraws visible surfaces as wireframes. A surface's reference frame
            // is checked outside the visibility test, so it is drawn even for a hidden surface of
            // a visible object.
            foreach (SimtraObject obj in UtilityMod.listOfAllSimtraObjects)
            {
                if (obj.visible == false)
                    continue;

                foreach (Surface surf in obj.getSurfaces)  
                {
                    if (surf.visible)
                    {
                        surf.modelviewprojectionmatrix = obj.ModelMatrix * obj.MovementMatrix * cam.getViewMatrix() * perspective;

                        OpenTK.Graphics.OpenGL.GL.MatrixMode(MatrixMode.Projection);
                        OpenTK.Graphics.OpenGL.GL.LoadIdentity();
                        OpenTK.Graphics.OpenGL.GL.MatrixMode(MatrixMode.Modelview);
                        OpenTK.Graphics.OpenGL.GL.LoadIdentity();
                        OpenTK.Graphics.OpenGL.GL.LoadMatrix(ref surf.modelviewprojectionmatrix);
                        surf.drawWireframe();
                    }

                    if (surf.showRefFrame)
                        surf.drawRefFrame();
                }
                if (obj.showRefFrame)
                    obj.DrawRefFrame();
            } //loop over objects
           
        }

        /// <summary> within re-draw, render the main coordinate frame </summary>
        protected void RenderMainReferenceFrame()
        {
            // Here the projection and the view are loaded separately, unlike the combined matrix
            // used for surfaces.
            GL.MatrixMode(MatrixMode.Projection);
            GL.LoadIdentity();
            GL.LoadMatrix(ref perspective);

            GL.MatrixMode(MatrixMode.Modelview);
            GL.LoadIdentity();
            Matrix4d lookat = cam.getViewMatrix();
            GL.LoadMatrix(ref lookat);

            GL.LineWidth(1f);
            GL.Color3(System.Drawing.Color.Red);
            // A line loop with two vertices yields one segment, from the origin to the axis tip.
            GL.Begin(PrimitiveType.LineLoop);
            GL.Vertex3(0, 0, 0);
            GL.Vertex3(absXaxis);
            GL.End();

            GL.Color3(System.Drawing.Color.Green);
            GL.Begin(PrimitiveType.LineLoop);
            GL.Vertex3(0, 0, 0);
            GL.Vertex3(absYaxis);
            GL.End();

            GL.Color3(System.Drawing.Color.Blue);
            GL.Begin(PrimitiveType.LineLoop);
            GL.Vertex3(0, 0, 0);
            GL.Vertex3(absZaxis);
            GL.End();
        }

        /// <summary> within re-draw, render the axis of each visible movement </summary>
        private void RenderMovementAxes()
        {
            // Each visible movement is drawn as a yellow segment from anchor - axis to anchor +
            // axis, twice the axis length and centred on the anchor.
            foreach (Movement mov in UtilityMod.listOfMovements)
            {
                if (mov.isVisible ==false)
                    continue;

                GL.MatrixMode(MatrixMode.Projection);
                GL.LoadIdentity();
                GL.LoadMatrix(ref perspective);
                GL.MatrixMode(MatrixMode.Modelview);
                GL.LoadIdentity();

                Matrix4d lookat = cam.getViewMatrix();

                GL.LoadMatrix(ref lookat);

                GL.LineWidth(2f);
                GL.Color3(System.Drawing.Color.Yellow);

                GL.Begin(PrimitiveType.LineLoop);
                GL.Vertex3(mov.anchor + mov.axis);
                GL.Vertex3(mov.anchor - mov.axis);
                GL.End();
            }
        }

        /// <summary>
        /// Restores the constructor's eye, target and X-up values in `cam`, then repaints.
        /// </summary>
        public void ResetView()
        {
            cam.position = new Vector3d(eyeX, eyeY, eyeZ);
            cam.target = new Vector3d(targetX, targetY, targetZ);
            cam.Up = Vector3d.UnitX;
            GlControl1.Invalidate();
        }

        /// <summary>
        /// Lets outside code request a repaint after it changes objects or movements.
        /// </summary>
        public void UpdateForm()
        {
            GlControl1.Invalidate();
        }
    }
}
