using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

using Microsoft.VisualBasic.CompilerServices;
namespace simtra_gui
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class FormMagnetronData : Form
    {
        // Form overrides dispose to clean up the component list.
        [DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components is object)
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
        private IContainer components;

        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            var resources = new global::System.ComponentModel.ComponentResourceManager(typeof(FormMagnetronData));
            GBoxTransport = new GroupBox();
            GBoxSRIMfile = new GroupBox();
            RButtonBack = new RadioButton();
            RButtonSputtered = new RadioButton();
            ButtonSRIMBrowse = new Button();
            Label21 = new Label();
            TBoxSRIMfile = new TextBox();
            LabelSRIMfile = new Label();
            GroupBox8 = new GroupBox();
            TBoxMaxIonE = new TextBox();
            TBoxUs = new TextBox();
            LabelMaxIonE = new Label();
            LabelUs = new Label();
            CboxEnergyDist = new ComboBox();
            Label24 = new Label();
            GroupBox5 = new GroupBox();
            PictureBoxCoefEq = new PictureBox();
            ButtonCoefBrowse = new Button();
            TBoxC5 = new TextBox();
            TBoxC4 = new TextBox();
            TBoxC3 = new TextBox();
            TBoxC2 = new TextBox();
            TBoxC1 = new TextBox();
            TBoxC0 = new TextBox();
            LabelC5 = new Label();
            LabelC4 = new Label();
            LabelC3 = new Label();
            LabelC2 = new Label();
            LabelC1 = new Label();
            LabelC0 = new Label();
            CBoxAngularDist = new ComboBox();
            Label20 = new Label();
            GroupBox6 = new GroupBox();
            LabelThermalisation = new Label();
            TBoxThermalisation = new TextBox();
            CheckBoxDiffusion = new CheckBox();
            CheckBoxGasMotion = new CheckBox();
            GroupBox7 = new GroupBox();
            CBoxSpecified = new ComboBox();
            CBoxCoulomb = new ComboBox();
            RButtonSpecified = new RadioButton();
            RButtonCoulomb = new RadioButton();
            GBoxRacetrack = new GroupBox();
            TBoxAutosave = new TextBox();
            Label1 = new Label();
            Labelt0 = new Label();
            Labels0 = new Label();
            TBoxt0 = new TextBox();
            Tboxs0 = new TextBox();
            LabelRTposition = new Label();
            NUDSputterSurf = new NumericUpDown();
            LabelSourceType = new Label();
            Label19 = new Label();
            TBoxResCols = new TextBox();
            TBoxResRows = new TextBox();
            LabelResCols = new Label();
            LabelResRows = new Label();
            LabelResolution = new Label();
            CBoxRacetrackType = new ComboBox();
            TBoxNsim = new TextBox();
            Label27 = new Label();
            Label26 = new Label();
            ButtonRacetrackFile = new Button();
            TBoxRacetrackFile = new TextBox();
            Label25 = new Label();
            Label23 = new Label();
            ButtonTargetElement = new Button();
            Label22 = new Label();
            GBoxTransport.SuspendLayout();
            GBoxSRIMfile.SuspendLayout();
            GroupBox8.SuspendLayout();
            GroupBox5.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)PictureBoxCoefEq).BeginInit();
            GroupBox6.SuspendLayout();
            GroupBox7.SuspendLayout();
            GBoxRacetrack.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)NUDSputterSurf).BeginInit();
            SuspendLayout();
            // 
            // GBoxTransport
            // 
            GBoxTransport.Controls.Add(GBoxSRIMfile);
            GBoxTransport.Controls.Add(GroupBox8);
            GBoxTransport.Controls.Add(GroupBox5);
            GBoxTransport.Controls.Add(GroupBox6);
            GBoxTransport.Controls.Add(GroupBox7);
            GBoxTransport.Location = new Point(554, 12);
            GBoxTransport.Name = "GBoxTransport";
            GBoxTransport.Size = new Size(708, 350);
            GBoxTransport.TabIndex = 9;
            GBoxTransport.TabStop = false;
            GBoxTransport.Text = "Transport";
            // 
            // GBoxSRIMfile
            // 
            GBoxSRIMfile.Controls.Add(RButtonBack);
            GBoxSRIMfile.Controls.Add(RButtonSputtered);
            GBoxSRIMfile.Controls.Add(ButtonSRIMBrowse);
            GBoxSRIMfile.Controls.Add(Label21);
            GBoxSRIMfile.Controls.Add(TBoxSRIMfile);
            GBoxSRIMfile.Controls.Add(LabelSRIMfile);
            GBoxSRIMfile.Location = new Point(357, 208);
            GBoxSRIMfile.Name = "GBoxSRIMfile";
            GBoxSRIMfile.Size = new Size(345, 130);
            GBoxSRIMfile.TabIndex = 8;
            GBoxSRIMfile.TabStop = false;
            GBoxSRIMfile.Text = "SRIM file details";
            GBoxSRIMfile.Visible = false;
            // 
            // RButtonBack
            // 
            RButtonBack.AutoSize = true;
            RButtonBack.Location = new Point(112, 95);
            RButtonBack.Name = "RButtonBack";
            RButtonBack.Size = new Size(118, 21);
            RButtonBack.TabIndex = 2;
            RButtonBack.Text = "backscattered";
            RButtonBack.UseVisualStyleBackColor = true;
            // 
            // RButtonSputtered
            // 
            RButtonSputtered.AutoSize = true;
            RButtonSputtered.Checked = true;
            RButtonSputtered.Location = new Point(112, 68);
            RButtonSputtered.Name = "RButtonSputtered";
            RButtonSputtered.Size = new Size(89, 21);
            RButtonSputtered.TabIndex = 1;
            RButtonSputtered.TabStop = true;
            RButtonSputtered.Text = "sputtered";
            RButtonSputtered.UseVisualStyleBackColor = true;
            // 
            // ButtonSRIMBrowse
            // 
            ButtonSRIMBrowse.Location = new Point(264, 33);
            ButtonSRIMBrowse.Name = "ButtonSRIMBrowse";
            ButtonSRIMBrowse.Size = new Size(75, 23);
            ButtonSRIMBrowse.TabIndex = 8;
            ButtonSRIMBrowse.Text = "Browse";
            ButtonSRIMBrowse.UseVisualStyleBackColor = true;
            // 
            // Label21
            // 
            Label21.AutoSize = true;
            Label21.Location = new Point(6, 68);
            Label21.Name = "Label21";
            Label21.Size = new Size(100, 17);
            Label21.TabIndex = 0;
            Label21.Text = "Particles were:";
            // 
            // TBoxSRIMfile
            // 
            TBoxSRIMfile.Location = new Point(46, 33);
            TBoxSRIMfile.Name = "TBoxSRIMfile";
            TBoxSRIMfile.Size = new Size(212, 22);
            TBoxSRIMfile.TabIndex = 6;
            // 
            // LabelSRIMfile
            // 
            LabelSRIMfile.AutoSize = true;
            LabelSRIMfile.Location = new Point(6, 36);
            LabelSRIMfile.Name = "LabelSRIMfile";
            LabelSRIMfile.Size = new Size(34, 17);
            LabelSRIMfile.TabIndex = 7;
            LabelSRIMfile.Text = "File:";
            // 
            // GroupBox8
            // 
            GroupBox8.Controls.Add(TBoxMaxIonE);
            GroupBox8.Controls.Add(TBoxUs);
            GroupBox8.Controls.Add(LabelMaxIonE);
            GroupBox8.Controls.Add(LabelUs);
            GroupBox8.Controls.Add(CboxEnergyDist);
            GroupBox8.Controls.Add(Label24);
            GroupBox8.Location = new Point(6, 208);
            GroupBox8.Name = "GroupBox8";
            GroupBox8.Size = new Size(345, 130);
            GroupBox8.TabIndex = 7;
            GroupBox8.TabStop = false;
            GroupBox8.Text = "Energy distribution";
            // 
            // TBoxMaxIonE
            // 
            TBoxMaxIonE.Location = new Point(282, 45);
            TBoxMaxIonE.Name = "TBoxMaxIonE";
            TBoxMaxIonE.Size = new Size(57, 22);
            TBoxMaxIonE.TabIndex = 5;
            TBoxMaxIonE.Text = "250";
            TBoxMaxIonE.Visible = false;
            // 
            // TBoxUs
            // 
            TBoxUs.Location = new Point(282, 82);
            TBoxUs.Name = "TBoxUs";
            TBoxUs.Size = new Size(57, 22);
            TBoxUs.TabIndex = 4;
            // 
            // LabelMaxIonE
            // 
            LabelMaxIonE.AutoSize = true;
            LabelMaxIonE.Location = new Point(188, 33);
            LabelMaxIonE.Name = "LabelMaxIonE";
            LabelMaxIonE.Size = new Size(89, 34);
            LabelMaxIonE.TabIndex = 4;
            LabelMaxIonE.Text = "Maximum ion\r\nenergy (eV):";
            LabelMaxIonE.Visible = false;
            // 
            // LabelUs
            // 
            LabelUs.AutoSize = true;
            LabelUs.Location = new Point(86, 87);
            LabelUs.Name = "LabelUs";
            LabelUs.Size = new Size(190, 17);
            LabelUs.TabIndex = 3;
            LabelUs.Text = "Surface binding energy (eV):";
            // 
            // CboxEnergyDist
            // 
            CboxEnergyDist.DropDownStyle = ComboBoxStyle.DropDownList;
            CboxEnergyDist.FormattingEnabled = true;
            CboxEnergyDist.Items.AddRange(new object[] { "Thompson", "SRIM" });
            CboxEnergyDist.Location = new Point(59, 33);
            CboxEnergyDist.Name = "CboxEnergyDist";
            CboxEnergyDist.Size = new Size(118, 24);
            CboxEnergyDist.TabIndex = 2;
            // 
            // Label24
            // 
            Label24.AutoSize = true;
            Label24.Location = new Point(9, 36);
            Label24.Name = "Label24";
            Label24.Size = new Size(44, 17);
            Label24.TabIndex = 0;
            Label24.Text = "From:";
            // 
            // GroupBox5
            // 
            GroupBox5.Controls.Add(PictureBoxCoefEq);
            GroupBox5.Controls.Add(ButtonCoefBrowse);
            GroupBox5.Controls.Add(TBoxC5);
            GroupBox5.Controls.Add(TBoxC4);
            GroupBox5.Controls.Add(TBoxC3);
            GroupBox5.Controls.Add(TBoxC2);
            GroupBox5.Controls.Add(TBoxC1);
            GroupBox5.Controls.Add(TBoxC0);
            GroupBox5.Controls.Add(LabelC5);
            GroupBox5.Controls.Add(LabelC4);
            GroupBox5.Controls.Add(LabelC3);
            GroupBox5.Controls.Add(LabelC2);
            GroupBox5.Controls.Add(LabelC1);
            GroupBox5.Controls.Add(LabelC0);
            GroupBox5.Controls.Add(CBoxAngularDist);
            GroupBox5.Controls.Add(Label20);
            GroupBox5.Location = new Point(6, 21);
            GroupBox5.Name = "GroupBox5";
            GroupBox5.Size = new Size(345, 181);
            GroupBox5.TabIndex = 6;
            GroupBox5.TabStop = false;
            GroupBox5.Text = "Angular distribution";
            // 
            // PictureBoxCoefEq
            // 
            PictureBoxCoefEq.Image = My.Resources.Resources.coeff_equation;
            PictureBoxCoefEq.Location = new Point(73, 59);
            PictureBoxCoefEq.Name = "PictureBoxCoefEq";
            PictureBoxCoefEq.Size = new Size(226, 26);
            PictureBoxCoefEq.SizeMode = PictureBoxSizeMode.Zoom;
            PictureBoxCoefEq.TabIndex = 16;
            PictureBoxCoefEq.TabStop = false;
            PictureBoxCoefEq.Visible = false;
            // 
            // ButtonCoefBrowse
            // 
            ButtonCoefBrowse.Location = new Point(225, 24);
            ButtonCoefBrowse.Name = "ButtonCoefBrowse";
            ButtonCoefBrowse.Size = new Size(75, 23);
            ButtonCoefBrowse.TabIndex = 9;
            ButtonCoefBrowse.Text = "Browse";
            ButtonCoefBrowse.UseVisualStyleBackColor = true;
            ButtonCoefBrowse.Visible = false;
            // 
            // TBoxC5
            // 
            TBoxC5.Location = new Point(229, 151);
            TBoxC5.Name = "TBoxC5";
            TBoxC5.Size = new Size(71, 22);
            TBoxC5.TabIndex = 15;
            TBoxC5.Text = "0";
            TBoxC5.Visible = false;
            // 
            // TBoxC4
            // 
            TBoxC4.AcceptsReturn = true;
            TBoxC4.Location = new Point(229, 125);
            TBoxC4.Name = "TBoxC4";
            TBoxC4.Size = new Size(71, 22);
            TBoxC4.TabIndex = 14;
            TBoxC4.Text = "0";
            TBoxC4.Visible = false;
            // 
            // TBoxC3
            // 
            TBoxC3.Location = new Point(229, 99);
            TBoxC3.Name = "TBoxC3";
            TBoxC3.Size = new Size(71, 22);
            TBoxC3.TabIndex = 13;
            TBoxC3.Text = "0";
            TBoxC3.Visible = false;
            // 
            // TBoxC2
            // 
            TBoxC2.Location = new Point(73, 153);
            TBoxC2.Name = "TBoxC2";
            TBoxC2.Size = new Size(71, 22);
            TBoxC2.TabIndex = 12;
            TBoxC2.Text = "0";
            TBoxC2.Visible = false;
            // 
            // TBoxC1
            // 
            TBoxC1.Location = new Point(73, 125);
            TBoxC1.Name = "TBoxC1";
            TBoxC1.Size = new Size(71, 22);
            TBoxC1.TabIndex = 11;
            TBoxC1.Text = "1";
            TBoxC1.Visible = false;
            // 
            // TBoxC0
            // 
            TBoxC0.Location = new Point(73, 97);
            TBoxC0.Name = "TBoxC0";
            TBoxC0.Size = new Size(71, 22);
            TBoxC0.TabIndex = 10;
            TBoxC0.Text = "0";
            TBoxC0.Visible = false;
            // 
            // LabelC5
            // 
            LabelC5.AutoSize = true;
            LabelC5.Location = new Point(188, 155);
            LabelC5.Name = "LabelC5";
            LabelC5.Size = new Size(35, 17);
            LabelC5.TabIndex = 9;
            LabelC5.Text = "c_5:";
            LabelC5.Visible = false;
            // 
            // LabelC4
            // 
            LabelC4.AutoSize = true;
            LabelC4.Location = new Point(188, 130);
            LabelC4.Name = "LabelC4";
            LabelC4.Size = new Size(35, 17);
            LabelC4.TabIndex = 8;
            LabelC4.Text = "c_4:";
            LabelC4.Visible = false;
            // 
            // LabelC3
            // 
            LabelC3.AutoSize = true;
            LabelC3.Location = new Point(188, 102);
            LabelC3.Name = "LabelC3";
            LabelC3.Size = new Size(35, 17);
            LabelC3.TabIndex = 7;
            LabelC3.Text = "c_3:";
            LabelC3.Visible = false;
            // 
            // LabelC2
            // 
            LabelC2.AutoSize = true;
            LabelC2.Location = new Point(32, 158);
            LabelC2.Name = "LabelC2";
            LabelC2.Size = new Size(35, 17);
            LabelC2.TabIndex = 6;
            LabelC2.Text = "c_2:";
            LabelC2.Visible = false;
            // 
            // LabelC1
            // 
            LabelC1.AutoSize = true;
            LabelC1.Location = new Point(32, 130);
            LabelC1.Name = "LabelC1";
            LabelC1.Size = new Size(35, 17);
            LabelC1.TabIndex = 5;
            LabelC1.Text = "c_1:";
            LabelC1.Visible = false;
            // 
            // LabelC0
            // 
            LabelC0.AutoSize = true;
            LabelC0.Location = new Point(32, 102);
            LabelC0.Name = "LabelC0";
            LabelC0.Size = new Size(35, 17);
            LabelC0.TabIndex = 4;
            LabelC0.Text = "c_0:";
            LabelC0.Visible = false;
            // 
            // CBoxAngularDist
            // 
            CBoxAngularDist.DropDownStyle = ComboBoxStyle.DropDownList;
            CBoxAngularDist.FormattingEnabled = true;
            CBoxAngularDist.Items.AddRange(new object[] { "User", "SRIM" });
            CBoxAngularDist.Location = new Point(73, 24);
            CBoxAngularDist.Name = "CBoxAngularDist";
            CBoxAngularDist.Size = new Size(126, 24);
            CBoxAngularDist.TabIndex = 3;
            // 
            // Label20
            // 
            Label20.AutoSize = true;
            Label20.Location = new Point(23, 27);
            Label20.Name = "Label20";
            Label20.Size = new Size(44, 17);
            Label20.TabIndex = 1;
            Label20.Text = "From:";
            // 
            // GroupBox6
            // 
            GroupBox6.Controls.Add(LabelThermalisation);
            GroupBox6.Controls.Add(TBoxThermalisation);
            GroupBox6.Controls.Add(CheckBoxDiffusion);
            GroupBox6.Controls.Add(CheckBoxGasMotion);
            GroupBox6.Location = new Point(357, 21);
            GroupBox6.Name = "GroupBox6";
            GroupBox6.Size = new Size(345, 89);
            GroupBox6.TabIndex = 5;
            GroupBox6.TabStop = false;
            GroupBox6.Text = "Transport description";
            // 
            // LabelThermalisation
            // 
            LabelThermalisation.AutoSize = true;
            LabelThermalisation.Location = new Point(177, 26);
            LabelThermalisation.Name = "LabelThermalisation";
            LabelThermalisation.Size = new Size(105, 34);
            LabelThermalisation.TabIndex = 3;
            LabelThermalisation.Text = "Thermalisation \r\nenergy (eV):";
            // 
            // TBoxThermalisation
            // 
            TBoxThermalisation.Location = new Point(282, 39);
            TBoxThermalisation.Name = "TBoxThermalisation";
            TBoxThermalisation.Size = new Size(57, 22);
            TBoxThermalisation.TabIndex = 2;
            // 
            // CheckBoxDiffusion
            // 
            CheckBoxDiffusion.AutoSize = true;
            CheckBoxDiffusion.Checked = true;
            CheckBoxDiffusion.CheckState = CheckState.Checked;
            CheckBoxDiffusion.Location = new Point(21, 53);
            CheckBoxDiffusion.Name = "CheckBoxDiffusion";
            CheckBoxDiffusion.Size = new Size(122, 21);
            CheckBoxDiffusion.TabIndex = 1;
            CheckBoxDiffusion.Text = "Go to diffusion";
            CheckBoxDiffusion.UseVisualStyleBackColor = true;
            // 
            // CheckBoxGasMotion
            // 
            CheckBoxGasMotion.AutoSize = true;
            CheckBoxGasMotion.Checked = true;
            CheckBoxGasMotion.CheckState = CheckState.Checked;
            CheckBoxGasMotion.Location = new Point(21, 26);
            CheckBoxGasMotion.Name = "CheckBoxGasMotion";
            CheckBoxGasMotion.Size = new Size(131, 21);
            CheckBoxGasMotion.TabIndex = 0;
            CheckBoxGasMotion.Text = "With gas motion";
            CheckBoxGasMotion.UseVisualStyleBackColor = true;
            // 
            // GroupBox7
            // 
            GroupBox7.Controls.Add(CBoxSpecified);
            GroupBox7.Controls.Add(CBoxCoulomb);
            GroupBox7.Controls.Add(RButtonSpecified);
            GroupBox7.Controls.Add(RButtonCoulomb);
            GroupBox7.Location = new Point(357, 116);
            GroupBox7.Name = "GroupBox7";
            GroupBox7.Size = new Size(345, 86);
            GroupBox7.TabIndex = 4;
            GroupBox7.TabStop = false;
            GroupBox7.Text = "Interaction potential";
            // 
            // CBoxSpecified
            // 
            CBoxSpecified.DropDownStyle = ComboBoxStyle.DropDownList;
            CBoxSpecified.FormattingEnabled = true;
            CBoxSpecified.Items.AddRange(new object[] { "tableAlAr_PW91.dat", "tableCuAr_PW91.dat", "table_Moliere.dat" });
            CBoxSpecified.Location = new Point(180, 47);
            CBoxSpecified.Name = "CBoxSpecified";
            CBoxSpecified.Size = new Size(121, 24);
            CBoxSpecified.TabIndex = 3;
            CBoxSpecified.Visible = false;
            // 
            // CBoxCoulomb
            // 
            CBoxCoulomb.DropDownStyle = ComboBoxStyle.DropDownList;
            CBoxCoulomb.FormattingEnabled = true;
            CBoxCoulomb.Items.AddRange(new object[] { "Moliere", "Kr-C", "Lenz-Jensen", "ZBL" });
            CBoxCoulomb.Location = new Point(180, 20);
            CBoxCoulomb.Name = "CBoxCoulomb";
            CBoxCoulomb.Size = new Size(121, 24);
            CBoxCoulomb.TabIndex = 2;
            CBoxCoulomb.Visible = false;
            // 
            // RButtonSpecified
            // 
            RButtonSpecified.AutoSize = true;
            RButtonSpecified.Location = new Point(21, 48);
            RButtonSpecified.Name = "RButtonSpecified";
            RButtonSpecified.Size = new Size(91, 21);
            RButtonSpecified.TabIndex = 1;
            RButtonSpecified.TabStop = true;
            RButtonSpecified.Text = "Specified:";
            RButtonSpecified.UseVisualStyleBackColor = true;
            // 
            // RButtonCoulomb
            // 
            RButtonCoulomb.AutoSize = true;
            RButtonCoulomb.Checked = true;
            RButtonCoulomb.Location = new Point(21, 21);
            RButtonCoulomb.Name = "RButtonCoulomb";
            RButtonCoulomb.Size = new Size(153, 21);
            RButtonCoulomb.TabIndex = 0;
            RButtonCoulomb.TabStop = true;
            RButtonCoulomb.Text = "Screened Coulomb:";
            RButtonCoulomb.UseVisualStyleBackColor = true;
            // 
            // GBoxRacetrack
            // 
            GBoxRacetrack.Controls.Add(TBoxAutosave);
            GBoxRacetrack.Controls.Add(Label1);
            GBoxRacetrack.Controls.Add(Labelt0);
            GBoxRacetrack.Controls.Add(Labels0);
            GBoxRacetrack.Controls.Add(TBoxt0);
            GBoxRacetrack.Controls.Add(Tboxs0);
            GBoxRacetrack.Controls.Add(LabelRTposition);
            GBoxRacetrack.Controls.Add(NUDSputterSurf);
            GBoxRacetrack.Controls.Add(LabelSourceType);
            GBoxRacetrack.Controls.Add(Label19);
            GBoxRacetrack.Controls.Add(TBoxResCols);
            GBoxRacetrack.Controls.Add(TBoxResRows);
            GBoxRacetrack.Controls.Add(LabelResCols);
            GBoxRacetrack.Controls.Add(LabelResRows);
            GBoxRacetrack.Controls.Add(LabelResolution);
            GBoxRacetrack.Controls.Add(CBoxRacetrackType);
            GBoxRacetrack.Controls.Add(TBoxNsim);
            GBoxRacetrack.Controls.Add(Label27);
            GBoxRacetrack.Controls.Add(Label26);
            GBoxRacetrack.Controls.Add(ButtonRacetrackFile);
            GBoxRacetrack.Controls.Add(TBoxRacetrackFile);
            GBoxRacetrack.Controls.Add(Label25);
            GBoxRacetrack.Controls.Add(Label23);
            GBoxRacetrack.Controls.Add(ButtonTargetElement);
            GBoxRacetrack.Controls.Add(Label22);
            GBoxRacetrack.Location = new Point(12, 12);
            GBoxRacetrack.Name = "GBoxRacetrack";
            GBoxRacetrack.Size = new Size(536, 350);
            GBoxRacetrack.TabIndex = 8;
            GBoxRacetrack.TabStop = false;
            GBoxRacetrack.Text = "Target";
            // 
            // TBoxAutosave
            // 
            TBoxAutosave.Location = new Point(211, 116);
            TBoxAutosave.Name = "TBoxAutosave";
            TBoxAutosave.Size = new Size(100, 22);
            TBoxAutosave.TabIndex = 32;
            TBoxAutosave.Text = "0";
            // 
            // Label1
            // 
            Label1.AutoSize = true;
            Label1.Location = new Point(7, 119);
            Label1.Name = "Label1";
            Label1.Size = new Size(181, 17);
            Label1.TabIndex = 31;
            Label1.Text = "Auto save every x particles:";
            // 
            // Labelt0
            // 
            Labelt0.AutoSize = true;
            Labelt0.Location = new Point(323, 206);
            Labelt0.Name = "Labelt0";
            Labelt0.Size = new Size(24, 17);
            Labelt0.TabIndex = 30;
            Labelt0.Text = "t0:";
            // 
            // Labels0
            // 
            Labels0.AutoSize = true;
            Labels0.Location = new Point(178, 206);
            Labels0.Name = "Labels0";
            Labels0.Size = new Size(27, 17);
            Labels0.TabIndex = 29;
            Labels0.Text = "s0:";
            Labels0.Visible = false;
            // 
            // TBoxt0
            // 
            TBoxt0.Location = new Point(353, 203);
            TBoxt0.Name = "TBoxt0";
            TBoxt0.Size = new Size(75, 22);
            TBoxt0.TabIndex = 28;
            TBoxt0.Text = "0";
            // 
            // Tboxs0
            // 
            Tboxs0.Location = new Point(211, 203);
            Tboxs0.Name = "Tboxs0";
            Tboxs0.Size = new Size(75, 22);
            Tboxs0.TabIndex = 27;
            Tboxs0.Text = "0";
            Tboxs0.Visible = false;
            // 
            // LabelRTposition
            // 
            LabelRTposition.AutoSize = true;
            LabelRTposition.Location = new Point(7, 206);
            LabelRTposition.Name = "LabelRTposition";
            LabelRTposition.Size = new Size(129, 17);
            LabelRTposition.TabIndex = 26;
            LabelRTposition.Text = "Racetrack position:";
            // 
            // NUDSputterSurf
            // 
            NUDSputterSurf.Location = new Point(211, 162);
            NUDSputterSurf.Name = "NUDSputterSurf";
            NUDSputterSurf.Size = new Size(45, 22);
            NUDSputterSurf.TabIndex = 5;
            // 
            // LabelSourceType
            // 
            LabelSourceType.AutoSize = true;
            LabelSourceType.Location = new Point(364, 164);
            LabelSourceType.Name = "LabelSourceType";
            LabelSourceType.Size = new Size(100, 17);
            LabelSourceType.TabIndex = 24;
            LabelSourceType.Text = "< target type >";
            // 
            // Label19
            // 
            Label19.AutoSize = true;
            Label19.Location = new Point(270, 164);
            Label19.Name = "Label19";
            Label19.Size = new Size(88, 17);
            Label19.TabIndex = 23;
            Label19.Text = "Source type:";
            // 
            // TBoxResCols
            // 
            TBoxResCols.Location = new Point(445, 318);
            TBoxResCols.Name = "TBoxResCols";
            TBoxResCols.Size = new Size(75, 22);
            TBoxResCols.TabIndex = 15;
            TBoxResCols.Visible = false;
            // 
            // TBoxResRows
            // 
            TBoxResRows.Location = new Point(445, 289);
            TBoxResRows.Name = "TBoxResRows";
            TBoxResRows.Size = new Size(75, 22);
            TBoxResRows.TabIndex = 13;
            TBoxResRows.Visible = false;
            // 
            // LabelResCols
            // 
            LabelResCols.AutoSize = true;
            LabelResCols.Location = new Point(393, 321);
            LabelResCols.Name = "LabelResCols";
            LabelResCols.Size = new Size(39, 17);
            LabelResCols.TabIndex = 14;
            LabelResCols.Text = "Cols:";
            LabelResCols.Visible = false;
            // 
            // LabelResRows
            // 
            LabelResRows.AutoSize = true;
            LabelResRows.Location = new Point(393, 292);
            LabelResRows.Name = "LabelResRows";
            LabelResRows.Size = new Size(46, 17);
            LabelResRows.TabIndex = 12;
            LabelResRows.Text = "Rows:";
            LabelResRows.Visible = false;
            // 
            // LabelResolution
            // 
            LabelResolution.AutoSize = true;
            LabelResolution.Location = new Point(283, 292);
            LabelResolution.Name = "LabelResolution";
            LabelResolution.Size = new Size(104, 17);
            LabelResolution.TabIndex = 11;
            LabelResolution.Text = "Resolution (m):";
            LabelResolution.Visible = false;
            // 
            // CBoxRacetrackType
            // 
            CBoxRacetrackType.DropDownStyle = ComboBoxStyle.DropDownList;
            CBoxRacetrackType.FormattingEnabled = true;
            CBoxRacetrackType.Items.AddRange(new object[] { "axialsymmetric", "profilometry", "rotatable" });
            CBoxRacetrackType.Location = new Point(119, 285);
            CBoxRacetrackType.Name = "CBoxRacetrackType";
            CBoxRacetrackType.Size = new Size(137, 24);
            CBoxRacetrackType.TabIndex = 10;
            // 
            // TBoxNsim
            // 
            TBoxNsim.Location = new Point(211, 88);
            TBoxNsim.Name = "TBoxNsim";
            TBoxNsim.Size = new Size(100, 22);
            TBoxNsim.TabIndex = 3;
            TBoxNsim.Text = "10000";
            // 
            // Label27
            // 
            Label27.AutoSize = true;
            Label27.Location = new Point(6, 89);
            Label27.Name = "Label27";
            Label27.Size = new Size(199, 17);
            Label27.TabIndex = 2;
            Label27.Text = "Number of sputtered particles:";
            // 
            // Label26
            // 
            Label26.AutoSize = true;
            Label26.Location = new Point(6, 288);
            Label26.Name = "Label26";
            Label26.Size = new Size(107, 17);
            Label26.TabIndex = 9;
            Label26.Text = "Racetrack type:";
            // 
            // ButtonRacetrackFile
            // 
            ButtonRacetrackFile.Location = new Point(445, 247);
            ButtonRacetrackFile.Name = "ButtonRacetrackFile";
            ButtonRacetrackFile.Size = new Size(75, 23);
            ButtonRacetrackFile.TabIndex = 8;
            ButtonRacetrackFile.Text = "Browse";
            ButtonRacetrackFile.UseVisualStyleBackColor = true;
            // 
            // TBoxRacetrackFile
            // 
            TBoxRacetrackFile.Location = new Point(119, 247);
            TBoxRacetrackFile.Name = "TBoxRacetrackFile";
            TBoxRacetrackFile.Size = new Size(320, 22);
            TBoxRacetrackFile.TabIndex = 7;
            // 
            // Label25
            // 
            Label25.AutoSize = true;
            Label25.Location = new Point(7, 250);
            Label25.Name = "Label25";
            Label25.Size = new Size(98, 17);
            Label25.TabIndex = 6;
            Label25.Text = "Racetrack file:";
            // 
            // Label23
            // 
            Label23.AutoSize = true;
            Label23.Location = new Point(6, 164);
            Label23.Name = "Label23";
            Label23.Size = new Size(195, 17);
            Label23.TabIndex = 4;
            Label23.Text = "Racetrack on surface number";
            // 
            // ButtonTargetElement
            // 
            ButtonTargetElement.Location = new Point(119, 37);
            ButtonTargetElement.Name = "ButtonTargetElement";
            ButtonTargetElement.Size = new Size(48, 37);
            ButtonTargetElement.TabIndex = 1;
            ButtonTargetElement.Text = "...";
            ButtonTargetElement.UseVisualStyleBackColor = true;
            // 
            // Label22
            // 
            Label22.AutoSize = true;
            Label22.Location = new Point(7, 47);
            Label22.Name = "Label22";
            Label22.Size = new Size(108, 17);
            Label22.TabIndex = 0;
            Label22.Text = "Target element:";
            // 
            // FormMagnetronData
            // 
            AutoScaleDimensions = new SizeF(8.0f, 16.0f);
            AutoScaleMode = AutoScaleMode.Font;
            ClientSize = new Size(1274, 378);
            Controls.Add(GBoxTransport);
            Controls.Add(GBoxRacetrack);
            Icon = (Icon)resources.GetObject("$this.Icon");
            Name = "FormMagnetronData";
            Text = "Target & transport settings";
            GBoxTransport.ResumeLayout(false);
            GBoxSRIMfile.ResumeLayout(false);
            GBoxSRIMfile.PerformLayout();
            GroupBox8.ResumeLayout(false);
            GroupBox8.PerformLayout();
            GroupBox5.ResumeLayout(false);
            GroupBox5.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)PictureBoxCoefEq).EndInit();
            GroupBox6.ResumeLayout(false);
            GroupBox6.PerformLayout();
            GroupBox7.ResumeLayout(false);
            GroupBox7.PerformLayout();
            GBoxRacetrack.ResumeLayout(false);
            GBoxRacetrack.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)NUDSputterSurf).EndInit();
            ResumeLayout(false);
        }

        private GroupBox _GBoxTransport;

        internal virtual GroupBox GBoxTransport
        {
            get
            {
                return _GBoxTransport;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _GBoxTransport = value;
            }
        }

        private GroupBox _GBoxSRIMfile;

        internal virtual GroupBox GBoxSRIMfile
        {
            get
            {
                return _GBoxSRIMfile;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _GBoxSRIMfile = value;
            }
        }

        private RadioButton _RButtonBack;

        internal virtual RadioButton RButtonBack
        {
            get
            {
                return _RButtonBack;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RButtonBack = value;
            }
        }

        private RadioButton _RButtonSputtered;

        internal virtual RadioButton RButtonSputtered
        {
            get
            {
                return _RButtonSputtered;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RButtonSputtered = value;
            }
        }

        private Button _ButtonSRIMBrowse;

        internal virtual Button ButtonSRIMBrowse
        {
            get
            {
                return _ButtonSRIMBrowse;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler value_Click = new EventHandler(ButtonSRIMBrowse_Click);
                if (_ButtonSRIMBrowse != null)
                {
                    _ButtonSRIMBrowse.Click -= value_Click;
                }

                _ButtonSRIMBrowse = value;
                if (_ButtonSRIMBrowse != null)
                {
                    _ButtonSRIMBrowse.Click += value_Click;
                }
            }
        }

        private Label _Label21;

        internal virtual Label Label21
        {
            get
            {
                return _Label21;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label21 = value;
            }
        }

        private TextBox _TBoxSRIMfile;

        internal virtual TextBox TBoxSRIMfile
        {
            get
            {
                return _TBoxSRIMfile;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TBoxSRIMfile = value;
            }
        }

        private Label _LabelSRIMfile;

        internal virtual Label LabelSRIMfile
        {
            get
            {
                return _LabelSRIMfile;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _LabelSRIMfile = value;
            }
        }

        private GroupBox _GroupBox8;

        internal virtual GroupBox GroupBox8
        {
            get
            {
                return _GroupBox8;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _GroupBox8 = value;
            }
        }

        private TextBox _TBoxMaxIonE;

        internal virtual TextBox TBoxMaxIonE
        {
            get
            {
                return _TBoxMaxIonE;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TBoxMaxIonE = value;
            }
        }

        private TextBox _TBoxUs;

        internal virtual TextBox TBoxUs
        {
            get
            {
                return _TBoxUs;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TBoxUs = value;
            }
        }

        private Label _LabelMaxIonE;

        internal virtual Label LabelMaxIonE
        {
            get
            {
                return _LabelMaxIonE;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _LabelMaxIonE = value;
            }
        }

        private Label _LabelUs;

        internal virtual Label LabelUs
        {
            get
            {
                return _LabelUs;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _LabelUs = value;
            }
        }

        private ComboBox _CboxEnergyDist;

        internal virtual ComboBox CboxEnergyDist
        {
            get
            {
                return _CboxEnergyDist;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler value_SelectedIndexChanged = new EventHandler(CboxEnergyDist_SelectedIndexChanged);
                if (_CboxEnergyDist != null)
                {
                    _CboxEnergyDist.SelectedIndexChanged -= value_SelectedIndexChanged;
                }

                _CboxEnergyDist = value;
                if (_CboxEnergyDist != null)
                {
                    _CboxEnergyDist.SelectedIndexChanged += value_SelectedIndexChanged;
                }
            }
        }

        private Label _Label24;

        internal virtual Label Label24
        {
            get
            {
                return _Label24;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label24 = value;
            }
        }

        private GroupBox _GroupBox5;

        internal virtual GroupBox GroupBox5
        {
            get
            {
                return _GroupBox5;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _GroupBox5 = value;
            }
        }

        private PictureBox _PictureBoxCoefEq;

        internal virtual PictureBox PictureBoxCoefEq
        {
            get
            {
                return _PictureBoxCoefEq;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _PictureBoxCoefEq = value;
            }
        }

        private Button _ButtonCoefBrowse;

        internal virtual Button ButtonCoefBrowse
        {
            get
            {
                return _ButtonCoefBrowse;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler value_Click = new EventHandler(ButtonCoefBrowse_Click);
                if (_ButtonCoefBrowse != null)
                {
                    _ButtonCoefBrowse.Click -= value_Click;
                }

                _ButtonCoefBrowse = value;
                if (_ButtonCoefBrowse != null)
                {
                    _ButtonCoefBrowse.Click += value_Click;
                }
            }
        }

        private TextBox _TBoxC5;

        internal virtual TextBox TBoxC5
        {
            get
            {
                return _TBoxC5;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TBoxC5 = value;
            }
        }

        private TextBox _TBoxC4;

        internal virtual TextBox TBoxC4
        {
            get
            {
                return _TBoxC4;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TBoxC4 = value;
            }
        }

        private TextBox _TBoxC3;

        internal virtual TextBox TBoxC3
        {
            get
            {
                return _TBoxC3;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TBoxC3 = value;
            }
        }

        private TextBox _TBoxC2;

        internal virtual TextBox TBoxC2
        {
            get
            {
                return _TBoxC2;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TBoxC2 = value;
            }
        }

        private TextBox _TBoxC1;

        internal virtual TextBox TBoxC1
        {
            get
            {
                return _TBoxC1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TBoxC1 = value;
            }
        }

        private TextBox _TBoxC0;

        internal virtual TextBox TBoxC0
        {
            get
            {
                return _TBoxC0;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TBoxC0 = value;
            }
        }

        private Label _LabelC5;

        internal virtual Label LabelC5
        {
            get
            {
                return _LabelC5;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _LabelC5 = value;
            }
        }

        private Label _LabelC4;

        internal virtual Label LabelC4
        {
            get
            {
                return _LabelC4;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _LabelC4 = value;
            }
        }

        private Label _LabelC3;

        internal virtual Label LabelC3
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

        private Label _LabelC2;

        internal virtual Label LabelC2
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

        private Label _LabelC1;

        internal virtual Label LabelC1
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

        private Label _LabelC0;

        internal virtual Label LabelC0
        {
            get
            {
                return _LabelC0;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _LabelC0 = value;
            }
        }

        private ComboBox _CBoxAngularDist;

        internal virtual ComboBox CBoxAngularDist
        {
            get
            {
                return _CBoxAngularDist;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler value_SelectedIndexChanged = new EventHandler(CBoxAngularDist_SelectedIndexChanged);
                if (_CBoxAngularDist != null)
                {
                    _CBoxAngularDist.SelectedIndexChanged -= value_SelectedIndexChanged;
                }

                _CBoxAngularDist = value;
                if (_CBoxAngularDist != null)
                {
                    _CBoxAngularDist.SelectedIndexChanged += value_SelectedIndexChanged;
                }
            }
        }

        private Label _Label20;

        internal virtual Label Label20
        {
            get
            {
                return _Label20;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label20 = value;
            }
        }

        private GroupBox _GroupBox6;

        internal virtual GroupBox GroupBox6
        {
            get
            {
                return _GroupBox6;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _GroupBox6 = value;
            }
        }

        private Label _LabelThermalisation;

        internal virtual Label LabelThermalisation
        {
            get
            {
                return _LabelThermalisation;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _LabelThermalisation = value;
            }
        }

        private TextBox _TBoxThermalisation;

        internal virtual TextBox TBoxThermalisation
        {
            get
            {
                return _TBoxThermalisation;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TBoxThermalisation = value;
            }
        }

        private CheckBox _CheckBoxDiffusion;

        internal virtual CheckBox CheckBoxDiffusion
        {
            get
            {
                return _CheckBoxDiffusion;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _CheckBoxDiffusion = value;
            }
        }

        private CheckBox _CheckBoxGasMotion;

        internal virtual CheckBox CheckBoxGasMotion
        {
            get
            {
                return _CheckBoxGasMotion;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler value_CheckedChanged = new EventHandler(CheckBoxGasMotion_CheckedChanged);
                if (_CheckBoxGasMotion != null)
                {
                    _CheckBoxGasMotion.CheckedChanged -= value_CheckedChanged;
                }

                _CheckBoxGasMotion = value;
                if (_CheckBoxGasMotion != null)
                {
                    _CheckBoxGasMotion.CheckedChanged += value_CheckedChanged;
                }
            }
        }

        private GroupBox _GroupBox7;

        internal virtual GroupBox GroupBox7
        {
            get
            {
                return _GroupBox7;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _GroupBox7 = value;
            }
        }

        private ComboBox _CBoxSpecified;

        internal virtual ComboBox CBoxSpecified
        {
            get
            {
                return _CBoxSpecified;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _CBoxSpecified = value;
            }
        }

        private ComboBox _CBoxCoulomb;

        internal virtual ComboBox CBoxCoulomb
        {
            get
            {
                return _CBoxCoulomb;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _CBoxCoulomb = value;
            }
        }

        private RadioButton _RButtonSpecified;

        internal virtual RadioButton RButtonSpecified
        {
            get
            {
                return _RButtonSpecified;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler value_CheckedChanged = new EventHandler(RButtonSpecified_CheckedChanged);
                if (_RButtonSpecified != null)
                {
                    _RButtonSpecified.CheckedChanged -= value_CheckedChanged;
                }

                _RButtonSpecified = value;
                if (_RButtonSpecified != null)
                {
                    _RButtonSpecified.CheckedChanged += value_CheckedChanged;
                }
            }
        }

        private RadioButton _RButtonCoulomb;

        internal virtual RadioButton RButtonCoulomb
        {
            get
            {
                return _RButtonCoulomb;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler value_CheckedChanged = new EventHandler(RButtonCoulomb_CheckedChanged);
                if (_RButtonCoulomb != null)
                {
                    _RButtonCoulomb.CheckedChanged -= value_CheckedChanged;
                }

                _RButtonCoulomb = value;
                if (_RButtonCoulomb != null)
                {
                    _RButtonCoulomb.CheckedChanged += value_CheckedChanged;
                }
            }
        }

        private GroupBox _GBoxRacetrack;

        internal virtual GroupBox GBoxRacetrack
        {
            get
            {
                return _GBoxRacetrack;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _GBoxRacetrack = value;
            }
        }

        private Label _Labelt0;

        internal virtual Label Labelt0
        {
            get
            {
                return _Labelt0;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Labelt0 = value;
            }
        }

        private Label _Labels0;

        internal virtual Label Labels0
        {
            get
            {
                return _Labels0;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Labels0 = value;
            }
        }

        private TextBox _TBoxt0;

        internal virtual TextBox TBoxt0
        {
            get
            {
                return _TBoxt0;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TBoxt0 = value;
            }
        }

        private TextBox _Tboxs0;

        internal virtual TextBox Tboxs0
        {
            get
            {
                return _Tboxs0;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Tboxs0 = value;
            }
        }

        private Label _LabelRTposition;

        internal virtual Label LabelRTposition
        {
            get
            {
                return _LabelRTposition;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _LabelRTposition = value;
            }
        }

        private NumericUpDown _NUDSputterSurf;

        internal virtual NumericUpDown NUDSputterSurf
        {
            get
            {
                return _NUDSputterSurf;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler value_Leave = new EventHandler(NUDSputterSurf_Leave);
                if (_NUDSputterSurf != null)
                {
                    _NUDSputterSurf.Leave -= value_Leave;
                }

                _NUDSputterSurf = value;
                if (_NUDSputterSurf != null)
                {
                    _NUDSputterSurf.Leave += value_Leave;
                }
            }
        }

        private Label _LabelSourceType;

        internal virtual Label LabelSourceType
        {
            get
            {
                return _LabelSourceType;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler value_TextChanged = new EventHandler(LabelSourceType_TextChanged);
                if (_LabelSourceType != null)
                {
                    _LabelSourceType.TextChanged -= value_TextChanged;
                }

                _LabelSourceType = value;
                if (_LabelSourceType != null)
                {
                    _LabelSourceType.TextChanged += value_TextChanged;
                }
            }
        }

        private Label _Label19;

        internal virtual Label Label19
        {
            get
            {
                return _Label19;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label19 = value;
            }
        }

        private TextBox _TBoxResCols;

        internal virtual TextBox TBoxResCols
        {
            get
            {
                return _TBoxResCols;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TBoxResCols = value;
            }
        }

        private TextBox _TBoxResRows;

        internal virtual TextBox TBoxResRows
        {
            get
            {
                return _TBoxResRows;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TBoxResRows = value;
            }
        }

        private Label _LabelResCols;

        internal virtual Label LabelResCols
        {
            get
            {
                return _LabelResCols;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _LabelResCols = value;
            }
        }

        private Label _LabelResRows;

        internal virtual Label LabelResRows
        {
            get
            {
                return _LabelResRows;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _LabelResRows = value;
            }
        }

        private Label _LabelResolution;

        internal virtual Label LabelResolution
        {
            get
            {
                return _LabelResolution;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _LabelResolution = value;
            }
        }

        private ComboBox _CBoxRacetrackType;

        internal virtual ComboBox CBoxRacetrackType
        {
            get
            {
                return _CBoxRacetrackType;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler value_SelectedIndexChanged = new EventHandler(CBoxRacetrackType_SelectedIndexChanged);
                if (_CBoxRacetrackType != null)
                {
                    _CBoxRacetrackType.SelectedIndexChanged -= value_SelectedIndexChanged;
                }

                _CBoxRacetrackType = value;
                if (_CBoxRacetrackType != null)
                {
                    _CBoxRacetrackType.SelectedIndexChanged += value_SelectedIndexChanged;
                }
            }
        }

        private TextBox _TBoxNsim;

        internal virtual TextBox TBoxNsim
        {
            get
            {
                return _TBoxNsim;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TBoxNsim = value;
            }
        }

        private Label _Label27;

        internal virtual Label Label27
        {
            get
            {
                return _Label27;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label27 = value;
            }
        }

        private Label _Label26;

        internal virtual Label Label26
        {
            get
            {
                return _Label26;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label26 = value;
            }
        }

        private Button _ButtonRacetrackFile;

        internal virtual Button ButtonRacetrackFile
        {
            get
            {
                return _ButtonRacetrackFile;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler value_Click = new EventHandler(ButtonRacetrackFile_Click);
                if (_ButtonRacetrackFile != null)
                {
                    _ButtonRacetrackFile.Click -= value_Click;
                }

                _ButtonRacetrackFile = value;
                if (_ButtonRacetrackFile != null)
                {
                    _ButtonRacetrackFile.Click += value_Click;
                }
            }
        }

        private TextBox _TBoxRacetrackFile;

        internal virtual TextBox TBoxRacetrackFile
        {
            get
            {
                return _TBoxRacetrackFile;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TBoxRacetrackFile = value;
            }
        }

        private Label _Label25;

        internal virtual Label Label25
        {
            get
            {
                return _Label25;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label25 = value;
            }
        }

        private Label _Label23;

        internal virtual Label Label23
        {
            get
            {
                return _Label23;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label23 = value;
            }
        }

        private Button _ButtonTargetElement;

        internal virtual Button ButtonTargetElement
        {
            get
            {
                return _ButtonTargetElement;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler value_Click = new EventHandler(ButtonTargetElement_Click);
                if (_ButtonTargetElement != null)
                {
                    _ButtonTargetElement.Click -= value_Click;
                }

                _ButtonTargetElement = value;
                if (_ButtonTargetElement != null)
                {
                    _ButtonTargetElement.Click += value_Click;
                }
            }
        }

        private Label _Label22;

        internal virtual Label Label22
        {
            get
            {
                return _Label22;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label22 = value;
            }
        }

        private TextBox _TBoxAutosave;

        internal virtual TextBox TBoxAutosave
        {
            get
            {
                return _TBoxAutosave;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TBoxAutosave = value;
            }
        }

        private Label _Label1;

        internal virtual Label Label1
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
    }
}
