using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace simtra_gui
{
    public sealed partial class SplashScreen1 : Form
    {
        // Form remplace la méthode Dispose pour nettoyer la liste des composants.
        [DebuggerNonUserCode()]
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

        // Requis par le Concepteur Windows Form
        private System.ComponentModel.IContainer components;

        // REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
        // Elle peut être modifiée en utilisant le Concepteur Windows Form.  
        // Ne la modifiez pas en utilisant l'éditeur de code.
        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            Copyright = new Label();
            Version = new Label();
            Label1 = new Label();
            Label2 = new Label();
            Label3 = new Label();
            LinkLabelDRAFT = new LinkLabel();
            ApplicationTitle = new Label();
            SuspendLayout();
            // 
            // Copyright
            // 
            Copyright.AutoSize = true;
            Copyright.BackColor = Color.Transparent;
            Copyright.Location = new Point(12, 532);
            Copyright.Name = "Copyright";
            Copyright.Size = new Size(82, 17);
            Copyright.TabIndex = 1;
            Copyright.Text = "<copyright>";
            // 
            // Version
            // 
            Version.AutoSize = true;
            Version.BackColor = Color.Transparent;
            Version.Location = new Point(12, 515);
            Version.Name = "Version";
            Version.Size = new Size(140, 17);
            Version.TabIndex = 2;
            Version.Text = "Version {0}.{1}.{2}{3}";
            // 
            // Label1
            // 
            Label1.AutoSize = true;
            Label1.BackColor = Color.Transparent;
            Label1.Location = new Point(203, 76);
            Label1.Name = "Label1";
            Label1.Size = new Size(193, 17);
            Label1.TabIndex = 3;
            Label1.Text = "Simulation of Metal Transport";
            // 
            // Label2
            // 
            Label2.AutoSize = true;
            Label2.BackColor = Color.Transparent;
            Label2.Font = new Font("Microsoft Sans Serif", 7.8f, FontStyle.Bold, GraphicsUnit.Point, Conversions.ToByte("0"));
            Label2.Location = new Point(12, 373);
            Label2.Name = "Label2";
            Label2.Size = new Size(183, 17);
            Label2.TabIndex = 4;
            Label2.Text = "Thin Film Lab";
            // 
            // Label3
            // 
            Label3.AutoSize = true;
            Label3.BackColor = Color.Transparent;
            Label3.Location = new Point(12, 390);
            Label3.Name = "Label3";
            Label3.Size = new Size(113, 17);
            Label3.TabIndex = 5;
            Label3.Text = "Example Institute";
            // 
            // LinkLabelDRAFT
            // 
            LinkLabelDRAFT.AutoSize = true;
            LinkLabelDRAFT.BackColor = Color.Transparent;
            LinkLabelDRAFT.Location = new Point(12, 407);
            LinkLabelDRAFT.Name = "LinkLabelDRAFT";
            LinkLabelDRAFT.Size = new Size(128, 17);
            LinkLabelDRAFT.TabIndex = 6;
            LinkLabelDRAFT.TabStop = true;
            LinkLabelDRAFT.Text = "www.thinfilm-lab.example";
            // 
            // ApplicationTitle
            // 
            ApplicationTitle.AutoSize = true;
            ApplicationTitle.Font = new Font("Arial", 36f, FontStyle.Regular, GraphicsUnit.Point, Conversions.ToByte("0"));
            ApplicationTitle.Location = new Point(194, 9);
            ApplicationTitle.Name = "ApplicationTitle";
            ApplicationTitle.Size = new Size(255, 67);
            ApplicationTitle.TabIndex = 7;
            ApplicationTitle.Text = "SIMTRA";
            // 
            // SplashScreen1
            // 
            AutoScaleDimensions = new SizeF(8f, 16f);
            AutoScaleMode = AutoScaleMode.Font;
            BackColor = SystemColors.Window;
            BackgroundImage = global::simtra_gui.My.Resources.Resources.tinman_v2;
            BackgroundImageLayout = ImageLayout.Stretch;
            ClientSize = new Size(458, 558);
            ControlBox = false;
            Controls.Add(ApplicationTitle);
            Controls.Add(LinkLabelDRAFT);
            Controls.Add(Label3);
            Controls.Add(Label2);
            Controls.Add(Label1);
            Controls.Add(Version);
            Controls.Add(Copyright);
            DoubleBuffered = true;
            FormBorderStyle = FormBorderStyle.FixedSingle;
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "SplashScreen1";
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.CenterScreen;
            ResumeLayout(false);
            PerformLayout();
        }

        internal Label Copyright
        {
            get
            {
                return _Copyright;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Copyright = value;
            }
        }
        private Label _Copyright;

        internal Label Version
        {
            get
            {
                return _Version;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Version = value;
            }
        }
        private Label _Version;

        internal Label Label1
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
        private Label _Label1;

        internal Label Label2
        {
            get
            {
                return _Label2;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label2 = value;
            }
        }
        private Label _Label2;

        internal Label Label3
        {
            get
            {
                return _Label3;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label3 = value;
            }
        }
        private Label _Label3;

        internal LinkLabel LinkLabelDRAFT
        {
            get
            {
                return _LinkLabelDRAFT;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                LinkLabelLinkClickedEventHandler LinkLabelDRAFT_LinkClickedEventHandler = LinkLabelDRAFT_LinkClicked;
                if (_LinkLabelDRAFT != null)
                {
                    _LinkLabelDRAFT.LinkClicked -= LinkLabelDRAFT_LinkClickedEventHandler;
                }

                _LinkLabelDRAFT = value;
                if (_LinkLabelDRAFT != null)
                {
                    _LinkLabelDRAFT.LinkClicked += LinkLabelDRAFT_LinkClickedEventHandler;
                }
            }
        }
        private LinkLabel _LinkLabelDRAFT;

        internal Label ApplicationTitle
        {
            get
            {
                return _ApplicationTitle;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _ApplicationTitle = value;
            }
        }
        private Label _ApplicationTitle;
    }
}
