namespace simtra_gui
{
    public partial class FormMoveGroup : System.Windows.Forms.Form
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

        [System.Runtime.CompilerServices.AccessedThroughProperty("Label1")]
        private System.Windows.Forms.Label _Label1;
        [System.Runtime.CompilerServices.AccessedThroughProperty("CLBoxObjects")]
        private System.Windows.Forms.CheckedListBox _CLBoxObjects;
        [System.Runtime.CompilerServices.AccessedThroughProperty("Label2")]
        private System.Windows.Forms.Label _Label2;
        [System.Runtime.CompilerServices.AccessedThroughProperty("TBoxDx")]
        private System.Windows.Forms.TextBox _TBoxDx;
        [System.Runtime.CompilerServices.AccessedThroughProperty("TBoxDy")]
        private System.Windows.Forms.TextBox _TBoxDy;
        [System.Runtime.CompilerServices.AccessedThroughProperty("TBoxDz")]
        private System.Windows.Forms.TextBox _TBoxDz;
        [System.Runtime.CompilerServices.AccessedThroughProperty("Label3")]
        private System.Windows.Forms.Label _Label3;
        [System.Runtime.CompilerServices.AccessedThroughProperty("TBoxAngle")]
        private System.Windows.Forms.TextBox _TBoxAngle;
        [System.Runtime.CompilerServices.AccessedThroughProperty("ButtonMove")]
        private System.Windows.Forms.Button _ButtonMove;
        [System.Runtime.CompilerServices.AccessedThroughProperty("ButtonCancel")]
        private System.Windows.Forms.Button _ButtonCancel;

        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.Label1 = new System.Windows.Forms.Label();
            this.CLBoxObjects = new System.Windows.Forms.CheckedListBox();
            this.Label2 = new System.Windows.Forms.Label();
            this.TBoxDx = new System.Windows.Forms.TextBox();
            this.TBoxDy = new System.Windows.Forms.TextBox();
            this.TBoxDz = new System.Windows.Forms.TextBox();
            this.Label3 = new System.Windows.Forms.Label();
            this.TBoxAngle = new System.Windows.Forms.TextBox();
            this.ButtonMove = new System.Windows.Forms.Button();
            this.ButtonCancel = new System.Windows.Forms.Button();
            this.SuspendLayout();
            // 
            // Label1
            // 
            this.Label1.AutoSize = true;
            this.Label1.Location = new System.Drawing.Point(12, 9);
            this.Label1.Name = "Label1";
            this.Label1.Size = new System.Drawing.Size(59, 17);
            this.Label1.TabIndex = 0;
            this.Label1.Text = "Objects:";
            // 
            // CLBoxObjects
            // 
            this.CLBoxObjects.CheckOnClick = true;
            this.CLBoxObjects.FormattingEnabled = true;
            this.CLBoxObjects.HorizontalScrollbar = true;
            this.CLBoxObjects.Location = new System.Drawing.Point(15, 29);
            this.CLBoxObjects.Name = "CLBoxObjects";
            this.CLBoxObjects.Size = new System.Drawing.Size(200, 157);
            this.CLBoxObjects.TabIndex = 1;
            // 
            // Label2
            // 
            this.Label2.AutoSize = true;
            this.Label2.Location = new System.Drawing.Point(230, 9);
            this.Label2.Name = "Label2";
            this.Label2.Size = new System.Drawing.Size(121, 17);
            this.Label2.TabIndex = 2;
            this.Label2.Text = "Shift dx, dy, dz (m):";
            // 
            // TBoxDx
            // 
            this.TBoxDx.Location = new System.Drawing.Point(233, 29);
            this.TBoxDx.Name = "TBoxDx";
            this.TBoxDx.Size = new System.Drawing.Size(55, 22);
            this.TBoxDx.TabIndex = 3;
            this.TBoxDx.Text = "0";
            // 
            // TBoxDy
            // 
            this.TBoxDy.Location = new System.Drawing.Point(294, 29);
            this.TBoxDy.Name = "TBoxDy";
            this.TBoxDy.Size = new System.Drawing.Size(55, 22);
            this.TBoxDy.TabIndex = 4;
            this.TBoxDy.Text = "0";
            // 
            // TBoxDz
            // 
            this.TBoxDz.Location = new System.Drawing.Point(355, 29);
            this.TBoxDz.Name = "TBoxDz";
            this.TBoxDz.Size = new System.Drawing.Size(55, 22);
            this.TBoxDz.TabIndex = 5;
            this.TBoxDz.Text = "0";
            // 
            // Label3
            // 
            this.Label3.AutoSize = true;
            this.Label3.Location = new System.Drawing.Point(230, 66);
            this.Label3.Name = "Label3";
            this.Label3.Size = new System.Drawing.Size(170, 17);
            this.Label3.TabIndex = 6;
            this.Label3.Text = "Turn about the z axis (°):";
            // 
            // TBoxAngle
            // 
            this.TBoxAngle.Location = new System.Drawing.Point(233, 86);
            this.TBoxAngle.Name = "TBoxAngle";
            this.TBoxAngle.Size = new System.Drawing.Size(55, 22);
            this.TBoxAngle.TabIndex = 7;
            this.TBoxAngle.Text = "0";
            // 
            // ButtonMove
            // 
            this.ButtonMove.Location = new System.Drawing.Point(233, 160);
            this.ButtonMove.Name = "ButtonMove";
            this.ButtonMove.Size = new System.Drawing.Size(86, 26);
            this.ButtonMove.TabIndex = 8;
            this.ButtonMove.Text = "Move";
            this.ButtonMove.UseVisualStyleBackColor = true;
            // 
            // ButtonCancel
            // 
            this.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.ButtonCancel.Location = new System.Drawing.Point(325, 160);
            this.ButtonCancel.Name = "ButtonCancel";
            this.ButtonCancel.Size = new System.Drawing.Size(86, 26);
            this.ButtonCancel.TabIndex = 9;
            this.ButtonCancel.Text = "Cancel";
            this.ButtonCancel.UseVisualStyleBackColor = true;
            // 
            // FormMoveGroup
            // 
            this.AcceptButton = this.ButtonMove;
            this.AutoScaleDimensions = new System.Drawing.SizeF(8F, 16F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.ButtonCancel;
            this.ClientSize = new System.Drawing.Size(426, 200);
            this.Controls.Add(this.ButtonCancel);
            this.Controls.Add(this.ButtonMove);
            this.Controls.Add(this.TBoxAngle);
            this.Controls.Add(this.Label3);
            this.Controls.Add(this.TBoxDz);
            this.Controls.Add(this.TBoxDy);
            this.Controls.Add(this.TBoxDx);
            this.Controls.Add(this.Label2);
            this.Controls.Add(this.CLBoxObjects);
            this.Controls.Add(this.Label1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "FormMoveGroup";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Move group";
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        internal virtual System.Windows.Forms.Label Label1
        {
            get
            {
                return _Label1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _Label1 = value;
            }
        }

        internal virtual System.Windows.Forms.CheckedListBox CLBoxObjects
        {
            get
            {
                return _CLBoxObjects;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _CLBoxObjects = value;
            }
        }

        internal virtual System.Windows.Forms.Label Label2
        {
            get
            {
                return _Label2;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _Label2 = value;
            }
        }

        internal virtual System.Windows.Forms.TextBox TBoxDx
        {
            get
            {
                return _TBoxDx;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _TBoxDx = value;
            }
        }

        internal virtual System.Windows.Forms.TextBox TBoxDy
        {
            get
            {
                return _TBoxDy;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _TBoxDy = value;
            }
        }

        internal virtual System.Windows.Forms.TextBox TBoxDz
        {
            get
            {
                return _TBoxDz;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _TBoxDz = value;
            }
        }

        internal virtual System.Windows.Forms.Label Label3
        {
            get
            {
                return _Label3;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _Label3 = value;
            }
        }

        internal virtual System.Windows.Forms.TextBox TBoxAngle
        {
            get
            {
                return _TBoxAngle;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _TBoxAngle = value;
            }
        }

        internal virtual System.Windows.Forms.Button ButtonMove
        {
            get
            {
                return _ButtonMove;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler withEventsField__ButtonMove_Click = ButtonMove_Click;
                if (_ButtonMove != null)
                {
                    _ButtonMove.Click -= withEventsField__ButtonMove_Click;
                }

                _ButtonMove = value;
                if (_ButtonMove != null)
                {
                    _ButtonMove.Click += withEventsField__ButtonMove_Click;
                }
            }
        }

        internal virtual System.Windows.Forms.Button ButtonCancel
        {
            get
            {
                return _ButtonCancel;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ButtonCancel = value;
            }
        }
    }
}
