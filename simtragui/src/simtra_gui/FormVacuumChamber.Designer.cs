using System;
using System.Runtime.CompilerServices;

namespace simtra_gui
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class FormVacuumChamber : System.Windows.Forms.Form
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(FormVacuumChamber));
            this.Label1 = new System.Windows.Forms.Label();
            this.CBoxShape = new System.Windows.Forms.ComboBox();
            this.LabelC2 = new System.Windows.Forms.Label();
            this.LabelC3 = new System.Windows.Forms.Label();
            this.TextBox1 = new System.Windows.Forms.TextBox();
            this.TextBox2 = new System.Windows.Forms.TextBox();
            this.TextBox3 = new System.Windows.Forms.TextBox();
            this.LabelC1 = new System.Windows.Forms.Label();
            this.ButtonAddChamber = new System.Windows.Forms.Button();
            this.PictureBox1 = new System.Windows.Forms.PictureBox();
            this.LabelTemp = new System.Windows.Forms.Label();
            this.LabelPressure = new System.Windows.Forms.Label();
            this.LabelGasElement = new System.Windows.Forms.Label();
            this.TBoxTemp = new System.Windows.Forms.TextBox();
            this.TBoxPressure = new System.Windows.Forms.TextBox();
            this.ButtonSputterGas = new System.Windows.Forms.Button();
            this.CheckBoxChamberWalls = new System.Windows.Forms.CheckBox();
            this.LabelNx = new System.Windows.Forms.Label();
            this.LabelNy = new System.Windows.Forms.Label();
            this.LabelNz = new System.Windows.Forms.Label();
            this.LabelNtheta = new System.Windows.Forms.Label();
            this.TBoxNx = new System.Windows.Forms.TextBox();
            this.TBoxNtheta = new System.Windows.Forms.TextBox();
            this.TBoxNy = new System.Windows.Forms.TextBox();
            this.TBoxNz = new System.Windows.Forms.TextBox();
            this.CheckBoxIndividualData = new System.Windows.Forms.CheckBox();
            this.LabelSeed = new System.Windows.Forms.Label();
            this.TBoxSeed = new System.Windows.Forms.TextBox();
            ((System.ComponentModel.ISupportInitialize)(this.PictureBox1)).BeginInit();
            this.SuspendLayout();
            // 
            // Label1
            // 
            this.Label1.AutoSize = true;
            this.Label1.Location = new System.Drawing.Point(12, 9);
            this.Label1.Name = "Label1";
            this.Label1.Size = new System.Drawing.Size(53, 17);
            this.Label1.TabIndex = 0;
            this.Label1.Text = "Shape:";
            // 
            // CBoxShape
            // 
            this.CBoxShape.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.CBoxShape.FormattingEnabled = true;
            this.CBoxShape.Items.AddRange(new object[] {
            "cuboid",
            "cylinder"});
            this.CBoxShape.Location = new System.Drawing.Point(71, 6);
            this.CBoxShape.Name = "CBoxShape";
            this.CBoxShape.Size = new System.Drawing.Size(133, 24);
            this.CBoxShape.TabIndex = 1;
            // 
            // LabelC2
            // 
            this.LabelC2.AutoSize = true;
            this.LabelC2.Location = new System.Drawing.Point(391, 64);
            this.LabelC2.Name = "LabelC2";
            this.LabelC2.Size = new System.Drawing.Size(60, 17);
            this.LabelC2.TabIndex = 4;
            this.LabelC2.Text = "LabelC2";
            this.LabelC2.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LabelC3
            // 
            this.LabelC3.AutoSize = true;
            this.LabelC3.Location = new System.Drawing.Point(391, 92);
            this.LabelC3.Name = "LabelC3";
            this.LabelC3.Size = new System.Drawing.Size(60, 17);
            this.LabelC3.TabIndex = 6;
            this.LabelC3.Text = "LabelC3";
            this.LabelC3.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // TextBox1
            // 
            this.TextBox1.Location = new System.Drawing.Point(485, 33);
            this.TextBox1.Name = "TextBox1";
            this.TextBox1.Size = new System.Drawing.Size(63, 22);
            this.TextBox1.TabIndex = 2;
            // 
            // TextBox2
            // 
            this.TextBox2.Location = new System.Drawing.Point(485, 61);
            this.TextBox2.Name = "TextBox2";
            this.TextBox2.Size = new System.Drawing.Size(63, 22);
            this.TextBox2.TabIndex = 3;
            // 
            // TextBox3
            // 
            this.TextBox3.Location = new System.Drawing.Point(485, 89);
            this.TextBox3.Name = "TextBox3";
            this.TextBox3.Size = new System.Drawing.Size(63, 22);
            this.TextBox3.TabIndex = 4;
            // 
            // LabelC1
            // 
            this.LabelC1.AutoSize = true;
            this.LabelC1.Location = new System.Drawing.Point(391, 36);
            this.LabelC1.Name = "LabelC1";
            this.LabelC1.Size = new System.Drawing.Size(60, 17);
            this.LabelC1.TabIndex = 2;
            this.LabelC1.Text = "LabelC7";
            this.LabelC1.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // ButtonAddChamber
            // 
            this.ButtonAddChamber.Enabled = false;
            this.ButtonAddChamber.Location = new System.Drawing.Point(450, 403);
            this.ButtonAddChamber.Name = "ButtonAddChamber";
            this.ButtonAddChamber.Size = new System.Drawing.Size(100, 50);
            this.ButtonAddChamber.TabIndex = 0;
            this.ButtonAddChamber.Text = "Add chamber";
            this.ButtonAddChamber.UseVisualStyleBackColor = true;
            // 
            // PictureBox1
            // 
            this.PictureBox1.Location = new System.Drawing.Point(12, 36);
            this.PictureBox1.Name = "PictureBox1";
            this.PictureBox1.Size = new System.Drawing.Size(350, 362);
            this.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
            this.PictureBox1.TabIndex = 14;
            this.PictureBox1.TabStop = false;
            // 
            // LabelTemp
            // 
            this.LabelTemp.AutoSize = true;
            this.LabelTemp.Location = new System.Drawing.Point(392, 184);
            this.LabelTemp.Name = "LabelTemp";
            this.LabelTemp.Size = new System.Drawing.Size(44, 17);
            this.LabelTemp.TabIndex = 12;
            this.LabelTemp.Text = "T (K):";
            // 
            // LabelPressure
            // 
            this.LabelPressure.AutoSize = true;
            this.LabelPressure.Location = new System.Drawing.Point(392, 156);
            this.LabelPressure.Name = "LabelPressure";
            this.LabelPressure.Size = new System.Drawing.Size(52, 17);
            this.LabelPressure.TabIndex = 10;
            this.LabelPressure.Text = "P (Pa):";
            // 
            // LabelGasElement
            // 
            this.LabelGasElement.AutoSize = true;
            this.LabelGasElement.Location = new System.Drawing.Point(392, 124);
            this.LabelGasElement.Name = "LabelGasElement";
            this.LabelGasElement.Size = new System.Drawing.Size(85, 17);
            this.LabelGasElement.TabIndex = 8;
            this.LabelGasElement.Text = "Sputter gas:";
            // 
            // TBoxTemp
            // 
            this.TBoxTemp.Location = new System.Drawing.Point(485, 181);
            this.TBoxTemp.Name = "TBoxTemp";
            this.TBoxTemp.Size = new System.Drawing.Size(63, 22);
            this.TBoxTemp.TabIndex = 7;
            this.TBoxTemp.Text = "300";
            // 
            // TBoxPressure
            // 
            this.TBoxPressure.Location = new System.Drawing.Point(485, 153);
            this.TBoxPressure.Name = "TBoxPressure";
            this.TBoxPressure.Size = new System.Drawing.Size(63, 22);
            this.TBoxPressure.TabIndex = 6;
            this.TBoxPressure.Text = "0.5";
            // 
            // ButtonSputterGas
            // 
            this.ButtonSputterGas.Location = new System.Drawing.Point(484, 117);
            this.ButtonSputterGas.Name = "ButtonSputterGas";
            this.ButtonSputterGas.Size = new System.Drawing.Size(64, 30);
            this.ButtonSputterGas.TabIndex = 5;
            this.ButtonSputterGas.Text = "...";
            this.ButtonSputterGas.UseVisualStyleBackColor = true;
            // 
            // CheckBoxChamberWalls
            // 
            this.CheckBoxChamberWalls.CheckAlign = System.Drawing.ContentAlignment.TopLeft;
            this.CheckBoxChamberWalls.Location = new System.Drawing.Point(394, 219);
            this.CheckBoxChamberWalls.Name = "CheckBoxChamberWalls";
            this.CheckBoxChamberWalls.Size = new System.Drawing.Size(154, 53);
            this.CheckBoxChamberWalls.TabIndex = 14;
            this.CheckBoxChamberWalls.Text = "Save deposition on chamber walls";
            this.CheckBoxChamberWalls.TextAlign = System.Drawing.ContentAlignment.TopLeft;
            this.CheckBoxChamberWalls.UseVisualStyleBackColor = true;
            // 
            // LabelNx
            // 
            this.LabelNx.AutoSize = true;
            this.LabelNx.Location = new System.Drawing.Point(393, 268);
            this.LabelNx.Name = "LabelNx";
            this.LabelNx.Size = new System.Drawing.Size(36, 17);
            this.LabelNx.TabIndex = 15;
            this.LabelNx.Text = "N_x:";
            // 
            // LabelNy
            // 
            this.LabelNy.AutoSize = true;
            this.LabelNy.Location = new System.Drawing.Point(393, 296);
            this.LabelNy.Name = "LabelNy";
            this.LabelNy.Size = new System.Drawing.Size(37, 17);
            this.LabelNy.TabIndex = 17;
            this.LabelNy.Text = "N_y:";
            // 
            // LabelNz
            // 
            this.LabelNz.AutoSize = true;
            this.LabelNz.Location = new System.Drawing.Point(393, 324);
            this.LabelNz.Name = "LabelNz";
            this.LabelNz.Size = new System.Drawing.Size(37, 17);
            this.LabelNz.TabIndex = 19;
            this.LabelNz.Text = "N_z:";
            // 
            // LabelNtheta
            // 
            this.LabelNtheta.AutoSize = true;
            this.LabelNtheta.Location = new System.Drawing.Point(392, 352);
            this.LabelNtheta.Name = "LabelNtheta";
            this.LabelNtheta.Size = new System.Drawing.Size(62, 17);
            this.LabelNtheta.TabIndex = 21;
            this.LabelNtheta.Text = "N_theta:";
            // 
            // TBoxNx
            // 
            this.TBoxNx.Location = new System.Drawing.Point(484, 265);
            this.TBoxNx.Name = "TBoxNx";
            this.TBoxNx.Size = new System.Drawing.Size(64, 22);
            this.TBoxNx.TabIndex = 8;
            this.TBoxNx.Text = "10";
            // 
            // TBoxNtheta
            // 
            this.TBoxNtheta.Location = new System.Drawing.Point(484, 349);
            this.TBoxNtheta.Name = "TBoxNtheta";
            this.TBoxNtheta.Size = new System.Drawing.Size(64, 22);
            this.TBoxNtheta.TabIndex = 11;
            this.TBoxNtheta.Text = "180";
            // 
            // TBoxNy
            // 
            this.TBoxNy.Location = new System.Drawing.Point(484, 293);
            this.TBoxNy.Name = "TBoxNy";
            this.TBoxNy.Size = new System.Drawing.Size(64, 22);
            this.TBoxNy.TabIndex = 9;
            this.TBoxNy.Text = "10";
            // 
            // TBoxNz
            // 
            this.TBoxNz.Location = new System.Drawing.Point(484, 321);
            this.TBoxNz.Name = "TBoxNz";
            this.TBoxNz.Size = new System.Drawing.Size(64, 22);
            this.TBoxNz.TabIndex = 10;
            this.TBoxNz.Text = "10";
            // 
            // CheckBoxIndividualData
            // 
            this.CheckBoxIndividualData.AutoSize = true;
            this.CheckBoxIndividualData.Location = new System.Drawing.Point(396, 377);
            this.CheckBoxIndividualData.Name = "CheckBoxIndividualData";
            this.CheckBoxIndividualData.Size = new System.Drawing.Size(157, 21);
            this.CheckBoxIndividualData.TabIndex = 24;
            this.CheckBoxIndividualData.Text = "Save individual data";
            this.CheckBoxIndividualData.UseVisualStyleBackColor = true;
            // 
            // LabelSeed
            // 
            this.LabelSeed.AutoSize = true;
            this.LabelSeed.Location = new System.Drawing.Point(14, 420);
            this.LabelSeed.Name = "LabelSeed";
            this.LabelSeed.Size = new System.Drawing.Size(97, 17);
            this.LabelSeed.TabIndex = 25;
            this.LabelSeed.Text = "Seed number:";
            // 
            // TBoxSeed
            // 
            this.TBoxSeed.Location = new System.Drawing.Point(117, 417);
            this.TBoxSeed.Name = "TBoxSeed";
            this.TBoxSeed.Size = new System.Drawing.Size(87, 22);
            this.TBoxSeed.TabIndex = 26;
            this.TBoxSeed.Text = "4317";
            // 
            // FormVacuumChamber
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(8.0F, 16.0F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(562, 465);
            this.Controls.Add(this.TBoxSeed);
            this.Controls.Add(this.LabelSeed);
            this.Controls.Add(this.CheckBoxIndividualData);
            this.Controls.Add(this.TBoxNz);
            this.Controls.Add(this.TBoxNy);
            this.Controls.Add(this.TBoxNtheta);
            this.Controls.Add(this.TBoxNx);
            this.Controls.Add(this.LabelNtheta);
            this.Controls.Add(this.LabelNz);
            this.Controls.Add(this.LabelNy);
            this.Controls.Add(this.LabelNx);
            this.Controls.Add(this.CheckBoxChamberWalls);
            this.Controls.Add(this.ButtonSputterGas);
            this.Controls.Add(this.TBoxPressure);
            this.Controls.Add(this.TBoxTemp);
            this.Controls.Add(this.LabelGasElement);
            this.Controls.Add(this.LabelPressure);
            this.Controls.Add(this.LabelTemp);
            this.Controls.Add(this.ButtonAddChamber);
            this.Controls.Add(this.PictureBox1);
            this.Controls.Add(this.LabelC1);
            this.Controls.Add(this.TextBox3);
            this.Controls.Add(this.TextBox2);
            this.Controls.Add(this.TextBox1);
            this.Controls.Add(this.LabelC3);
            this.Controls.Add(this.LabelC2);
            this.Controls.Add(this.CBoxShape);
            this.Controls.Add(this.Label1);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "FormVacuumChamber";
            this.Text = "SIMTRA : Chamber design";
            ((System.ComponentModel.ISupportInitialize)(this.PictureBox1)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        internal virtual System.Windows.Forms.Label Label1
        {
            get
            {
                return _Label1;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label1 = value;
            }
        }
        private System.Windows.Forms.Label _Label1;

        internal virtual System.Windows.Forms.ComboBox CBoxShape
        {
            get
            {
                return _CBoxShape;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler eventHandler = CBoxShape_SelectedIndexChanged;
                if (_CBoxShape != null)
                {
                    _CBoxShape.SelectedIndexChanged -= eventHandler;
                }

                _CBoxShape = value;
                if (_CBoxShape != null)
                {
                    _CBoxShape.SelectedIndexChanged += eventHandler;
                }
            }
        }
        private System.Windows.Forms.ComboBox _CBoxShape;

        internal virtual System.Windows.Forms.Label LabelC2
        {
            get
            {
                return _LabelC2;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _LabelC2 = value;
            }
        }
        private System.Windows.Forms.Label _LabelC2;

        internal virtual System.Windows.Forms.Label LabelC3
        {
            get
            {
                return _LabelC3;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _LabelC3 = value;
            }
        }
        private System.Windows.Forms.Label _LabelC3;

        internal virtual System.Windows.Forms.TextBox TextBox1
        {
            get
            {
                return _TextBox1;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TextBox1 = value;
            }
        }
        private System.Windows.Forms.TextBox _TextBox1;

        internal virtual System.Windows.Forms.TextBox TextBox2
        {
            get
            {
                return _TextBox2;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TextBox2 = value;
            }
        }
        private System.Windows.Forms.TextBox _TextBox2;

        internal virtual System.Windows.Forms.TextBox TextBox3
        {
            get
            {
                return _TextBox3;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TextBox3 = value;
            }
        }
        private System.Windows.Forms.TextBox _TextBox3;

        internal virtual System.Windows.Forms.Label LabelC1
        {
            get
            {
                return _LabelC1;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _LabelC1 = value;
            }
        }
        private System.Windows.Forms.Label _LabelC1;

        internal virtual System.Windows.Forms.PictureBox PictureBox1
        {
            get
            {
                return _PictureBox1;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _PictureBox1 = value;
            }
        }
        private System.Windows.Forms.PictureBox _PictureBox1;

        internal virtual System.Windows.Forms.Button ButtonAddChamber
        {
            get
            {
                return _ButtonAddChamber;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler eventHandler = ButtonAddChamber_Click;
                if (_ButtonAddChamber != null)
                {
                    _ButtonAddChamber.Click -= eventHandler;
                }

                _ButtonAddChamber = value;
                if (_ButtonAddChamber != null)
                {
                    _ButtonAddChamber.Click += eventHandler;
                }
            }
        }
        private System.Windows.Forms.Button _ButtonAddChamber;

        internal virtual System.Windows.Forms.Label LabelTemp
        {
            get
            {
                return _LabelTemp;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _LabelTemp = value;
            }
        }
        private System.Windows.Forms.Label _LabelTemp;

        internal virtual System.Windows.Forms.Label LabelPressure
        {
            get
            {
                return _LabelPressure;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _LabelPressure = value;
            }
        }
        private System.Windows.Forms.Label _LabelPressure;

        internal virtual System.Windows.Forms.Label LabelGasElement
        {
            get
            {
                return _LabelGasElement;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _LabelGasElement = value;
            }
        }
        private System.Windows.Forms.Label _LabelGasElement;

        internal virtual System.Windows.Forms.TextBox TBoxTemp
        {
            get
            {
                return _TBoxTemp;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TBoxTemp = value;
            }
        }
        private System.Windows.Forms.TextBox _TBoxTemp;

        internal virtual System.Windows.Forms.TextBox TBoxPressure
        {
            get
            {
                return _TBoxPressure;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TBoxPressure = value;
            }
        }
        private System.Windows.Forms.TextBox _TBoxPressure;

        internal virtual System.Windows.Forms.Button ButtonSputterGas
        {
            get
            {
                return _ButtonSputterGas;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler eventHandler = Button1_Click;
                if (_ButtonSputterGas != null)
                {
                    _ButtonSputterGas.Click -= eventHandler;
                }

                _ButtonSputterGas = value;
                if (_ButtonSputterGas != null)
                {
                    _ButtonSputterGas.Click += eventHandler;
                }
            }
        }
        private System.Windows.Forms.Button _ButtonSputterGas;

        internal virtual System.Windows.Forms.CheckBox CheckBoxChamberWalls
        {
            get
            {
                return _CheckBoxChamberWalls;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler eventHandler = CheckBoxChamberWalls_CheckedChanged;
                if (_CheckBoxChamberWalls != null)
                {
                    _CheckBoxChamberWalls.CheckedChanged -= eventHandler;
                }

                _CheckBoxChamberWalls = value;
                if (_CheckBoxChamberWalls != null)
                {
                    _CheckBoxChamberWalls.CheckedChanged += eventHandler;
                }
            }
        }
        private System.Windows.Forms.CheckBox _CheckBoxChamberWalls;

        internal virtual System.Windows.Forms.Label LabelNx
        {
            get
            {
                return _LabelNx;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _LabelNx = value;
            }
        }
        private System.Windows.Forms.Label _LabelNx;

        internal virtual System.Windows.Forms.Label LabelNy
        {
            get
            {
                return _LabelNy;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _LabelNy = value;
            }
        }
        private System.Windows.Forms.Label _LabelNy;

        internal virtual System.Windows.Forms.Label LabelNz
        {
            get
            {
                return _LabelNz;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _LabelNz = value;
            }
        }
        private System.Windows.Forms.Label _LabelNz;

        internal virtual System.Windows.Forms.Label LabelNtheta
        {
            get
            {
                return _LabelNtheta;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _LabelNtheta = value;
            }
        }
        private System.Windows.Forms.Label _LabelNtheta;

        internal virtual System.Windows.Forms.TextBox TBoxNx
        {
            get
            {
                return _TBoxNx;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TBoxNx = value;
            }
        }
        private System.Windows.Forms.TextBox _TBoxNx;

        internal virtual System.Windows.Forms.TextBox TBoxNtheta
        {
            get
            {
                return _TBoxNtheta;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TBoxNtheta = value;
            }
        }
        private System.Windows.Forms.TextBox _TBoxNtheta;

        internal virtual System.Windows.Forms.TextBox TBoxNy
        {
            get
            {
                return _TBoxNy;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TBoxNy = value;
            }
        }
        private System.Windows.Forms.TextBox _TBoxNy;

        internal virtual System.Windows.Forms.TextBox TBoxNz
        {
            get
            {
                return _TBoxNz;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TBoxNz = value;
            }
        }
        private System.Windows.Forms.TextBox _TBoxNz;

        internal virtual System.Windows.Forms.CheckBox CheckBoxIndividualData
        {
            get
            {
                return _CheckBoxIndividualData;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _CheckBoxIndividualData = value;
            }
        }
        private System.Windows.Forms.CheckBox _CheckBoxIndividualData;

        internal virtual System.Windows.Forms.Label LabelSeed
        {
            get
            {
                return _LabelSeed;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _LabelSeed = value;
            }
        }
        private System.Windows.Forms.Label _LabelSeed;

        internal virtual System.Windows.Forms.TextBox TBoxSeed
        {
            get
            {
                return _TBoxSeed;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TBoxSeed = value;
            }
        }
        private System.Windows.Forms.TextBox _TBoxSeed;
    }
}
