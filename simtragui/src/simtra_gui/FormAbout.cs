using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

using Microsoft.VisualBasic.CompilerServices;


namespace simtra_gui
{
    [DesignerGenerated()]
    public class FormAbout : Form
    {
        private IContainer components;

        public FormAbout()
        {
            Load += FormAbout_Load;
            // Centring runs on Shown, after the new texts are set, so the AutoSize labels already
            // have their final widths when they are measured.
            Shown += FormAbout_show;

            // The property setters called here attach the LinkClicked handlers, so
            // InitializeComponent must run before any link can be clicked.
            InitializeComponent();
        }

        //Form overrides dispose to clean up the component list.
        [DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                // InitializeComponent never assigns components, so it stays null and only the base
                // disposal runs.
                if (disposing && components is object)
                {
                    components.Dispose();
                }
            }
            finally
            {
                // Runs in finally so the form is still disposed if the container throws.
                base.Dispose(disposing);
            }
        }

        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(FormAbout));
            LabelSimtra = new Label();
            Label2 = new Label();
            Version = new Label();
            Label4 = new Label();
            Label5 = new Label();
            LinkLabel1 = new LinkLabel();
            Label3 = new Label();
            Copyright = new Label();
            LinkLabel2 = new LinkLabel();
            Label9 = new Label();
            LinkLabel3 = new LinkLabel();
            PictureBox1 = new PictureBox();
            ((System.ComponentModel.ISupportInitialize)PictureBox1).BeginInit();
            SuspendLayout();
            // 
            // LabelSimtra
            // 
            LabelSimtra.Anchor = (AnchorStyles)(AnchorStyles.Top | AnchorStyles.Bottom);
            LabelSimtra.AutoSize = true;
            LabelSimtra.Font = new Font("Arial", 16.2f, FontStyle.Bold, GraphicsUnit.Point, (byte)0);
            LabelSimtra.Location = new Point(215, 329);
            LabelSimtra.Name = "LabelSimtra";
            LabelSimtra.Size = new Size(124, 33);
            LabelSimtra.TabIndex = 0;
            LabelSimtra.Text = "SIMTRA";
            LabelSimtra.TextAlign = ContentAlignment.MiddleCenter;
            // 
            // Label2
            // 
            Label2.AutoSize = true;
            Label2.Location = new Point(87, 486);
            Label2.Name = "Label2";
            Label2.Size = new Size(63, 17);
            Label2.TabIndex = 1;
            Label2.Text = "Website:";
            // 
            // Version
            // 
            Version.Anchor = (AnchorStyles)(AnchorStyles.Top | AnchorStyles.Bottom);
            Version.AutoSize = true;
            Version.Location = new Point(232, 362);
            Version.Name = "Version";
            Version.Size = new Size(85, 17);
            Version.TabIndex = 2;
            Version.Text = @"v. {0}.{1}.{2}";
            Version.TextAlign = ContentAlignment.MiddleCenter;
            // 
            // Label4
            // 
            Label4.AutoSize = true;
            Label4.Location = new Point(96, 452);
            Label4.Name = "Label4";
            Label4.Size = new Size(54, 17);
            Label4.TabIndex = 3;
            Label4.Text = "Author:";
            // 
            // Label5
            // 
            Label5.AutoSize = true;
            Label5.Location = new Point(179, 452);
            Label5.Name = "Label5";
            Label5.Size = new Size(334, 17);
            Label5.TabIndex = 4;
            Label5.Text = "Example Research Group, Example University";
            // 
            // LinkLabel1
            // 
            LinkLabel1.AutoSize = true;
            LinkLabel1.Location = new Point(179, 486);
            LinkLabel1.Name = "LinkLabel1";
            LinkLabel1.Size = new Size(128, 17);
            LinkLabel1.TabIndex = 5;
            LinkLabel1.TabStop = true;
            LinkLabel1.Text = "www.research-group.example";
            // 
            // Label3
            // 
            Label3.AutoSize = true;
            Label3.Location = new Point(56, 520);
            Label3.Name = "Label3";
            Label3.Size = new Size(94, 17);
            Label3.TabIndex = 6;
            Label3.Text = "Reference to:";
            // 
            // Copyright
            // 
            Copyright.AutoSize = true;
            Copyright.Location = new Point(223, 391);
            Copyright.Name = "Copyright";
            Copyright.Size = new Size(93, 17);
            Copyright.TabIndex = 7;
            Copyright.Text = "copyright info";
            Copyright.TextAlign = ContentAlignment.MiddleCenter;
            // 
            // LinkLabel2
            // 
            LinkLabel2.AutoSize = true;
            LinkLabel2.Location = new Point(179, 520);
            LinkLabel2.Name = "LinkLabel2";
            LinkLabel2.Size = new Size(225, 17);
            LinkLabel2.TabIndex = 10;
            LinkLabel2.TabStop = true;
            LinkLabel2.Text = "10.1088/0022-3727/41/20/205307";
            // 
            // Label9
            // 
            Label9.AutoSize = true;
            Label9.Location = new Point(78, 557);
            Label9.Name = "Label9";
            Label9.Size = new Size(72, 17);
            Label9.TabIndex = 12;
            Label9.Text = "Examples:";
            // 
            // LinkLabel3
            // 
            LinkLabel3.AutoSize = true;
            LinkLabel3.Location = new Point(179, 557);
            LinkLabel3.Name = "LinkLabel3";
            LinkLabel3.Size = new Size(170, 17);
            LinkLabel3.TabIndex = 16;
            LinkLabel3.TabStop = true;
            LinkLabel3.Text = "10.1016/j.tsf.2012.06.032";
            // 
            // PictureBox1
            // 
            PictureBox1.Image = My.Resources.Resources.aboutsimtra;
            PictureBox1.Location = new Point(12, 12);
            PictureBox1.Name = "PictureBox1";
            PictureBox1.Size = new Size(526, 410);
            PictureBox1.SizeMode = PictureBoxSizeMode.Zoom;
            PictureBox1.TabIndex = 17;
            PictureBox1.TabStop = false;
            // 
            // FormAbout
            // 
            AutoScaleDimensions = new SizeF(8f, 16f);
            AutoScaleMode = AutoScaleMode.Font;
            ClientSize = new Size(562, 599);
            Controls.Add(Copyright);
            Controls.Add(Version);
            Controls.Add(LabelSimtra);
            Controls.Add(PictureBox1);
            Controls.Add(LinkLabel3);
            Controls.Add(Label9);
            Controls.Add(LinkLabel2);
            Controls.Add(Label3);
            Controls.Add(LinkLabel1);
            Controls.Add(Label5);
            Controls.Add(Label4);
            Controls.Add(Label2);
            Icon = (Icon)resources.GetObject("$this.Icon");
            Name = "FormAbout";
            Text = "About SIMTRA";
            ((System.ComponentModel.ISupportInitialize)PictureBox1).EndInit();
            ResumeLayout(false);
            PerformLayout();
        }

        internal virtual Label LabelSimtra { get; set; }
        internal virtual Label Label2 { get; set; }
        internal virtual Label Version { get; set; }
        internal virtual Label Label4 { get; set; }
        internal virtual Label Label5 { get; set; }
        private LinkLabel _LinkLabel1;

        internal virtual LinkLabel LinkLabel1
        {
            // Synchronized locks on the form instance for every get and set.
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _LinkLabel1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var withEventsField_LinkLabel1 = _LinkLabel1;
                // Unhooks the handler from the previous label first, so a replaced control no
                // longer opens the link. Assigning null only detaches.
                if (withEventsField_LinkLabel1 is object)
                {
                    withEventsField_LinkLabel1.LinkClicked -= LinkLabel1_LinkClicked;
                }

                _LinkLabel1 = value;
                if (_LinkLabel1 is object)
                {
                    _LinkLabel1.LinkClicked += LinkLabel1_LinkClicked;
                }
            }
        }

        internal virtual Label Label3 { get; set; }
        internal virtual Label Copyright { get; set; }
        private LinkLabel _LinkLabel2;

        internal virtual LinkLabel LinkLabel2
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _LinkLabel2;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var withEventsField__LinkLabel2 = _LinkLabel2;
                if (withEventsField__LinkLabel2 is object)
                {
                    withEventsField__LinkLabel2.LinkClicked -= LinkLabel2_LinkClicked;
                }

                _LinkLabel2 = value;
                if (_LinkLabel2 is object)
                {
                    _LinkLabel2.LinkClicked += LinkLabel2_LinkClicked;
                }
            }
        }

        internal virtual Label Label9 { get; set; }
        private LinkLabel _LinkLabel3;

        internal virtual LinkLabel LinkLabel3
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _LinkLabel3;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var withEventsField__LinkLabel3 = _LinkLabel3;
                if (withEventsField__LinkLabel3 is object)
                {
                    withEventsField__LinkLabel3.LinkClicked -= LinkLabel3_LinkClicked;
                }

                _LinkLabel3 = value;
                if (_LinkLabel3 is object)
                {
                    _LinkLabel3.LinkClicked += LinkLabel3_LinkClicked;
                }
            }
        }

        private PictureBox _PictureBox1;

        internal virtual PictureBox PictureBox1
        {
            get
            {
                return _PictureBox1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // PictureBox raises no handled events, so the setter only stores the value.
                _PictureBox1 = value;
            }
        }


        private void FormAbout_Load(object sender, EventArgs e)
        {
            // Automatically center window
            CenterToScreen();
        }

        private void FormAbout_show(object sender, EventArgs e)
        {
            // Update the text within the window
            Version.Text = UtilityMod.simtraVersionNumber;
            Copyright.Text = My.MyProject.Application.Info.Copyright;

            // Automatically center labels
            var pos = new Point();
            // Centres on the full form Width, borders included. Example: Width 578 and label width
            // 85 give 289 - 42.5 = 246.5, and Math.Round rounds half to even, so X becomes 246.
            pos.X = (int)Math.Round(Width / 2d - Version.Width / 2d);
            pos.Y = Version.Location.Y;
            Version.Location = pos;
            pos.X = (int)Math.Round(Width / 2d - Copyright.Width / 2d);
            pos.Y = Copyright.Location.Y;
            Copyright.Location = pos;
            pos.X = (int)Math.Round(Width / 2d - LabelSimtra.Width / 2d);
            pos.Y = LabelSimtra.Location.Y;
            LabelSimtra.Location = pos;
            pos.X = (int)Math.Round(Width / 2d - PictureBox1.Width / 2d);
            pos.Y = PictureBox1.Location.Y;
            PictureBox1.Location = pos;
        }

        private void LinkLabel1_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            // Starting a URL with shell execute opens it in the default browser.
            System.Diagnostics.Process.Start("http://www.research-group.example");
        }

        private void LinkLabel2_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            System.Diagnostics.Process.Start("http://dx.doi.org/10.1088/0022-3727/41/20/205307");
        }

        private void LinkLabel3_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            System.Diagnostics.Process.Start("http://dx.doi.org/10.1016/j.tsf.2012.06.032");
        }
    }
}
