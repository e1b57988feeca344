using System;
using System.Runtime.CompilerServices;

namespace simtra_gui
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class FormConfig : System.Windows.Forms.Form
    {

        // Form overrides dispose to clean up the component list.
        [global::System.Diagnostics.DebuggerNonUserCode()]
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

        private System.ComponentModel.IContainer components;

        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
        [global::System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.TreeView1 = new System.Windows.Forms.TreeView();
            this.LBoxObjects = new System.Windows.Forms.ListBox();
            this.GBoxObject = new System.Windows.Forms.GroupBox();
            this.LabelX = new System.Windows.Forms.Label();
            this.TBoxPosX = new System.Windows.Forms.TextBox();
            this.LabelY = new System.Windows.Forms.Label();
            this.TBoxPosY = new System.Windows.Forms.TextBox();
            this.LabelZ = new System.Windows.Forms.Label();
            this.TboxPosZ = new System.Windows.Forms.TextBox();
            this.CheckBoxObjVisible = new System.Windows.Forms.CheckBox();
            this.CheckBoxObjRefFrame = new System.Windows.Forms.CheckBox();
            this.GBoxSurfaces = new System.Windows.Forms.GroupBox();
            this.CheckBoxSurfVisible = new System.Windows.Forms.CheckBox();
            this.CheckBoxSaveDep = new System.Windows.Forms.CheckBox();
            this.LabelN1 = new System.Windows.Forms.Label();
            this.TBoxN1 = new System.Windows.Forms.TextBox();
            this.LabelN2 = new System.Windows.Forms.Label();
            this.TBoxN2 = new System.Windows.Forms.TextBox();
            this.CheckBoxIndividualData = new System.Windows.Forms.CheckBox();
            this.ButtonDelSurf = new System.Windows.Forms.Button();
            this.GBoxObject.SuspendLayout();
            this.GBoxSurfaces.SuspendLayout();
            this.SuspendLayout();
            // 
            // TreeView1
            // 
            this.TreeView1.HideSelection = false;
            this.TreeView1.Location = new System.Drawing.Point(8, 8);
            this.TreeView1.Name = "TreeView1";
            this.TreeView1.Size = new System.Drawing.Size(200, 234);
            this.TreeView1.TabIndex = 0;
            // 
            // LBoxObjects
            // 
            this.LBoxObjects.FormattingEnabled = true;
            this.LBoxObjects.ItemHeight = 16;
            this.LBoxObjects.Location = new System.Drawing.Point(8, 8);
            this.LBoxObjects.Name = "LBoxObjects";
            this.LBoxObjects.Size = new System.Drawing.Size(200, 228);
            this.LBoxObjects.TabIndex = 1;
            // 
            // GBoxObject
            // 
            this.GBoxObject.Controls.Add(this.CheckBoxObjRefFrame);
            this.GBoxObject.Controls.Add(this.CheckBoxObjVisible);
            this.GBoxObject.Controls.Add(this.TboxPosZ);
            this.GBoxObject.Controls.Add(this.LabelZ);
            this.GBoxObject.Controls.Add(this.TBoxPosY);
            this.GBoxObject.Controls.Add(this.LabelY);
            this.GBoxObject.Controls.Add(this.TBoxPosX);
            this.GBoxObject.Controls.Add(this.LabelX);
            this.GBoxObject.Location = new System.Drawing.Point(216, 4);
            this.GBoxObject.Name = "GBoxObject";
            this.GBoxObject.Size = new System.Drawing.Size(236, 84);
            this.GBoxObject.TabIndex = 2;
            this.GBoxObject.TabStop = false;
            this.GBoxObject.Text = "Selected object";
            // 
            // LabelX
            // 
            this.LabelX.AutoSize = true;
            this.LabelX.Location = new System.Drawing.Point(6, 24);
            this.LabelX.Name = "LabelX";
            this.LabelX.Size = new System.Drawing.Size(14, 17);
            this.LabelX.TabIndex = 0;
            this.LabelX.Text = "x";
            // 
            // TBoxPosX
            // 
            this.TBoxPosX.Location = new System.Drawing.Point(22, 21);
            this.TBoxPosX.Name = "TBoxPosX";
            this.TBoxPosX.Size = new System.Drawing.Size(48, 22);
            this.TBoxPosX.TabIndex = 1;
            // 
            // LabelY
            // 
            this.LabelY.AutoSize = true;
            this.LabelY.Location = new System.Drawing.Point(74, 24);
            this.LabelY.Name = "LabelY";
            this.LabelY.Size = new System.Drawing.Size(14, 17);
            this.LabelY.TabIndex = 2;
            this.LabelY.Text = "y";
            // 
            // TBoxPosY
            // 
            this.TBoxPosY.Location = new System.Drawing.Point(90, 21);
            this.TBoxPosY.Name = "TBoxPosY";
            this.TBoxPosY.Size = new System.Drawing.Size(48, 22);
            this.TBoxPosY.TabIndex = 3;
            // 
            // LabelZ
            // 
            this.LabelZ.AutoSize = true;
            this.LabelZ.Location = new System.Drawing.Point(142, 24);
            this.LabelZ.Name = "LabelZ";
            this.LabelZ.Size = new System.Drawing.Size(14, 17);
            this.LabelZ.TabIndex = 4;
            this.LabelZ.Text = "z";
            // 
            // TboxPosZ
            // 
            this.TboxPosZ.Location = new System.Drawing.Point(158, 21);
            this.TboxPosZ.Name = "TboxPosZ";
            this.TboxPosZ.Size = new System.Drawing.Size(48, 22);
            this.TboxPosZ.TabIndex = 5;
            // 
            // CheckBoxObjVisible
            // 
            this.CheckBoxObjVisible.AutoSize = true;
            this.CheckBoxObjVisible.Location = new System.Drawing.Point(8, 54);
            this.CheckBoxObjVisible.Name = "CheckBoxObjVisible";
            this.CheckBoxObjVisible.Size = new System.Drawing.Size(70, 21);
            this.CheckBoxObjVisible.TabIndex = 6;
            this.CheckBoxObjVisible.Text = "Visible";
            this.CheckBoxObjVisible.UseVisualStyleBackColor = true;
            // 
            // CheckBoxObjRefFrame
            // 
            this.CheckBoxObjRefFrame.AutoSize = true;
            this.CheckBoxObjRefFrame.Location = new System.Drawing.Point(90, 54);
            this.CheckBoxObjRefFrame.Name = "CheckBoxObjRefFrame";
            this.CheckBoxObjRefFrame.Size = new System.Drawing.Size(122, 21);
            this.CheckBoxObjRefFrame.TabIndex = 7;
            this.CheckBoxObjRefFrame.Text = "Reference frame";
            this.CheckBoxObjRefFrame.UseVisualStyleBackColor = true;
            // 
            // GBoxSurfaces
            // 
            this.GBoxSurfaces.Controls.Add(this.ButtonDelSurf);
            this.GBoxSurfaces.Controls.Add(this.CheckBoxIndividualData);
            this.GBoxSurfaces.Controls.Add(this.TBoxN2);
            this.GBoxSurfaces.Controls.Add(this.LabelN2);
            this.GBoxSurfaces.Controls.Add(this.TBoxN1);
            this.GBoxSurfaces.Controls.Add(this.LabelN1);
            this.GBoxSurfaces.Controls.Add(this.CheckBoxSaveDep);
            this.GBoxSurfaces.Controls.Add(this.CheckBoxSurfVisible);
            this.GBoxSurfaces.Location = new System.Drawing.Point(216, 92);
            this.GBoxSurfaces.Name = "GBoxSurfaces";
            this.GBoxSurfaces.Size = new System.Drawing.Size(236, 150);
            this.GBoxSurfaces.TabIndex = 3;
            this.GBoxSurfaces.TabStop = false;
            this.GBoxSurfaces.Text = "Selected surface";
            // 
            // CheckBoxSurfVisible
            // 
            this.CheckBoxSurfVisible.AutoSize = true;
            this.CheckBoxSurfVisible.Location = new System.Drawing.Point(8, 20);
            this.CheckBoxSurfVisible.Name = "CheckBoxSurfVisible";
            this.CheckBoxSurfVisible.Size = new System.Drawing.Size(70, 21);
            this.CheckBoxSurfVisible.TabIndex = 0;
            this.CheckBoxSurfVisible.Text = "Visible";
            this.CheckBoxSurfVisible.UseVisualStyleBackColor = true;
            // 
            // CheckBoxSaveDep
            // 
            this.CheckBoxSaveDep.AutoSize = true;
            this.CheckBoxSaveDep.Location = new System.Drawing.Point(8, 44);
            this.CheckBoxSaveDep.Name = "CheckBoxSaveDep";
            this.CheckBoxSaveDep.Size = new System.Drawing.Size(128, 21);
            this.CheckBoxSaveDep.TabIndex = 1;
            this.CheckBoxSaveDep.Text = "Save deposition";
            this.CheckBoxSaveDep.UseVisualStyleBackColor = true;
            // 
            // LabelN1
            // 
            this.LabelN1.AutoSize = true;
            this.LabelN1.Location = new System.Drawing.Point(8, 72);
            this.LabelN1.Name = "LabelN1";
            this.LabelN1.Size = new System.Drawing.Size(24, 17);
            this.LabelN1.TabIndex = 2;
            this.LabelN1.Text = "N1";
            // 
            // TBoxN1
            // 
            this.TBoxN1.Location = new System.Drawing.Point(34, 69);
            this.TBoxN1.Name = "TBoxN1";
            this.TBoxN1.Size = new System.Drawing.Size(48, 22);
            this.TBoxN1.TabIndex = 3;
            // 
            // LabelN2
            // 
            this.LabelN2.AutoSize = true;
            this.LabelN2.Location = new System.Drawing.Point(96, 72);
            this.LabelN2.Name = "LabelN2";
            this.LabelN2.Size = new System.Drawing.Size(24, 17);
            this.LabelN2.TabIndex = 4;
            this.LabelN2.Text = "N2";
            // 
            // TBoxN2
            // 
            this.TBoxN2.Location = new System.Drawing.Point(122, 69);
            this.TBoxN2.Name = "TBoxN2";
            this.TBoxN2.Size = new System.Drawing.Size(48, 22);
            this.TBoxN2.TabIndex = 5;
            // 
            // CheckBoxIndividualData
            // 
            this.CheckBoxIndividualData.AutoSize = true;
            this.CheckBoxIndividualData.Location = new System.Drawing.Point(8, 96);
            this.CheckBoxIndividualData.Name = "CheckBoxIndividualData";
            this.CheckBoxIndividualData.Size = new System.Drawing.Size(196, 21);
            this.CheckBoxIndividualData.TabIndex = 6;
            this.CheckBoxIndividualData.Text = "Save individual particle data";
            this.CheckBoxIndividualData.UseVisualStyleBackColor = true;
            // 
            // ButtonDelSurf
            // 
            this.ButtonDelSurf.Location = new System.Drawing.Point(8, 118);
            this.ButtonDelSurf.Name = "ButtonDelSurf";
            this.ButtonDelSurf.Size = new System.Drawing.Size(150, 26);
            this.ButtonDelSurf.TabIndex = 7;
            this.ButtonDelSurf.Text = "Delete surface";
            this.ButtonDelSurf.UseVisualStyleBackColor = true;
            // 
            // FormConfig
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(8.0F, 16.0F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(460, 250);
            this.Controls.Add(this.GBoxSurfaces);
            this.Controls.Add(this.GBoxObject);
            this.Controls.Add(this.TreeView1);
            this.Controls.Add(this.LBoxObjects);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.Name = "FormConfig";
            this.Text = "Object configuration";
            this.GBoxObject.ResumeLayout(false);
            this.GBoxObject.PerformLayout();
            this.GBoxSurfaces.ResumeLayout(false);
            this.GBoxSurfaces.PerformLayout();
            this.ResumeLayout(false);

        }

        internal virtual System.Windows.Forms.TreeView TreeView1
        {
            get
            {
                return _TreeView1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.Windows.Forms.TreeViewEventHandler eventHandler = TreeView1_AfterSelect;
                if (_TreeView1 != null)
                {
                    _TreeView1.AfterSelect -= eventHandler;
                }

                _TreeView1 = value;
                if (_TreeView1 != null)
                {
                    _TreeView1.AfterSelect += eventHandler;
                }
            }
        }
        private System.Windows.Forms.TreeView _TreeView1;

        internal virtual System.Windows.Forms.ListBox LBoxObjects
        {
            get
            {
                return _LBoxObjects;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler eventHandler = LBoxObjects_SelectedIndexChanged;
                if (_LBoxObjects != null)
                {
                    _LBoxObjects.SelectedIndexChanged -= eventHandler;
                }

                _LBoxObjects = value;
                if (_LBoxObjects != null)
                {
                    _LBoxObjects.SelectedIndexChanged += eventHandler;
                }
            }
        }
        private System.Windows.Forms.ListBox _LBoxObjects;

        internal virtual System.Windows.Forms.GroupBox GBoxObject
        {
            get
            {
                return _GBoxObject;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _GBoxObject = value;
            }
        }
        private System.Windows.Forms.GroupBox _GBoxObject;

        internal virtual System.Windows.Forms.Label LabelX
        {
            get
            {
                return _LabelX;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _LabelX = value;
            }
        }
        private System.Windows.Forms.Label _LabelX;

        internal virtual System.Windows.Forms.TextBox TBoxPosX
        {
            get
            {
                return _TBoxPosX;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TBoxPosX = value;
            }
        }
        private System.Windows.Forms.TextBox _TBoxPosX;

        internal virtual System.Windows.Forms.Label LabelY
        {
            get
            {
                return _LabelY;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _LabelY = value;
            }
        }
        private System.Windows.Forms.Label _LabelY;

        internal virtual System.Windows.Forms.TextBox TBoxPosY
        {
            get
            {
                return _TBoxPosY;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TBoxPosY = value;
            }
        }
        private System.Windows.Forms.TextBox _TBoxPosY;

        internal virtual System.Windows.Forms.Label LabelZ
        {
            get
            {
                return _LabelZ;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _LabelZ = value;
            }
        }
        private System.Windows.Forms.Label _LabelZ;

        internal virtual System.Windows.Forms.TextBox TboxPosZ
        {
            get
            {
                return _TboxPosZ;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TboxPosZ = value;
            }
        }
        private System.Windows.Forms.TextBox _TboxPosZ;

        internal virtual System.Windows.Forms.CheckBox CheckBoxObjVisible
        {
            get
            {
                return _CheckBoxObjVisible;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler eventHandler = CheckBoxObjVisible_CheckedChanged;
                if (_CheckBoxObjVisible != null)
                {
                    _CheckBoxObjVisible.CheckedChanged -= eventHandler;
                }

                _CheckBoxObjVisible = value;
                if (_CheckBoxObjVisible != null)
                {
                    _CheckBoxObjVisible.CheckedChanged += eventHandler;
                }
            }
        }
        private System.Windows.Forms.CheckBox _CheckBoxObjVisible;

        internal virtual System.Windows.Forms.CheckBox CheckBoxObjRefFrame
        {
            get
            {
                return _CheckBoxObjRefFrame;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler eventHandler = CheckBoxObjRefFrame_CheckedChanged;
                if (_CheckBoxObjRefFrame != null)
                {
                    _CheckBoxObjRefFrame.CheckedChanged -= eventHandler;
                }

                _CheckBoxObjRefFrame = value;
                if (_CheckBoxObjRefFrame != null)
                {
                    _CheckBoxObjRefFrame.CheckedChanged += eventHandler;
                }
            }
        }
        private System.Windows.Forms.CheckBox _CheckBoxObjRefFrame;

        internal virtual System.Windows.Forms.GroupBox GBoxSurfaces
        {
            get
            {
                return _GBoxSurfaces;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _GBoxSurfaces = value;
            }
        }
        private System.Windows.Forms.GroupBox _GBoxSurfaces;

        internal virtual System.Windows.Forms.CheckBox CheckBoxSurfVisible
        {
            get
            {
                return _CheckBoxSurfVisible;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler eventHandler = CheckBoxSurfVisible_CheckedChanged;
                if (_CheckBoxSurfVisible != null)
                {
                    _CheckBoxSurfVisible.CheckedChanged -= eventHandler;
                }

                _CheckBoxSurfVisible = value;
                if (_CheckBoxSurfVisible != null)
                {
                    _CheckBoxSurfVisible.CheckedChanged += eventHandler;
                }
            }
        }
        private System.Windows.Forms.CheckBox _CheckBoxSurfVisible;

        internal virtual System.Windows.Forms.CheckBox CheckBoxSaveDep
        {
            get
            {
                return _CheckBoxSaveDep;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler eventHandler = CheckBoxSaveDep_CheckedChanged;
                if (_CheckBoxSaveDep != null)
                {
                    _CheckBoxSaveDep.CheckedChanged -= eventHandler;
                }

                _CheckBoxSaveDep = value;
                if (_CheckBoxSaveDep != null)
                {
                    _CheckBoxSaveDep.CheckedChanged += eventHandler;
                }
            }
        }
        private System.Windows.Forms.CheckBox _CheckBoxSaveDep;

        internal virtual System.Windows.Forms.Label LabelN1
        {
            get
            {
                return _LabelN1;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _LabelN1 = value;
            }
        }
        private System.Windows.Forms.Label _LabelN1;

        internal virtual System.Windows.Forms.TextBox TBoxN1
        {
            get
            {
                return _TBoxN1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler eventHandler = TBoxN1_Leave;
                if (_TBoxN1 != null)
                {
                    _TBoxN1.Leave -= eventHandler;
                }

                _TBoxN1 = value;
                if (_TBoxN1 != null)
                {
                    _TBoxN1.Leave += eventHandler;
                }
            }
        }
        private System.Windows.Forms.TextBox _TBoxN1;

        internal virtual System.Windows.Forms.Label LabelN2
        {
            get
            {
                return _LabelN2;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _LabelN2 = value;
            }
        }
        private System.Windows.Forms.Label _LabelN2;

        internal virtual System.Windows.Forms.TextBox TBoxN2
        {
            get
            {
                return _TBoxN2;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler eventHandler = TBoxN2_Leave;
                if (_TBoxN2 != null)
                {
                    _TBoxN2.Leave -= eventHandler;
                }

                _TBoxN2 = value;
                if (_TBoxN2 != null)
                {
                    _TBoxN2.Leave += eventHandler;
                }
            }
        }
        private System.Windows.Forms.TextBox _TBoxN2;

        internal virtual System.Windows.Forms.CheckBox CheckBoxIndividualData
        {
            get
            {
                return _CheckBoxIndividualData;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler eventHandler = CheckBoxIndividualData_CheckedChanged;
                if (_CheckBoxIndividualData != null)
                {
                    _CheckBoxIndividualData.CheckedChanged -= eventHandler;
                }

                _CheckBoxIndividualData = value;
                if (_CheckBoxIndividualData != null)
                {
                    _CheckBoxIndividualData.CheckedChanged += eventHandler;
                }
            }
        }
        private System.Windows.Forms.CheckBox _CheckBoxIndividualData;

        internal virtual System.Windows.Forms.Button ButtonDelSurf
        {
            get
            {
                return _ButtonDelSurf;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler eventHandler = ButtonDelSurf_Click;
                if (_ButtonDelSurf != null)
                {
                    _ButtonDelSurf.Click -= eventHandler;
                }

                _ButtonDelSurf = value;
                if (_ButtonDelSurf != null)
                {
                    _ButtonDelSurf.Click += eventHandler;
                }
            }
        }
        private System.Windows.Forms.Button _ButtonDelSurf;
    }
}
