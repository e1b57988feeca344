namespace simtra_gui
{
    public partial class FormObjectDesigner : System.Windows.Forms.Form
    {
        // Form overrides dispose to clean up the component list.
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

        // Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;

        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(FormObjectDesigner));
            this.MenuStrip1 = new System.Windows.Forms.MenuStrip();
            this.ToolStripMenuItem1 = new System.Windows.Forms.ToolStripMenuItem();
            this.FileToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.NewToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.OpenToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.TemplateToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.MagnetronToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.PlanarToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.RotatableToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.DepositionMaskToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.RectangularToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.CircularToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.PlateToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ClosedCylinderToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.TubeToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ToolStripSeparator3 = new System.Windows.Forms.ToolStripSeparator();
            this.SaveToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.SaveAsToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ToolStripSeparator4 = new System.Windows.Forms.ToolStripSeparator();
            this.ExitToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ViewToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.GeometryToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.VisualisationToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.MagnetronSettingsToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.HelpToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.AboutToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ManualToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ToolStrip1 = new System.Windows.Forms.ToolStrip();
            this.ToolStripNewButton = new System.Windows.Forms.ToolStripButton();
            this.ToolStripOpenButton = new System.Windows.Forms.ToolStripButton();
            this.ToolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            this.ToolStripSaveButton = new System.Windows.Forms.ToolStripButton();
            this.ToolStripSaveAsButton = new System.Windows.Forms.ToolStripButton();
            this.ToolStripSeparator2 = new System.Windows.Forms.ToolStripSeparator();
            this.ToolTip1 = new System.Windows.Forms.ToolTip(this.components);
            this.MenuStrip1.SuspendLayout();
            this.ToolStrip1.SuspendLayout();
            this.SuspendLayout();
            // 
            // MenuStrip1
            // 
            this.MenuStrip1.ImageScalingSize = new System.Drawing.Size(20, 20);
            this.MenuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.ToolStripMenuItem1,
            this.FileToolStripMenuItem,
            this.ViewToolStripMenuItem,
            this.HelpToolStripMenuItem});
            this.MenuStrip1.Location = new System.Drawing.Point(0, 0);
            this.MenuStrip1.Name = "MenuStrip1";
            this.MenuStrip1.Size = new System.Drawing.Size(897, 28);
            this.MenuStrip1.TabIndex = 1;
            this.MenuStrip1.Text = "MenuStrip1";
            // 
            // ToolStripMenuItem1
            // 
            this.ToolStripMenuItem1.Name = "ToolStripMenuItem1";
            this.ToolStripMenuItem1.Size = new System.Drawing.Size(12, 24);
            // 
            // FileToolStripMenuItem
            // 
            this.FileToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.NewToolStripMenuItem,
            this.OpenToolStripMenuItem,
            this.TemplateToolStripMenuItem,
            this.ToolStripSeparator3,
            this.SaveToolStripMenuItem,
            this.SaveAsToolStripMenuItem,
            this.ToolStripSeparator4,
            this.ExitToolStripMenuItem});
            this.FileToolStripMenuItem.Name = "FileToolStripMenuItem";
            this.FileToolStripMenuItem.Size = new System.Drawing.Size(86, 24);
            this.FileToolStripMenuItem.Text = "Geometry";
            // 
            // NewToolStripMenuItem
            // 
            this.NewToolStripMenuItem.Name = "NewToolStripMenuItem";
            this.NewToolStripMenuItem.ShortcutKeys = ((System.Windows.Forms.Keys)((System.Windows.Forms.Keys.Control | System.Windows.Forms.Keys.N)));
            this.NewToolStripMenuItem.Size = new System.Drawing.Size(215, 24);
            this.NewToolStripMenuItem.Text = "New";
            // 
            // OpenToolStripMenuItem
            // 
            this.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem";
            this.OpenToolStripMenuItem.ShortcutKeys = ((System.Windows.Forms.Keys)((System.Windows.Forms.Keys.Control | System.Windows.Forms.Keys.O)));
            this.OpenToolStripMenuItem.Size = new System.Drawing.Size(215, 24);
            this.OpenToolStripMenuItem.Text = "Open";
            // 
            // TemplateToolStripMenuItem
            // 
            this.TemplateToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.MagnetronToolStripMenuItem,
            this.DepositionMaskToolStripMenuItem,
            this.PlateToolStripMenuItem,
            this.ClosedCylinderToolStripMenuItem,
            this.TubeToolStripMenuItem});
            this.TemplateToolStripMenuItem.Name = "TemplateToolStripMenuItem";
            this.TemplateToolStripMenuItem.Size = new System.Drawing.Size(215, 24);
            this.TemplateToolStripMenuItem.Text = "Template";
            // 
            // MagnetronToolStripMenuItem
            // 
            this.MagnetronToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.PlanarToolStripMenuItem,
            this.RotatableToolStripMenuItem});
            this.MagnetronToolStripMenuItem.Name = "MagnetronToolStripMenuItem";
            this.MagnetronToolStripMenuItem.Size = new System.Drawing.Size(189, 24);
            this.MagnetronToolStripMenuItem.Text = "Magnetron";
            // 
            // PlanarToolStripMenuItem
            // 
            this.PlanarToolStripMenuItem.Name = "PlanarToolStripMenuItem";
            this.PlanarToolStripMenuItem.Size = new System.Drawing.Size(143, 24);
            this.PlanarToolStripMenuItem.Text = "Planar";
            // 
            // RotatableToolStripMenuItem
            // 
            this.RotatableToolStripMenuItem.Name = "RotatableToolStripMenuItem";
            this.RotatableToolStripMenuItem.Size = new System.Drawing.Size(143, 24);
            this.RotatableToolStripMenuItem.Text = "Rotatable";
            // 
            // DepositionMaskToolStripMenuItem
            // 
            this.DepositionMaskToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.RectangularToolStripMenuItem,
            this.CircularToolStripMenuItem});
            this.DepositionMaskToolStripMenuItem.Name = "DepositionMaskToolStripMenuItem";
            this.DepositionMaskToolStripMenuItem.Size = new System.Drawing.Size(189, 24);
            this.DepositionMaskToolStripMenuItem.Text = "Deposition Mask";
            // 
            // RectangularToolStripMenuItem
            // 
            this.RectangularToolStripMenuItem.Name = "RectangularToolStripMenuItem";
            this.RectangularToolStripMenuItem.Size = new System.Drawing.Size(157, 24);
            this.RectangularToolStripMenuItem.Text = "Rectangular";
            // 
            // CircularToolStripMenuItem
            // 
            this.CircularToolStripMenuItem.Name = "CircularToolStripMenuItem";
            this.CircularToolStripMenuItem.Size = new System.Drawing.Size(157, 24);
            this.CircularToolStripMenuItem.Text = "Circular";
            // 
            // PlateToolStripMenuItem
            // 
            this.PlateToolStripMenuItem.Name = "PlateToolStripMenuItem";
            this.PlateToolStripMenuItem.Size = new System.Drawing.Size(189, 24);
            this.PlateToolStripMenuItem.Text = "Plate";
            // 
            // ClosedCylinderToolStripMenuItem
            // 
            this.ClosedCylinderToolStripMenuItem.Name = "ClosedCylinderToolStripMenuItem";
            this.ClosedCylinderToolStripMenuItem.Size = new System.Drawing.Size(189, 24);
            this.ClosedCylinderToolStripMenuItem.Text = "Closed cylinder";
            // 
            // TubeToolStripMenuItem
            // 
            this.TubeToolStripMenuItem.Name = "TubeToolStripMenuItem";
            this.TubeToolStripMenuItem.Size = new System.Drawing.Size(189, 24);
            this.TubeToolStripMenuItem.Text = "Tube";
            // 
            // ToolStripSeparator3
            // 
            this.ToolStripSeparator3.Name = "ToolStripSeparator3";
            this.ToolStripSeparator3.Size = new System.Drawing.Size(212, 6);
            // 
            // SaveToolStripMenuItem
            // 
            this.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem";
            this.SaveToolStripMenuItem.ShortcutKeys = ((System.Windows.Forms.Keys)((System.Windows.Forms.Keys.Control | System.Windows.Forms.Keys.S)));
            this.SaveToolStripMenuItem.Size = new System.Drawing.Size(215, 24);
            this.SaveToolStripMenuItem.Text = "Save";
            // 
            // SaveAsToolStripMenuItem
            // 
            this.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem";
            this.SaveAsToolStripMenuItem.Size = new System.Drawing.Size(215, 24);
            this.SaveAsToolStripMenuItem.Text = "Save as...";
            // 
            // ToolStripSeparator4
            // 
            this.ToolStripSeparator4.Name = "ToolStripSeparator4";
            this.ToolStripSeparator4.Size = new System.Drawing.Size(212, 6);
            // 
            // ExitToolStripMenuItem
            // 
            this.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem";
            this.ExitToolStripMenuItem.ShortcutKeys = ((System.Windows.Forms.Keys)((System.Windows.Forms.Keys.Control | System.Windows.Forms.Keys.E)));
            this.ExitToolStripMenuItem.Size = new System.Drawing.Size(215, 24);
            this.ExitToolStripMenuItem.Text = "Exit Designer";
            // 
            // ViewToolStripMenuItem
            // 
            this.ViewToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.GeometryToolStripMenuItem,
            this.VisualisationToolStripMenuItem,
            this.MagnetronSettingsToolStripMenuItem});
            this.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem";
            this.ViewToolStripMenuItem.Size = new System.Drawing.Size(53, 24);
            this.ViewToolStripMenuItem.Text = "View";
            // 
            // GeometryToolStripMenuItem
            // 
            this.GeometryToolStripMenuItem.Name = "GeometryToolStripMenuItem";
            this.GeometryToolStripMenuItem.Size = new System.Drawing.Size(201, 24);
            this.GeometryToolStripMenuItem.Text = "Geometry";
            // 
            // VisualisationToolStripMenuItem
            // 
            this.VisualisationToolStripMenuItem.Name = "VisualisationToolStripMenuItem";
            this.VisualisationToolStripMenuItem.Size = new System.Drawing.Size(201, 24);
            this.VisualisationToolStripMenuItem.Text = "Visualisation";
            // 
            // MagnetronSettingsToolStripMenuItem
            // 
            this.MagnetronSettingsToolStripMenuItem.Name = "MagnetronSettingsToolStripMenuItem";
            this.MagnetronSettingsToolStripMenuItem.Size = new System.Drawing.Size(201, 24);
            this.MagnetronSettingsToolStripMenuItem.Text = "Target && transport";
            // 
            // HelpToolStripMenuItem
            // 
            this.HelpToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.AboutToolStripMenuItem,
            this.ManualToolStripMenuItem});
            this.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem";
            this.HelpToolStripMenuItem.Size = new System.Drawing.Size(57, 24);
            this.HelpToolStripMenuItem.Text = "Help!";
            // 
            // AboutToolStripMenuItem
            // 
            this.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem";
            this.AboutToolStripMenuItem.Size = new System.Drawing.Size(127, 24);
            this.AboutToolStripMenuItem.Text = "About";
            // 
            // ManualToolStripMenuItem
            // 
            this.ManualToolStripMenuItem.Name = "ManualToolStripMenuItem";
            this.ManualToolStripMenuItem.Size = new System.Drawing.Size(127, 24);
            this.ManualToolStripMenuItem.Text = "Manual";
            // 
            // ToolStrip1
            // 
            this.ToolStrip1.ImageScalingSize = new System.Drawing.Size(20, 20);
            this.ToolStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.ToolStripNewButton,
            this.ToolStripOpenButton,
            this.ToolStripSeparator1,
            this.ToolStripSaveButton,
            this.ToolStripSaveAsButton,
            this.ToolStripSeparator2});
            this.ToolStrip1.Location = new System.Drawing.Point(0, 28);
            this.ToolStrip1.Name = "ToolStrip1";
            this.ToolStrip1.Size = new System.Drawing.Size(897, 27);
            this.ToolStrip1.TabIndex = 3;
            this.ToolStrip1.Text = "ToolStrip1";
            // 
            // ToolStripNewButton
            // 
            this.ToolStripNewButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.ToolStripNewButton.Image = ((System.Drawing.Image)(resources.GetObject("ToolStripNewButton.Image")));
            this.ToolStripNewButton.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.ToolStripNewButton.Name = "ToolStripNewButton";
            this.ToolStripNewButton.Size = new System.Drawing.Size(24, 24);
            this.ToolStripNewButton.Text = "ToolStripButton1";
            this.ToolStripNewButton.ToolTipText = "New file (Ctrl + N)";
            // 
            // ToolStripOpenButton
            // 
            this.ToolStripOpenButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.ToolStripOpenButton.Image = ((System.Drawing.Image)(resources.GetObject("ToolStripOpenButton.Image")));
            this.ToolStripOpenButton.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.ToolStripOpenButton.Name = "ToolStripOpenButton";
            this.ToolStripOpenButton.Size = new System.Drawing.Size(24, 24);
            this.ToolStripOpenButton.Text = "Open file (Ctrl + O)";
            // 
            // ToolStripSeparator1
            // 
            this.ToolStripSeparator1.Name = "ToolStripSeparator1";
            this.ToolStripSeparator1.Size = new System.Drawing.Size(6, 27);
            // 
            // ToolStripSaveButton
            // 
            this.ToolStripSaveButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.ToolStripSaveButton.Image = ((System.Drawing.Image)(resources.GetObject("ToolStripSaveButton.Image")));
            this.ToolStripSaveButton.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.ToolStripSaveButton.Name = "ToolStripSaveButton";
            this.ToolStripSaveButton.Size = new System.Drawing.Size(24, 24);
            this.ToolStripSaveButton.Text = "ToolStripButton3";
            this.ToolStripSaveButton.ToolTipText = "Save file (Ctrl + S)";
            // 
            // ToolStripSaveAsButton
            // 
            this.ToolStripSaveAsButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.ToolStripSaveAsButton.Image = ((System.Drawing.Image)(resources.GetObject("ToolStripSaveAsButton.Image")));
            this.ToolStripSaveAsButton.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.ToolStripSaveAsButton.Name = "ToolStripSaveAsButton";
            this.ToolStripSaveAsButton.Size = new System.Drawing.Size(24, 24);
            this.ToolStripSaveAsButton.Text = "ToolStripButton4";
            this.ToolStripSaveAsButton.ToolTipText = "Save file as...";
            // 
            // ToolStripSeparator2
            // 
            this.ToolStripSeparator2.Name = "ToolStripSeparator2";
            this.ToolStripSeparator2.Size = new System.Drawing.Size(6, 27);
            // 
            // FormObjectDesigner
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(8.0F, 16.0F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(897, 578);
            this.Controls.Add(this.ToolStrip1);
            this.Controls.Add(this.MenuStrip1);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.IsMdiContainer = true;
            this.MainMenuStrip = this.MenuStrip1;
            this.Name = "FormObjectDesigner";
            this.Text = "SIMTRA : Object Designer";
            this.MenuStrip1.ResumeLayout(false);
            this.MenuStrip1.PerformLayout();
            this.ToolStrip1.ResumeLayout(false);
            this.ToolStrip1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }
        private System.Windows.Forms.MenuStrip _MenuStrip1;

        internal virtual System.Windows.Forms.MenuStrip MenuStrip1
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _MenuStrip1;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _MenuStrip1 = value;
            }
        }
        private System.Windows.Forms.ToolStripMenuItem _ToolStripMenuItem1;

        internal virtual System.Windows.Forms.ToolStripMenuItem ToolStripMenuItem1
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _ToolStripMenuItem1;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ToolStripMenuItem1 = value;
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _FileToolStripMenuItem;

        internal virtual System.Windows.Forms.ToolStripMenuItem FileToolStripMenuItem
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _FileToolStripMenuItem;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _FileToolStripMenuItem = value;
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _NewToolStripMenuItem;

        internal virtual System.Windows.Forms.ToolStripMenuItem NewToolStripMenuItem
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _NewToolStripMenuItem;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler value1 = this.NewToolStripMenuItem_Click;
                System.Windows.Forms.ToolStripMenuItem temp = _NewToolStripMenuItem;
                if (temp != null)
                    temp.Click -= value1;
                _NewToolStripMenuItem = value;
                temp = _NewToolStripMenuItem;
                if (temp != null)
                    temp.Click += value1;
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _TemplateToolStripMenuItem;

        internal virtual System.Windows.Forms.ToolStripMenuItem TemplateToolStripMenuItem
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _TemplateToolStripMenuItem;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _TemplateToolStripMenuItem = value;
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _OpenToolStripMenuItem;

        internal virtual System.Windows.Forms.ToolStripMenuItem OpenToolStripMenuItem
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _OpenToolStripMenuItem;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler value1 = this.OpenToolStripMenuItem_Click;
                System.Windows.Forms.ToolStripMenuItem temp = _OpenToolStripMenuItem;
                if (temp != null)
                    temp.Click -= value1;
                _OpenToolStripMenuItem = value;
                temp = _OpenToolStripMenuItem;
                if (temp != null)
                    temp.Click += value1;
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _SaveToolStripMenuItem;

        internal virtual System.Windows.Forms.ToolStripMenuItem SaveToolStripMenuItem
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _SaveToolStripMenuItem;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler value1 = this.SaveToolStripMenuItem_Click;
                System.Windows.Forms.ToolStripMenuItem temp = _SaveToolStripMenuItem;
                if (temp != null)
                    temp.Click -= value1;
                _SaveToolStripMenuItem = value;
                temp = _SaveToolStripMenuItem;
                if (temp != null)
                    temp.Click += value1;
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _SaveAsToolStripMenuItem;

        internal virtual System.Windows.Forms.ToolStripMenuItem SaveAsToolStripMenuItem
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _SaveAsToolStripMenuItem;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler value1 = this.SaveAsToolStripMenuItem_Click;
                System.Windows.Forms.ToolStripMenuItem temp = _SaveAsToolStripMenuItem;
                if (temp != null)
                    temp.Click -= value1;
                _SaveAsToolStripMenuItem = value;
                temp = _SaveAsToolStripMenuItem;
                if (temp != null)
                    temp.Click += value1;
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _ExitToolStripMenuItem;

        internal virtual System.Windows.Forms.ToolStripMenuItem ExitToolStripMenuItem
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _ExitToolStripMenuItem;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler value1 = this.ExitToolStripMenuItem_Click;
                System.Windows.Forms.ToolStripMenuItem temp = _ExitToolStripMenuItem;
                if (temp != null)
                    temp.Click -= value1;
                _ExitToolStripMenuItem = value;
                temp = _ExitToolStripMenuItem;
                if (temp != null)
                    temp.Click += value1;
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _MagnetronToolStripMenuItem;

        internal virtual System.Windows.Forms.ToolStripMenuItem MagnetronToolStripMenuItem
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _MagnetronToolStripMenuItem;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _MagnetronToolStripMenuItem = value;
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _DepositionMaskToolStripMenuItem;

        internal virtual System.Windows.Forms.ToolStripMenuItem DepositionMaskToolStripMenuItem
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _DepositionMaskToolStripMenuItem;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _DepositionMaskToolStripMenuItem = value;
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _PlateToolStripMenuItem;

        internal virtual System.Windows.Forms.ToolStripMenuItem PlateToolStripMenuItem
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _PlateToolStripMenuItem;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler value1 = this.PlateToolStripMenuItem_Click;
                System.Windows.Forms.ToolStripMenuItem temp = _PlateToolStripMenuItem;
                if (temp != null)
                    temp.Click -= value1;
                _PlateToolStripMenuItem = value;
                temp = _PlateToolStripMenuItem;
                if (temp != null)
                    temp.Click += value1;
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _ClosedCylinderToolStripMenuItem;

        internal virtual System.Windows.Forms.ToolStripMenuItem ClosedCylinderToolStripMenuItem
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _ClosedCylinderToolStripMenuItem;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler value1 = this.ClosedCylinderToolStripMenuItem_Click;
                System.Windows.Forms.ToolStripMenuItem temp = _ClosedCylinderToolStripMenuItem;
                if (temp != null)
                    temp.Click -= value1;
                _ClosedCylinderToolStripMenuItem = value;
                temp = _ClosedCylinderToolStripMenuItem;
                if (temp != null)
                    temp.Click += value1;
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _TubeToolStripMenuItem;

        internal virtual System.Windows.Forms.ToolStripMenuItem TubeToolStripMenuItem
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _TubeToolStripMenuItem;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler value1 = this.TubeToolStripMenuItem_Click;
                System.Windows.Forms.ToolStripMenuItem temp = _TubeToolStripMenuItem;
                if (temp != null)
                    temp.Click -= value1;
                _TubeToolStripMenuItem = value;
                temp = _TubeToolStripMenuItem;
                if (temp != null)
                    temp.Click += value1;
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _HelpToolStripMenuItem;

        internal virtual System.Windows.Forms.ToolStripMenuItem HelpToolStripMenuItem
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _HelpToolStripMenuItem;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _HelpToolStripMenuItem = value;
            }
        }

        private System.Windows.Forms.ToolStrip _ToolStrip1;

        internal virtual System.Windows.Forms.ToolStrip ToolStrip1
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _ToolStrip1;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ToolStrip1 = value;
            }
        }

        private System.Windows.Forms.ToolStripButton _ToolStripNewButton;

        internal virtual System.Windows.Forms.ToolStripButton ToolStripNewButton
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _ToolStripNewButton;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler value1 = this.ToolStripNewButton_Click;
                System.Windows.Forms.ToolStripButton temp = _ToolStripNewButton;
                if (temp != null)
                    temp.Click -= value1;
                _ToolStripNewButton = value;
                temp = _ToolStripNewButton;
                if (temp != null)
                    temp.Click += value1;
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _PlanarToolStripMenuItem;

        internal virtual System.Windows.Forms.ToolStripMenuItem PlanarToolStripMenuItem
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _PlanarToolStripMenuItem;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler value1 = this.PlanarToolStripMenuItem_Click;
                System.Windows.Forms.ToolStripMenuItem temp = _PlanarToolStripMenuItem;
                if (temp != null)
                    temp.Click -= value1;
                _PlanarToolStripMenuItem = value;
                temp = _PlanarToolStripMenuItem;
                if (temp != null)
                    temp.Click += value1;
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _RotatableToolStripMenuItem;

        internal virtual System.Windows.Forms.ToolStripMenuItem RotatableToolStripMenuItem
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _RotatableToolStripMenuItem;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler value1 = this.RotatableToolStripMenuItem_Click;
                System.Windows.Forms.ToolStripMenuItem temp = _RotatableToolStripMenuItem;
                if (temp != null)
                    temp.Click -= value1;
                _RotatableToolStripMenuItem = value;
                temp = _RotatableToolStripMenuItem;
                if (temp != null)
                    temp.Click += value1;
            }
        }

        private System.Windows.Forms.ToolStripSeparator _ToolStripSeparator3;

        internal virtual System.Windows.Forms.ToolStripSeparator ToolStripSeparator3
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _ToolStripSeparator3;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ToolStripSeparator3 = value;
            }
        }

        private System.Windows.Forms.ToolStripSeparator _ToolStripSeparator4;

        internal virtual System.Windows.Forms.ToolStripSeparator ToolStripSeparator4
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _ToolStripSeparator4;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ToolStripSeparator4 = value;
            }
        }

        private System.Windows.Forms.ToolStripButton _ToolStripOpenButton;

        internal virtual System.Windows.Forms.ToolStripButton ToolStripOpenButton
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _ToolStripOpenButton;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler value1 = this.ToolStripOpenButton_Click;
                System.Windows.Forms.ToolStripButton temp = _ToolStripOpenButton;
                if (temp != null)
                    temp.Click -= value1;
                _ToolStripOpenButton = value;
                temp = _ToolStripOpenButton;
                if (temp != null)
                    temp.Click += value1;
            }
        }

        private System.Windows.Forms.ToolStripSeparator _ToolStripSeparator1;

        internal virtual System.Windows.Forms.ToolStripSeparator ToolStripSeparator1
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _ToolStripSeparator1;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ToolStripSeparator1 = value;
            }
        }

        private System.Windows.Forms.ToolStripButton _ToolStripSaveButton;

        internal virtual System.Windows.Forms.ToolStripButton ToolStripSaveButton
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _ToolStripSaveButton;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler value1 = this.ToolStripSaveButton_Click;
                System.Windows.Forms.ToolStripButton temp = _ToolStripSaveButton;
                if (temp != null)
                    temp.Click -= value1;
                _ToolStripSaveButton = value;
                temp = _ToolStripSaveButton;
                if (temp != null)
                    temp.Click += value1;
            }
        }

        private System.Windows.Forms.ToolStripButton _ToolStripSaveAsButton;

        internal virtual System.Windows.Forms.ToolStripButton ToolStripSaveAsButton
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _ToolStripSaveAsButton;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler value1 = this.ToolStripSaveAsButton_Click;
                System.Windows.Forms.ToolStripButton temp = _ToolStripSaveAsButton;
                if (temp != null)
                    temp.Click -= value1;
                _ToolStripSaveAsButton = value;
                temp = _ToolStripSaveAsButton;
                if (temp != null)
                    temp.Click += value1;
            }
        }

        private System.Windows.Forms.ToolStripSeparator _ToolStripSeparator2;

        internal virtual System.Windows.Forms.ToolStripSeparator ToolStripSeparator2
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _ToolStripSeparator2;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ToolStripSeparator2 = value;
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _RectangularToolStripMenuItem;

        internal virtual System.Windows.Forms.ToolStripMenuItem RectangularToolStripMenuItem
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _RectangularToolStripMenuItem;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler value1 = this.RectangularToolStripMenuItem_Click;
                System.Windows.Forms.ToolStripMenuItem temp = _RectangularToolStripMenuItem;
                if (temp != null)
                    temp.Click -= value1;
                _RectangularToolStripMenuItem = value;
                temp = _RectangularToolStripMenuItem;
                if (temp != null)
                    temp.Click += value1;
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _CircularToolStripMenuItem;

        internal virtual System.Windows.Forms.ToolStripMenuItem CircularToolStripMenuItem
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _CircularToolStripMenuItem;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler value1 = this.CircularToolStripMenuItem_Click;
                System.Windows.Forms.ToolStripMenuItem temp = _CircularToolStripMenuItem;
                if (temp != null)
                    temp.Click -= value1;
                _CircularToolStripMenuItem = value;
                temp = _CircularToolStripMenuItem;
                if (temp != null)
                    temp.Click += value1;
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _AboutToolStripMenuItem;

        internal virtual System.Windows.Forms.ToolStripMenuItem AboutToolStripMenuItem
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _AboutToolStripMenuItem;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler value1 = this.AboutToolStripMenuItem_Click;
                System.Windows.Forms.ToolStripMenuItem temp = _AboutToolStripMenuItem;
                if (temp != null)
                    temp.Click -= value1;
                _AboutToolStripMenuItem = value;
                temp = _AboutToolStripMenuItem;
                if (temp != null)
                    temp.Click += value1;
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _ManualToolStripMenuItem;

        internal virtual System.Windows.Forms.ToolStripMenuItem ManualToolStripMenuItem
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _ManualToolStripMenuItem;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler value1 = this.ManualToolStripMenuItem_Click;
                System.Windows.Forms.ToolStripMenuItem temp = _ManualToolStripMenuItem;
                if (temp != null)
                    temp.Click -= value1;
                _ManualToolStripMenuItem = value;
                temp = _ManualToolStripMenuItem;
                if (temp != null)
                    temp.Click += value1;
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _ViewToolStripMenuItem;

        internal virtual System.Windows.Forms.ToolStripMenuItem ViewToolStripMenuItem
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _ViewToolStripMenuItem;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ViewToolStripMenuItem = value;
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _GeometryToolStripMenuItem;

        internal virtual System.Windows.Forms.ToolStripMenuItem GeometryToolStripMenuItem
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _GeometryToolStripMenuItem;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler value1 = this.GeometryToolStripMenuItem_Click;
                System.Windows.Forms.ToolStripMenuItem temp = _GeometryToolStripMenuItem;
                if (temp != null)
                    temp.Click -= value1;
                _GeometryToolStripMenuItem = value;
                temp = _GeometryToolStripMenuItem;
                if (temp != null)
                    temp.Click += value1;
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _VisualisationToolStripMenuItem;

        internal virtual System.Windows.Forms.ToolStripMenuItem VisualisationToolStripMenuItem
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _VisualisationToolStripMenuItem;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler value1 = this.VisualisationToolStripMenuItem_Click;
                System.Windows.Forms.ToolStripMenuItem temp = _VisualisationToolStripMenuItem;
                if (temp != null)
                    temp.Click -= value1;
                _VisualisationToolStripMenuItem = value;
                temp = _VisualisationToolStripMenuItem;
                if (temp != null)
                    temp.Click += value1;
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _MagnetronSettingsToolStripMenuItem;

        internal virtual System.Windows.Forms.ToolStripMenuItem MagnetronSettingsToolStripMenuItem
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _MagnetronSettingsToolStripMenuItem;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler value1 = this.MagnetronSettingsToolStripMenuItem_Click;
                System.Windows.Forms.ToolStripMenuItem temp = _MagnetronSettingsToolStripMenuItem;
                if (temp != null)
                    temp.Click -= value1;
                _MagnetronSettingsToolStripMenuItem = value;
                temp = _MagnetronSettingsToolStripMenuItem;
                if (temp != null)
                    temp.Click += value1;
            }
        }

        private System.Windows.Forms.ToolTip _ToolTip1;

        internal virtual System.Windows.Forms.ToolTip ToolTip1
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _ToolTip1;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ToolTip1 = value;
            }
        }
    }
}
