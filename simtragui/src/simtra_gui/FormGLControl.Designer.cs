using System;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;
namespace simtra_gui
{
    [DesignerGenerated()]
    public partial class FormGLControl : System.Windows.Forms.Form
    {

        //Form overrides dispose to clean up the component list.
        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components != null)
                {
                    components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        //Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;

        private OpenTK.GLControl _GlControl1;

        internal virtual OpenTK.GLControl GlControl1
        {
            get
            {
                return _GlControl1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler loadHandler = this.GLControlSetup_Load;
                EventHandler resizeHandler = this.GlControlSetup_Resize;
                PaintEventHandler paintHandler = this.Redraw;
                MouseEventHandler mouseWheelHandler = this.form1_MouseWheel;
                KeyEventHandler keyDownHandler = this.GLControlSetup_KeyDown;
                MouseEventHandler mouseDownHandler = this.GLControlSetup_MouseDown;
                MouseEventHandler mouseUpHandler = this.GLControlSetup_MouseUp;
                MouseEventHandler mouseMoveHandler = this.GLControlSetup_MouseMove;

                var control = this._GlControl1;
                if (control != null)
                {
                    control.Load -= loadHandler;
                    control.Resize -= resizeHandler;
                    control.Paint -= paintHandler;
                    control.MouseWheel -= mouseWheelHandler;
                    control.KeyDown -= keyDownHandler;
                    control.MouseDown -= mouseDownHandler;
                    control.MouseUp -= mouseUpHandler;
                    control.MouseMove -= mouseMoveHandler;
                }

                this._GlControl1 = value;
                control = this._GlControl1;
                if (control != null)
                {
                    control.Load += loadHandler;
                    control.Resize += resizeHandler;
                    control.Paint += paintHandler;
                    control.MouseWheel += mouseWheelHandler;
                    control.KeyDown += keyDownHandler;
                    control.MouseDown += mouseDownHandler;
                    control.MouseUp += mouseUpHandler;
                    control.MouseMove += mouseMoveHandler;
                }
            }
        }

        private System.Windows.Forms.ContextMenuStrip _ContextMenuStrip1;

        internal virtual System.Windows.Forms.ContextMenuStrip ContextMenuStrip1
        {
            get
            {
                return _ContextMenuStrip1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._ContextMenuStrip1 = value;
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _ResetViewToolStripMenuItem;

        internal virtual System.Windows.Forms.ToolStripMenuItem ResetViewToolStripMenuItem
        {
            get
            {
                return _ResetViewToolStripMenuItem;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler clickHandler = this.ResetViewToolStripMenuItem_Click;

                var item = this._ResetViewToolStripMenuItem;
                if (item != null)
                {
                    item.Click -= clickHandler;
                }

                this._ResetViewToolStripMenuItem = value;
                item = this._ResetViewToolStripMenuItem;
                if (item != null)
                {
                    item.Click += clickHandler;
                }
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _CameraUpToolStripMenuItem;

        internal virtual System.Windows.Forms.ToolStripMenuItem CameraUpToolStripMenuItem
        {
            get
            {
                return _CameraUpToolStripMenuItem;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._CameraUpToolStripMenuItem = value;
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _XToolStripMenuItem;

        internal virtual System.Windows.Forms.ToolStripMenuItem XToolStripMenuItem
        {
            get
            {
                return _XToolStripMenuItem;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler clickHandler = this.XToolStripMenuItem_Click;

                var item = this._XToolStripMenuItem;
                if (item != null)
                {
                    item.Click -= clickHandler;
                }

                this._XToolStripMenuItem = value;
                item = this._XToolStripMenuItem;
                if (item != null)
                {
                    item.Click += clickHandler;
                }
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _YToolStripMenuItem;

        internal virtual System.Windows.Forms.ToolStripMenuItem YToolStripMenuItem
        {
            get
            {
                return _YToolStripMenuItem;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler clickHandler = this.YToolStripMenuItem_Click;

                var item = this._YToolStripMenuItem;
                if (item != null)
                {
                    item.Click -= clickHandler;
                }

                this._YToolStripMenuItem = value;
                item = this._YToolStripMenuItem;
                if (item != null)
                {
                    item.Click += clickHandler;
                }
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _ZToolStripMenuItem;

        internal virtual System.Windows.Forms.ToolStripMenuItem ZToolStripMenuItem
        {
            get
            {
                return _ZToolStripMenuItem;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler clickHandler = this.ZToolStripMenuItem_Click;

                var item = this._ZToolStripMenuItem;
                if (item != null)
                {
                    item.Click -= clickHandler;
                }

                this._ZToolStripMenuItem = value;
                item = this._ZToolStripMenuItem;
                if (item != null)
                {
                    item.Click += clickHandler;
                }
            }
        }

        //Required by the Windows Form Designer
        //It can be modified using the Windows Form Designer.  
        //Do not modify it using the code editor.
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(FormGLControl));
            this.GlControl1 = new OpenTK.GLControl();
            this.ContextMenuStrip1 = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.ResetViewToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.CameraUpToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.XToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.YToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ZToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ContextMenuStrip1.SuspendLayout();
            this.SuspendLayout();
            // 
            // GlControl1
            // 
            this.GlControl1.BackColor = System.Drawing.Color.Black;
            this.GlControl1.ContextMenuStrip = this.ContextMenuStrip1;
            this.GlControl1.Location = new System.Drawing.Point(13, 13);
            this.GlControl1.Margin = new System.Windows.Forms.Padding(4);
            this.GlControl1.Name = "GlControl1";
            this.GlControl1.Size = new System.Drawing.Size(553, 336);
            this.GlControl1.TabIndex = 0;
            this.GlControl1.VSync = false;
            // 
            // ContextMenuStrip1
            // 
            this.ContextMenuStrip1.ImageScalingSize = new System.Drawing.Size(20, 20);
            this.ContextMenuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.ResetViewToolStripMenuItem,
            this.CameraUpToolStripMenuItem});
            this.ContextMenuStrip1.Name = "ContextMenuStrip1";
            this.ContextMenuStrip1.Size = new System.Drawing.Size(153, 52);
            // 
            // ResetViewToolStripMenuItem
            // 
            this.ResetViewToolStripMenuItem.Name = "ResetViewToolStripMenuItem";
            this.ResetViewToolStripMenuItem.Size = new System.Drawing.Size(152, 24);
            this.ResetViewToolStripMenuItem.Text = "Reset view";
            // 
            // CameraUpToolStripMenuItem
            // 
            this.CameraUpToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.XToolStripMenuItem,
            this.YToolStripMenuItem,
            this.ZToolStripMenuItem});
            this.CameraUpToolStripMenuItem.Name = "CameraUpToolStripMenuItem";
            this.CameraUpToolStripMenuItem.Size = new System.Drawing.Size(152, 24);
            this.CameraUpToolStripMenuItem.Text = "Camera Up";
            // 
            // XToolStripMenuItem
            // 
            this.XToolStripMenuItem.Name = "XToolStripMenuItem";
            this.XToolStripMenuItem.Size = new System.Drawing.Size(138, 24);
            this.XToolStripMenuItem.Text = "X (red)";
            // 
            // YToolStripMenuItem
            // 
            this.YToolStripMenuItem.Name = "YToolStripMenuItem";
            this.YToolStripMenuItem.Size = new System.Drawing.Size(138, 24);
            this.YToolStripMenuItem.Text = "Y (green)";
            // 
            // ZToolStripMenuItem
            // 
            this.ZToolStripMenuItem.Name = "ZToolStripMenuItem";
            this.ZToolStripMenuItem.Size = new System.Drawing.Size(138, 24);
            this.ZToolStripMenuItem.Text = "Z (blue)";
            // 
            // FormGLControl
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(8F, 16F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(579, 361);
            this.Controls.Add(this.GlControl1);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "FormGLControl";
            this.Text = "FormGLControl";
            this.ContextMenuStrip1.ResumeLayout(false);
            this.ResumeLayout(false);

        }
    }
}
