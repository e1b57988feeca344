using Microsoft.VisualBasic.CompilerServices;
using System.Diagnostics;
using System.Collections.Generic;
using System;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
namespace simtra_gui
{
	[DesignerGenerated()]
	public partial class FormObjectGeometry : Form
	{

		//Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
		//Wird vom Windows Form-Designer benötigt.
		private System.ComponentModel.IContainer components;

		//ACHTUNG: Für den Windows Form-Designer ist die folgende Prozedur erforderlich.
		//Sie kann mit dem Windows Form-Designer bearbeitet werden.
		//Die Bearbeitung mit dem Code-Editor ist nicht möglich.
		[DebuggerStepThrough()]
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(FormObjectGeometry));
			this.ButtonAddObject = new System.Windows.Forms.Button();
			this.GBoxSurfPara = new System.Windows.Forms.GroupBox();
			this.NUDpsi = new System.Windows.Forms.NumericUpDown();
			this.NUDtheta = new System.Windows.Forms.NumericUpDown();
			this.NUDphi = new System.Windows.Forms.NumericUpDown();
			this.TboxPosZ = new System.Windows.Forms.TextBox();
			this.TBoxPosY = new System.Windows.Forms.TextBox();
			this.TBoxPosX = new System.Windows.Forms.TextBox();
			this.LabelPsi = new System.Windows.Forms.Label();
			this.LabelTheta = new System.Windows.Forms.Label();
			this.LabelPhi = new System.Windows.Forms.Label();
			this.LabelPosZ = new System.Windows.Forms.Label();
			this.LabelPosY = new System.Windows.Forms.Label();
			this.LabelPosX = new System.Windows.Forms.Label();
			this.TBoxSurfName = new System.Windows.Forms.TextBox();
			this.Label17 = new System.Windows.Forms.Label();
			this.ButtonAddSurf = new System.Windows.Forms.Button();
			this.TBoxInnerP2 = new System.Windows.Forms.TextBox();
			this.TBoxInnerP1 = new System.Windows.Forms.TextBox();
			this.TBoxOuterP2 = new System.Windows.Forms.TextBox();
			this.TBoxOuterP1 = new System.Windows.Forms.TextBox();
			this.CBoxInner = new System.Windows.Forms.ComboBox();
			this.CBoxOuter = new System.Windows.Forms.ComboBox();
			this.LabelInnerP2 = new System.Windows.Forms.Label();
			this.LabelInnerP1 = new System.Windows.Forms.Label();
			this.LabelInnerType = new System.Windows.Forms.Label();
			this.LabelOuterP2 = new System.Windows.Forms.Label();
			this.LabelOuterP1 = new System.Windows.Forms.Label();
			this.LabelOuterType = new System.Windows.Forms.Label();
			this.CBoxSurfType = new System.Windows.Forms.ComboBox();
			this.LabelSurfType = new System.Windows.Forms.Label();
			this.GroupBox1 = new System.Windows.Forms.GroupBox();
			this.CheckBoxSurfRefFrame = new System.Windows.Forms.CheckBox();
			this.Label18 = new System.Windows.Forms.Label();
			this.ButtonDelSurf = new System.Windows.Forms.Button();
			this.ButtonNewSurf = new System.Windows.Forms.Button();
			this.ContextMenuStripSurfType = new System.Windows.Forms.ContextMenuStrip(this.components);
			this.RectangleToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.CircleToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.CylinderToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.ConeToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.SphereToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.PerforatedCircleToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.CircWithRectHoleToolStripMenuItem1 = new System.Windows.Forms.ToolStripMenuItem();
			this.CircWithCircHoleToolStripMenuItem1 = new System.Windows.Forms.ToolStripMenuItem();
			this.PerforatedPlaneToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.RectWithRectHoleToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.RectWithCircHoleToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.TBoxObjectName = new System.Windows.Forms.TextBox();
			this.Label1 = new System.Windows.Forms.Label();
			this.ListBoxSurfaces = new System.Windows.Forms.ListBox();
			this.GBoxSurfPara.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)this.NUDpsi).BeginInit();
			((System.ComponentModel.ISupportInitialize)this.NUDtheta).BeginInit();
			((System.ComponentModel.ISupportInitialize)this.NUDphi).BeginInit();
			this.GroupBox1.SuspendLayout();
			this.ContextMenuStripSurfType.SuspendLayout();
			this.SuspendLayout();
			//
			//ButtonAddObject
			//
			this.ButtonAddObject.BackColor = System.Drawing.Color.FromArgb(0, 192, 0);
			this.ButtonAddObject.Font = new System.Drawing.Font("Microsoft Sans Serif", 13.8f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, Conversions.ToByte(0));
			this.ButtonAddObject.Location = new System.Drawing.Point(12, 269);
			this.ButtonAddObject.Name = "ButtonAddObject";
			this.ButtonAddObject.Size = new System.Drawing.Size(253, 101);
			this.ButtonAddObject.TabIndex = 8;
			this.ButtonAddObject.Text = "Add object";
			this.ButtonAddObject.UseVisualStyleBackColor = false;
			//
			//GBoxSurfPara
			//
			this.GBoxSurfPara.Controls.Add(this.NUDpsi);
			this.GBoxSurfPara.Controls.Add(this.NUDtheta);
			this.GBoxSurfPara.Controls.Add(this.NUDphi);
			this.GBoxSurfPara.Controls.Add(this.TboxPosZ);
			this.GBoxSurfPara.Controls.Add(this.TBoxPosY);
			this.GBoxSurfPara.Controls.Add(this.TBoxPosX);
			this.GBoxSurfPara.Controls.Add(this.LabelPsi);
			this.GBoxSurfPara.Controls.Add(this.LabelTheta);
			this.GBoxSurfPara.Controls.Add(this.LabelPhi);
			this.GBoxSurfPara.Controls.Add(this.LabelPosZ);
			this.GBoxSurfPara.Controls.Add(this.LabelPosY);
			this.GBoxSurfPara.Controls.Add(this.LabelPosX);
			this.GBoxSurfPara.Controls.Add(this.TBoxSurfName);
			this.GBoxSurfPara.Controls.Add(this.Label17);
			this.GBoxSurfPara.Controls.Add(this.ButtonAddSurf);
			this.GBoxSurfPara.Controls.Add(this.TBoxInnerP2);
			this.GBoxSurfPara.Controls.Add(this.TBoxInnerP1);
			this.GBoxSurfPara.Controls.Add(this.TBoxOuterP2);
			this.GBoxSurfPara.Controls.Add(this.TBoxOuterP1);
			this.GBoxSurfPara.Controls.Add(this.CBoxInner);
			this.GBoxSurfPara.Controls.Add(this.CBoxOuter);
			this.GBoxSurfPara.Controls.Add(this.LabelInnerP2);
			this.GBoxSurfPara.Controls.Add(this.LabelInnerP1);
			this.GBoxSurfPara.Controls.Add(this.LabelInnerType);
			this.GBoxSurfPara.Controls.Add(this.LabelOuterP2);
			this.GBoxSurfPara.Controls.Add(this.LabelOuterP1);
			this.GBoxSurfPara.Controls.Add(this.LabelOuterType);
			this.GBoxSurfPara.Controls.Add(this.CBoxSurfType);
			this.GBoxSurfPara.Controls.Add(this.LabelSurfType);
			this.GBoxSurfPara.Location = new System.Drawing.Point(271, 12);
			this.GBoxSurfPara.Name = "GBoxSurfPara";
			this.GBoxSurfPara.Size = new System.Drawing.Size(355, 357);
			this.GBoxSurfPara.TabIndex = 7;
			this.GBoxSurfPara.TabStop = false;
			this.GBoxSurfPara.Text = "Selected surface geometry";
			//
			//NUDpsi
			//
			this.NUDpsi.DecimalPlaces = 2;
			this.NUDpsi.Increment = new decimal(new int[] {
				10,
				0,
				0,
				0
			});
			this.NUDpsi.Location = new System.Drawing.Point(221, 175);
			this.NUDpsi.Maximum = new decimal(new int[] {
				180,
				0,
				0,
				0
			});
			this.NUDpsi.Minimum = new decimal(new int[] {
				180,
				0,
				0,
				int.MinValue
			});
			this.NUDpsi.Name = "NUDpsi";
			this.NUDpsi.Size = new System.Drawing.Size(64, 22);
			this.NUDpsi.TabIndex = 50;
			//
			//NUDtheta
			//
			this.NUDtheta.DecimalPlaces = 2;
			this.NUDtheta.Increment = new decimal(new int[] {
				10,
				0,
				0,
				0
			});
			this.NUDtheta.Location = new System.Drawing.Point(221, 145);
			this.NUDtheta.Maximum = new decimal(new int[] {
				180,
				0,
				0,
				0
			});
			this.NUDtheta.Minimum = new decimal(new int[] {
				180,
				0,
				0,
				int.MinValue
			});
			this.NUDtheta.Name = "NUDtheta";
			this.NUDtheta.Size = new System.Drawing.Size(64, 22);
			this.NUDtheta.TabIndex = 48;
			//
			//NUDphi
			//
			this.NUDphi.DecimalPlaces = 2;
			this.NUDphi.Increment = new decimal(new int[] {
				10,
				0,
				0,
				0
			});
			this.NUDphi.Location = new System.Drawing.Point(221, 117);
			this.NUDphi.Maximum = new decimal(new int[] {
				180,
				0,
				0,
				0
			});
			this.NUDphi.Minimum = new decimal(new int[] {
				180,
				0,
				0,
				int.MinValue
			});
			this.NUDphi.Name = "NUDphi";
			this.NUDphi.Size = new System.Drawing.Size(64, 22);
			this.NUDphi.TabIndex = 47;
			//
			//TboxPosZ
			//
			this.TboxPosZ.Location = new System.Drawing.Point(74, 175);
			this.TboxPosZ.Name = "TboxPosZ";
			this.TboxPosZ.Size = new System.Drawing.Size(77, 22);
			this.TboxPosZ.TabIndex = 46;
			this.TboxPosZ.Text = "0";
			//
			//TBoxPosY
			//
			this.TBoxPosY.Location = new System.Drawing.Point(74, 145);
			this.TBoxPosY.Name = "TBoxPosY";
			this.TBoxPosY.Size = new System.Drawing.Size(77, 22);
			this.TBoxPosY.TabIndex = 45;
			this.TBoxPosY.Text = "0";
			//
			//TBoxPosX
			//
			this.TBoxPosX.Location = new System.Drawing.Point(74, 117);
			this.TBoxPosX.Name = "TBoxPosX";
			this.TBoxPosX.Size = new System.Drawing.Size(77, 22);
			this.TBoxPosX.TabIndex = 44;
			this.TBoxPosX.Text = "0";
			//
			//LabelPsi
			//
			this.LabelPsi.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right;
			this.LabelPsi.AutoSize = true;
			this.LabelPsi.Font = new System.Drawing.Font("Symbol", 7.8f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, Conversions.ToByte(2));
			this.LabelPsi.Location = new System.Drawing.Point(179, 178);
			this.LabelPsi.Name = "LabelPsi";
			this.LabelPsi.Size = new System.Drawing.Size(36, 17);
			this.LabelPsi.TabIndex = 53;
			this.LabelPsi.Text = "y(°):";
			this.LabelPsi.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			//
			//LabelTheta
			//
			this.LabelTheta.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right;
			this.LabelTheta.AutoSize = true;
			this.LabelTheta.Font = new System.Drawing.Font("Symbol", 7.8f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, Conversions.ToByte(2));
			this.LabelTheta.Location = new System.Drawing.Point(178, 148);
			this.LabelTheta.Name = "LabelTheta";
			this.LabelTheta.Size = new System.Drawing.Size(37, 17);
			this.LabelTheta.TabIndex = 54;
			this.LabelTheta.Text = "q (°):";
			this.LabelTheta.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			//
			//LabelPhi
			//
			this.LabelPhi.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right;
			this.LabelPhi.AutoSize = true;
			this.LabelPhi.Font = new System.Drawing.Font("Symbol", 7.8f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, Conversions.ToByte(2));
			this.LabelPhi.Location = new System.Drawing.Point(177, 120);
			this.LabelPhi.Name = "LabelPhi";
			this.LabelPhi.Size = new System.Drawing.Size(38, 17);
			this.LabelPhi.TabIndex = 55;
			this.LabelPhi.Text = "j (°):";
			this.LabelPhi.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			//
			//LabelPosZ
			//
			this.LabelPosZ.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right;
			this.LabelPosZ.AutoSize = true;
			this.LabelPosZ.ForeColor = System.Drawing.Color.Blue;
			this.LabelPosZ.Location = new System.Drawing.Point(25, 178);
			this.LabelPosZ.Name = "LabelPosZ";
			this.LabelPosZ.Size = new System.Drawing.Size(44, 17);
			this.LabelPosZ.TabIndex = 52;
			this.LabelPosZ.Text = "z (m):";
			this.LabelPosZ.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			//
			//LabelPosY
			//
			this.LabelPosY.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right;
			this.LabelPosY.AutoSize = true;
			this.LabelPosY.ForeColor = System.Drawing.Color.Green;
			this.LabelPosY.Location = new System.Drawing.Point(25, 148);
			this.LabelPosY.Name = "LabelPosY";
			this.LabelPosY.Size = new System.Drawing.Size(44, 17);
			this.LabelPosY.TabIndex = 51;
			this.LabelPosY.Text = "y (m):";
			this.LabelPosY.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			//
			//LabelPosX
			//
			this.LabelPosX.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right;
			this.LabelPosX.AutoSize = true;
			this.LabelPosX.ForeColor = System.Drawing.Color.Red;
			this.LabelPosX.Location = new System.Drawing.Point(25, 120);
			this.LabelPosX.Name = "LabelPosX";
			this.LabelPosX.Size = new System.Drawing.Size(43, 17);
			this.LabelPosX.TabIndex = 49;
			this.LabelPosX.Text = "x (m):";
			this.LabelPosX.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			//
			//TBoxSurfName
			//
			this.TBoxSurfName.Location = new System.Drawing.Point(61, 41);
			this.TBoxSurfName.Name = "TBoxSurfName";
			this.TBoxSurfName.Size = new System.Drawing.Size(172, 22);
			this.TBoxSurfName.TabIndex = 43;
			//
			//Label17
			//
			this.Label17.AutoSize = true;
			this.Label17.Location = new System.Drawing.Point(6, 44);
			this.Label17.Name = "Label17";
			this.Label17.Size = new System.Drawing.Size(49, 17);
			this.Label17.TabIndex = 42;
			this.Label17.Text = "Name:";
			//
			//ButtonAddSurf
			//
			this.ButtonAddSurf.Enabled = false;
			this.ButtonAddSurf.Location = new System.Drawing.Point(242, 41);
			this.ButtonAddSurf.Name = "ButtonAddSurf";
			this.ButtonAddSurf.Size = new System.Drawing.Size(100, 52);
			this.ButtonAddSurf.TabIndex = 7;
			this.ButtonAddSurf.Text = "Add surface";
			this.ButtonAddSurf.UseVisualStyleBackColor = true;
			this.ButtonAddSurf.Visible = false;
			//
			//TBoxInnerP2
			//
			this.TBoxInnerP2.Location = new System.Drawing.Point(267, 316);
			this.TBoxInnerP2.Name = "TBoxInnerP2";
			this.TBoxInnerP2.Size = new System.Drawing.Size(75, 22);
			this.TBoxInnerP2.TabIndex = 41;
			this.TBoxInnerP2.Text = "0";
			//
			//TBoxInnerP1
			//
			this.TBoxInnerP1.Location = new System.Drawing.Point(168, 316);
			this.TBoxInnerP1.Name = "TBoxInnerP1";
			this.TBoxInnerP1.Size = new System.Drawing.Size(75, 22);
			this.TBoxInnerP1.TabIndex = 40;
			this.TBoxInnerP1.Text = "0";
			//
			//TBoxOuterP2
			//
			this.TBoxOuterP2.Location = new System.Drawing.Point(267, 254);
			this.TBoxOuterP2.Name = "TBoxOuterP2";
			this.TBoxOuterP2.Size = new System.Drawing.Size(75, 22);
			this.TBoxOuterP2.TabIndex = 39;
			this.TBoxOuterP2.Text = "0";
			//
			//TBoxOuterP1
			//
			this.TBoxOuterP1.Location = new System.Drawing.Point(171, 254);
			this.TBoxOuterP1.Name = "TBoxOuterP1";
			this.TBoxOuterP1.Size = new System.Drawing.Size(75, 22);
			this.TBoxOuterP1.TabIndex = 38;
			this.TBoxOuterP1.Text = "0";
			//
			//CBoxInner
			//
			this.CBoxInner.Enabled = false;
			this.CBoxInner.FormattingEnabled = true;
			this.CBoxInner.Items.AddRange(new object[] {
				"Rectangle",
				"Circle"
			});
			this.CBoxInner.Location = new System.Drawing.Point(28, 316);
			this.CBoxInner.Name = "CBoxInner";
			this.CBoxInner.Size = new System.Drawing.Size(121, 24);
			this.CBoxInner.TabIndex = 37;
			//
			//CBoxOuter
			//
			this.CBoxOuter.Enabled = false;
			this.CBoxOuter.FormattingEnabled = true;
			this.CBoxOuter.Items.AddRange(new object[] {
				"Rectangle",
				"Circle"
			});
			this.CBoxOuter.Location = new System.Drawing.Point(28, 254);
			this.CBoxOuter.Name = "CBoxOuter";
			this.CBoxOuter.Size = new System.Drawing.Size(121, 24);
			this.CBoxOuter.TabIndex = 36;
			//
			//LabelInnerP2
			//
			this.LabelInnerP2.AutoSize = true;
			this.LabelInnerP2.Location = new System.Drawing.Point(264, 294);
			this.LabelInnerP2.Name = "LabelInnerP2";
			this.LabelInnerP2.Size = new System.Drawing.Size(61, 17);
			this.LabelInnerP2.TabIndex = 35;
			this.LabelInnerP2.Text = "InnerP2:";
			//
			//LabelInnerP1
			//
			this.LabelInnerP1.AutoSize = true;
			this.LabelInnerP1.Location = new System.Drawing.Point(165, 294);
			this.LabelInnerP1.Name = "LabelInnerP1";
			this.LabelInnerP1.Size = new System.Drawing.Size(61, 17);
			this.LabelInnerP1.TabIndex = 34;
			this.LabelInnerP1.Text = "InnerP1:";
			//
			//LabelInnerType
			//
			this.LabelInnerType.AutoSize = true;
			this.LabelInnerType.Location = new System.Drawing.Point(25, 294);
			this.LabelInnerType.Name = "LabelInnerType";
			this.LabelInnerType.Size = new System.Drawing.Size(104, 17);
			this.LabelInnerType.TabIndex = 33;
			this.LabelInnerType.Text = "Inner boundary";
			//
			//LabelOuterP2
			//
			this.LabelOuterP2.AutoSize = true;
			this.LabelOuterP2.Location = new System.Drawing.Point(264, 234);
			this.LabelOuterP2.Name = "LabelOuterP2";
			this.LabelOuterP2.Size = new System.Drawing.Size(61, 17);
			this.LabelOuterP2.TabIndex = 32;
			this.LabelOuterP2.Text = "OuterP2";
			//
			//LabelOuterP1
			//
			this.LabelOuterP1.AutoSize = true;
			this.LabelOuterP1.Location = new System.Drawing.Point(168, 234);
			this.LabelOuterP1.Name = "LabelOuterP1";
			this.LabelOuterP1.Size = new System.Drawing.Size(65, 17);
			this.LabelOuterP1.TabIndex = 31;
			this.LabelOuterP1.Text = "OuterP1:";
			//
			//LabelOuterType
			//
			this.LabelOuterType.AutoSize = true;
			this.LabelOuterType.Location = new System.Drawing.Point(25, 234);
			this.LabelOuterType.Name = "LabelOuterType";
			this.LabelOuterType.Size = new System.Drawing.Size(112, 17);
			this.LabelOuterType.TabIndex = 30;
			this.LabelOuterType.Text = "Outer boundary:";
			//
			//CBoxSurfType
			//
			this.CBoxSurfType.Enabled = false;
			this.CBoxSurfType.FormattingEnabled = true;
			this.CBoxSurfType.Items.AddRange(new object[] {
				"Rectangle",
				"Circle",
				"Perforated plane",
				"Cylinder",
				"Cone",
				"Sphere"
			});
			this.CBoxSurfType.Location = new System.Drawing.Point(61, 69);
			this.CBoxSurfType.Name = "CBoxSurfType";
			this.CBoxSurfType.Size = new System.Drawing.Size(172, 24);
			this.CBoxSurfType.TabIndex = 1;
			//
			//LabelSurfType
			//
			this.LabelSurfType.AutoSize = true;
			this.LabelSurfType.Location = new System.Drawing.Point(11, 72);
			this.LabelSurfType.Name = "LabelSurfType";
			this.LabelSurfType.Size = new System.Drawing.Size(44, 17);
			this.LabelSurfType.TabIndex = 0;
			this.LabelSurfType.Text = "Type:";
			//
			//GroupBox1
			//
			this.GroupBox1.Controls.Add(this.CheckBoxSurfRefFrame);
			this.GroupBox1.Controls.Add(this.Label18);
			this.GroupBox1.Controls.Add(this.ButtonDelSurf);
			this.GroupBox1.Controls.Add(this.ButtonNewSurf);
			this.GroupBox1.Controls.Add(this.TBoxObjectName);
			this.GroupBox1.Controls.Add(this.Label1);
			this.GroupBox1.Controls.Add(this.ListBoxSurfaces);
			this.GroupBox1.Location = new System.Drawing.Point(12, 12);
			this.GroupBox1.Name = "GroupBox1";
			this.GroupBox1.Size = new System.Drawing.Size(253, 251);
			this.GroupBox1.TabIndex = 6;
			this.GroupBox1.TabStop = false;
			this.GroupBox1.Text = "Object parameters";
			//
			//CheckBoxSurfRefFrame
			//
			this.CheckBoxSurfRefFrame.AutoSize = true;
			this.CheckBoxSurfRefFrame.Location = new System.Drawing.Point(10, 224);
			this.CheckBoxSurfRefFrame.Name = "CheckBoxSurfRefFrame";
			this.CheckBoxSurfRefFrame.Size = new System.Drawing.Size(220, 21);
			this.CheckBoxSurfRefFrame.TabIndex = 44;
			this.CheckBoxSurfRefFrame.Text = "Show surface reference frame";
			this.CheckBoxSurfRefFrame.UseVisualStyleBackColor = true;
			this.CheckBoxSurfRefFrame.Visible = false;
			//
			//Label18
			//
			this.Label18.AutoSize = true;
			this.Label18.Location = new System.Drawing.Point(111, 81);
			this.Label18.Name = "Label18";
			this.Label18.Size = new System.Drawing.Size(68, 17);
			this.Label18.TabIndex = 7;
			this.Label18.Text = "Surfaces:";
			//
			//ButtonDelSurf
			//
			this.ButtonDelSurf.Location = new System.Drawing.Point(9, 162);
			this.ButtonDelSurf.Name = "ButtonDelSurf";
			this.ButtonDelSurf.Size = new System.Drawing.Size(99, 55);
			this.ButtonDelSurf.TabIndex = 6;
			this.ButtonDelSurf.Text = "Delete surface";
			this.ButtonDelSurf.UseVisualStyleBackColor = true;
			//
			//ButtonNewSurf
			//
			this.ButtonNewSurf.ContextMenuStrip = this.ContextMenuStripSurfType;
			this.ButtonNewSurf.Image = global::simtra_gui.My.Resources.Resources.downarrow1;
			this.ButtonNewSurf.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.ButtonNewSurf.Location = new System.Drawing.Point(9, 101);
			this.ButtonNewSurf.Name = "ButtonNewSurf";
			this.ButtonNewSurf.Size = new System.Drawing.Size(99, 55);
			this.ButtonNewSurf.TabIndex = 5;
			this.ButtonNewSurf.Text = "New \r\nsurface";
			this.ButtonNewSurf.UseVisualStyleBackColor = true;
			//
			//ContextMenuStripSurfType
			//
			this.ContextMenuStripSurfType.ImageScalingSize = new System.Drawing.Size(20, 20);
			this.ContextMenuStripSurfType.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
				this.RectangleToolStripMenuItem,
				this.CircleToolStripMenuItem,
				this.CylinderToolStripMenuItem,
				this.ConeToolStripMenuItem,
				this.SphereToolStripMenuItem,
				this.PerforatedCircleToolStripMenuItem,
				this.PerforatedPlaneToolStripMenuItem
			});
			this.ContextMenuStripSurfType.Name = "ContextMenuStripSurfType";
			this.ContextMenuStripSurfType.Size = new System.Drawing.Size(219, 172);
			//
			//RectangleToolStripMenuItem
			//
			this.RectangleToolStripMenuItem.Name = "RectangleToolStripMenuItem";
			this.RectangleToolStripMenuItem.Size = new System.Drawing.Size(218, 24);
			this.RectangleToolStripMenuItem.Text = "Rectangle";
			//
			//CircleToolStripMenuItem
			//
			this.CircleToolStripMenuItem.Name = "CircleToolStripMenuItem";
			this.CircleToolStripMenuItem.Size = new System.Drawing.Size(218, 24);
			this.CircleToolStripMenuItem.Text = "Circle";
			//
			//CylinderToolStripMenuItem
			//
			this.CylinderToolStripMenuItem.Name = "CylinderToolStripMenuItem";
			this.CylinderToolStripMenuItem.Size = new System.Drawing.Size(218, 24);
			this.CylinderToolStripMenuItem.Text = "Cylinder";
			//
			//ConeToolStripMenuItem
			//
			this.ConeToolStripMenuItem.Name = "ConeToolStripMenuItem";
			this.ConeToolStripMenuItem.Size = new System.Drawing.Size(218, 24);
			this.ConeToolStripMenuItem.Text = "Cone";
			//
			//SphereToolStripMenuItem
			//
			this.SphereToolStripMenuItem.Name = "SphereToolStripMenuItem";
			this.SphereToolStripMenuItem.Size = new System.Drawing.Size(218, 24);
			this.SphereToolStripMenuItem.Text = "Sphere";
			//
			//PerforatedCircleToolStripMenuItem
			//
			this.PerforatedCircleToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
				this.CircWithRectHoleToolStripMenuItem1,
				this.CircWithCircHoleToolStripMenuItem1
			});
			this.PerforatedCircleToolStripMenuItem.Name = "PerforatedCircleToolStripMenuItem";
			this.PerforatedCircleToolStripMenuItem.Size = new System.Drawing.Size(218, 24);
			this.PerforatedCircleToolStripMenuItem.Text = "Perforated Circle";
			//
			//CircWithRectHoleToolStripMenuItem1
			//
			this.CircWithRectHoleToolStripMenuItem1.Name = "CircWithRectHoleToolStripMenuItem1";
			this.CircWithRectHoleToolStripMenuItem1.Size = new System.Drawing.Size(190, 24);
			this.CircWithRectHoleToolStripMenuItem1.Text = "Rectangular hole";
			//
			//CircWithCircHoleToolStripMenuItem1
			//
			this.CircWithCircHoleToolStripMenuItem1.Name = "CircWithCircHoleToolStripMenuItem1";
			this.CircWithCircHoleToolStripMenuItem1.Size = new System.Drawing.Size(190, 24);
			this.CircWithCircHoleToolStripMenuItem1.Text = "Circular hole";
			//
			//PerforatedPlaneToolStripMenuItem
			//
			this.PerforatedPlaneToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
				this.RectWithRectHoleToolStripMenuItem,
				this.RectWithCircHoleToolStripMenuItem
			});
			this.PerforatedPlaneToolStripMenuItem.Name = "PerforatedPlaneToolStripMenuItem";
			this.PerforatedPlaneToolStripMenuItem.Size = new System.Drawing.Size(218, 24);
			this.PerforatedPlaneToolStripMenuItem.Text = "Perforated Rectangle";
			//
			//RectWithRectHoleToolStripMenuItem
			//
			this.RectWithRectHoleToolStripMenuItem.Name = "RectWithRectHoleToolStripMenuItem";
			this.RectWithRectHoleToolStripMenuItem.Size = new System.Drawing.Size(190, 24);
			this.RectWithRectHoleToolStripMenuItem.Text = "Rectangular hole";
			//
			//RectWithCircHoleToolStripMenuItem
			//
			this.RectWithCircHoleToolStripMenuItem.Name = "RectWithCircHoleToolStripMenuItem";
			this.RectWithCircHoleToolStripMenuItem.Size = new System.Drawing.Size(190, 24);
			this.RectWithCircHoleToolStripMenuItem.Text = "Circular hole";
			//
			//TBoxObjectName
			//
			this.TBoxObjectName.Location = new System.Drawing.Point(61, 41);
			this.TBoxObjectName.Name = "TBoxObjectName";
			this.TBoxObjectName.Size = new System.Drawing.Size(186, 22);
			this.TBoxObjectName.TabIndex = 4;
			//
			//Label1
			//
			this.Label1.AutoSize = true;
			this.Label1.Location = new System.Drawing.Point(6, 41);
			this.Label1.Name = "Label1";
			this.Label1.Size = new System.Drawing.Size(49, 17);
			this.Label1.TabIndex = 3;
			this.Label1.Text = "Name:";
			//
			//ListBoxSurfaces
			//
			this.ListBoxSurfaces.FormattingEnabled = true;
			this.ListBoxSurfaces.ItemHeight = 16;
			this.ListBoxSurfaces.Location = new System.Drawing.Point(114, 101);
			this.ListBoxSurfaces.Name = "ListBoxSurfaces";
			this.ListBoxSurfaces.Size = new System.Drawing.Size(133, 116);
			this.ListBoxSurfaces.TabIndex = 2;
			//
			//FormObjectGeometry
			//
			this.AutoScaleDimensions = new System.Drawing.SizeF(8f, 16f);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.ClientSize = new System.Drawing.Size(643, 383);
			this.Controls.Add(this.ButtonAddObject);
			this.Controls.Add(this.GBoxSurfPara);
			this.Controls.Add(this.GroupBox1);
			this.Icon = (System.Drawing.Icon)resources.GetObject("$this.Icon");
			this.Name = "FormObjectGeometry";
			this.Text = "FormObjectGeometry";
			this.GBoxSurfPara.ResumeLayout(false);
			this.GBoxSurfPara.PerformLayout();
			((System.ComponentModel.ISupportInitialize)this.NUDpsi).EndInit();
			((System.ComponentModel.ISupportInitialize)this.NUDtheta).EndInit();
			((System.ComponentModel.ISupportInitialize)this.NUDphi).EndInit();
			this.GroupBox1.ResumeLayout(false);
			this.GroupBox1.PerformLayout();
			this.ContextMenuStripSurfType.ResumeLayout(false);
			this.ResumeLayout(false);

		}

		private Button _ButtonAddObject;

		internal virtual Button ButtonAddObject
		{
			get { return _ButtonAddObject; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler EventHandler = ButtonAddObject_Click;
				Button tempButtonAddObject = _ButtonAddObject;
				if (tempButtonAddObject != null)
				{
					tempButtonAddObject.Click -= EventHandler;
				}

				_ButtonAddObject = value;
				tempButtonAddObject = _ButtonAddObject;
				if (tempButtonAddObject != null)
				{
					tempButtonAddObject.Click += EventHandler;
				}
			}
		}

		private GroupBox _GBoxSurfPara;

		internal virtual GroupBox GBoxSurfPara
		{
			get { return _GBoxSurfPara; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _GBoxSurfPara = value; }
		}

		private TextBox _TBoxSurfName;

		internal virtual TextBox TBoxSurfName
		{
			get { return _TBoxSurfName; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler EventHandler = TBoxSurfName_leave;
				TextBox tempTBoxSurfName = _TBoxSurfName;
				if (tempTBoxSurfName != null)
				{
					tempTBoxSurfName.Leave -= EventHandler;
				}

				_TBoxSurfName = value;
				tempTBoxSurfName = _TBoxSurfName;
				if (tempTBoxSurfName != null)
				{
					tempTBoxSurfName.Leave += EventHandler;
				}
			}
		}

		private Label _Label17;

		internal virtual Label Label17
		{
			get { return _Label17; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label17 = value; }
		}

		private Button _ButtonAddSurf;

		internal virtual Button ButtonAddSurf
		{
			get { return _ButtonAddSurf; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler EventHandler = ButtonAddSurf_Click;
				Button tempButtonAddSurf = _ButtonAddSurf;
				if (tempButtonAddSurf != null)
				{
					tempButtonAddSurf.Click -= EventHandler;
				}

				_ButtonAddSurf = value;
				tempButtonAddSurf = _ButtonAddSurf;
				if (tempButtonAddSurf != null)
				{
					tempButtonAddSurf.Click += EventHandler;
				}
			}
		}

		private TextBox _TBoxInnerP2;

		internal virtual TextBox TBoxInnerP2
		{
			get { return _TBoxInnerP2; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler EventHandler = TBoxInnerP2_Leave;
				EventHandler EventHandler1 = TBoxInnerP2_TextChanged;
				TextBox tempTBoxInnerP = _TBoxInnerP2;
				if (tempTBoxInnerP != null)
				{
					tempTBoxInnerP.Leave -= EventHandler;
					tempTBoxInnerP.TextChanged -= EventHandler1;
				}

				_TBoxInnerP2 = value;
				tempTBoxInnerP = _TBoxInnerP2;
				if (tempTBoxInnerP != null)
				{
					tempTBoxInnerP.Leave += EventHandler;
					tempTBoxInnerP.TextChanged += EventHandler1;
				}
			}
		}

		private TextBox _TBoxInnerP1;

		internal virtual TextBox TBoxInnerP1
		{
			get { return _TBoxInnerP1; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler EventHandler = TBoxInnerP1_Leave;
				TextBox tempTBoxInnerP = _TBoxInnerP1;
				if (tempTBoxInnerP != null)
				{
					tempTBoxInnerP.Leave -= EventHandler;
				}

				_TBoxInnerP1 = value;
				tempTBoxInnerP = _TBoxInnerP1;
				if (tempTBoxInnerP != null)
				{
					tempTBoxInnerP.Leave += EventHandler;
				}
			}
		}

		private TextBox _TBoxOuterP2;

		internal virtual TextBox TBoxOuterP2
		{
			get { return _TBoxOuterP2; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler EventHandler = TBoxOuterP2_Leave;
				EventHandler EventHandler1 = TBoxOuterP2_TextChanged;
				TextBox tempTBoxOuterP = _TBoxOuterP2;
				if (tempTBoxOuterP != null)
				{
					tempTBoxOuterP.Leave -= EventHandler;
					tempTBoxOuterP.TextChanged -= EventHandler1;
				}

				_TBoxOuterP2 = value;
				tempTBoxOuterP = _TBoxOuterP2;
				if (tempTBoxOuterP != null)
				{
					tempTBoxOuterP.Leave += EventHandler;
					tempTBoxOuterP.TextChanged += EventHandler1;
				}
			}
		}

		private TextBox _TBoxOuterP1;

		internal virtual TextBox TBoxOuterP1
		{
			get { return _TBoxOuterP1; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler EventHandler = TBoxOuterP1_Leave;
				TextBox tempTBoxOuterP = _TBoxOuterP1;
				if (tempTBoxOuterP != null)
				{
					tempTBoxOuterP.Leave -= EventHandler;
				}

				_TBoxOuterP1 = value;
				tempTBoxOuterP = _TBoxOuterP1;
				if (tempTBoxOuterP != null)
				{
					tempTBoxOuterP.Leave += EventHandler;
				}
			}
		}

		private ComboBox _CBoxInner;

		internal virtual ComboBox CBoxInner
		{
			get { return _CBoxInner; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler EventHandler = CBoxInner_SelectedIndexChanged;
				ComboBox tempCBoxInner = _CBoxInner;
				if (tempCBoxInner != null)
				{
					tempCBoxInner.SelectedIndexChanged -= EventHandler;
				}

				_CBoxInner = value;
				tempCBoxInner = _CBoxInner;
				if (tempCBoxInner != null)
				{
					tempCBoxInner.SelectedIndexChanged += EventHandler;
				}
			}
		}

		private ComboBox _CBoxOuter;

		internal virtual ComboBox CBoxOuter
		{
			get { return _CBoxOuter; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler EventHandler = CBoxOuter_SelectedIndexChanged;
				ComboBox tempCBoxOuter = _CBoxOuter;
				if (tempCBoxOuter != null)
				{
					tempCBoxOuter.SelectedIndexChanged -= EventHandler;
				}

				_CBoxOuter = value;
				tempCBoxOuter = _CBoxOuter;
				if (tempCBoxOuter != null)
				{
					tempCBoxOuter.SelectedIndexChanged += EventHandler;
				}
			}
		}

		private Label _LabelInnerP2;

		internal virtual Label LabelInnerP2
		{
			get { return _LabelInnerP2; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _LabelInnerP2 = value; }
		}

		private Label _LabelInnerP1;

		internal virtual Label LabelInnerP1
		{
			get { return _LabelInnerP1; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _LabelInnerP1 = value; }
		}

		private Label _LabelInnerType;

		internal virtual Label LabelInnerType
		{
			get { return _LabelInnerType; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _LabelInnerType = value; }
		}

		private Label _LabelOuterP2;

		internal virtual Label LabelOuterP2
		{
			get { return _LabelOuterP2; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _LabelOuterP2 = value; }
		}

		private Label _LabelOuterP1;

		internal virtual Label LabelOuterP1
		{
			get { return _LabelOuterP1; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _LabelOuterP1 = value; }
		}

		private Label _LabelOuterType;

		internal virtual Label LabelOuterType
		{
			get { return _LabelOuterType; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _LabelOuterType = value; }
		}

		private ComboBox _CBoxSurfType;

		internal virtual ComboBox CBoxSurfType
		{
			get { return _CBoxSurfType; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _CBoxSurfType = value; }
		}

		private Label _LabelSurfType;

		internal virtual Label LabelSurfType
		{
			get { return _LabelSurfType; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _LabelSurfType = value; }
		}

		private GroupBox _GroupBox1;

		internal virtual GroupBox GroupBox1
		{
			get { return _GroupBox1; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _GroupBox1 = value; }
		}

		private CheckBox _CheckBoxSurfRefFrame;

		internal virtual CheckBox CheckBoxSurfRefFrame
		{
			get { return _CheckBoxSurfRefFrame; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler EventHandler = CheckBoxSurfRefFrame_CheckedChanged;
				CheckBox tempCheckBoxSurfRefFrame = _CheckBoxSurfRefFrame;
				if (tempCheckBoxSurfRefFrame != null)
				{
					tempCheckBoxSurfRefFrame.CheckedChanged -= EventHandler;
				}

				_CheckBoxSurfRefFrame = value;
				tempCheckBoxSurfRefFrame = _CheckBoxSurfRefFrame;
				if (tempCheckBoxSurfRefFrame != null)
				{
					tempCheckBoxSurfRefFrame.CheckedChanged += EventHandler;
				}
			}
		}

		private Label _Label18;

		internal virtual Label Label18
		{
			get { return _Label18; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label18 = value; }
		}

		private Button _ButtonDelSurf;

		internal virtual Button ButtonDelSurf
		{
			get { return _ButtonDelSurf; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler EventHandler = ButtonDelSurf_Click;
				Button tempButtonDelSurf = _ButtonDelSurf;
				if (tempButtonDelSurf != null)
				{
					tempButtonDelSurf.Click -= EventHandler;
				}

				_ButtonDelSurf = value;
				tempButtonDelSurf = _ButtonDelSurf;
				if (tempButtonDelSurf != null)
				{
					tempButtonDelSurf.Click += EventHandler;
				}
			}
		}

		private Button _ButtonNewSurf;

		internal virtual Button ButtonNewSurf
		{
			get { return _ButtonNewSurf; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler EventHandler = ButtonNewSurf_Click;
				Button tempButtonNewSurf = _ButtonNewSurf;
				if (tempButtonNewSurf != null)
				{
					tempButtonNewSurf.Click -= EventHandler;
				}

				_ButtonNewSurf = value;
				tempButtonNewSurf = _ButtonNewSurf;
				if (tempButtonNewSurf != null)
				{
					tempButtonNewSurf.Click += EventHandler;
				}
			}
		}

		private TextBox _TBoxObjectName;

		internal virtual TextBox TBoxObjectName
		{
			get { return _TBoxObjectName; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _TBoxObjectName = value; }
		}

		private Label _Label1;

		internal virtual Label Label1
		{
			get { return _Label1; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label1 = value; }
		}

		private ListBox _ListBoxSurfaces;

		internal virtual ListBox ListBoxSurfaces
		{
			get { return _ListBoxSurfaces; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler EventHandler = ListBoxSurfaces_SelectedIndexChanged;
				ListBox tempListBoxSurfaces = _ListBoxSurfaces;
				if (tempListBoxSurfaces != null)
				{
					tempListBoxSurfaces.SelectedIndexChanged -= EventHandler;
				}

				_ListBoxSurfaces = value;
				tempListBoxSurfaces = _ListBoxSurfaces;
				if (tempListBoxSurfaces != null)
				{
					tempListBoxSurfaces.SelectedIndexChanged += EventHandler;
				}
			}
		}

		private NumericUpDown _NUDpsi;

		internal virtual NumericUpDown NUDpsi
		{
			get { return _NUDpsi; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler EventHandler = NUDpsi_ValueChanged;
				NumericUpDown tempNUDpsi = _NUDpsi;
				if (tempNUDpsi != null)
				{
					tempNUDpsi.ValueChanged -= EventHandler;
				}

				_NUDpsi = value;
				tempNUDpsi = _NUDpsi;
				if (tempNUDpsi != null)
				{
					tempNUDpsi.ValueChanged += EventHandler;
				}
			}
		}

		private NumericUpDown _NUDtheta;

		internal virtual NumericUpDown NUDtheta
		{
			get { return _NUDtheta; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler EventHandler = NUDtheta_ValueChanged;
				NumericUpDown tempNUDtheta = _NUDtheta;
				if (tempNUDtheta != null)
				{
					tempNUDtheta.ValueChanged -= EventHandler;
				}

				_NUDtheta = value;
				tempNUDtheta = _NUDtheta;
				if (tempNUDtheta != null)
				{
					tempNUDtheta.ValueChanged += EventHandler;
				}
			}
		}

		private NumericUpDown _NUDphi;

		internal virtual NumericUpDown NUDphi
		{
			get { return _NUDphi; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler EventHandler = NUDphi_ValueChanged;
				NumericUpDown tempNUDphi = _NUDphi;
				if (tempNUDphi != null)
				{
					tempNUDphi.ValueChanged -= EventHandler;
				}

				_NUDphi = value;
				tempNUDphi = _NUDphi;
				if (tempNUDphi != null)
				{
					tempNUDphi.ValueChanged += EventHandler;
				}
			}
		}

		private TextBox _TboxPosZ;

		internal virtual TextBox TboxPosZ
		{
			get { return _TboxPosZ; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler EventHandler = TboxPosZ_Leave;
				TextBox tempTboxPosZ = _TboxPosZ;
				if (tempTboxPosZ != null)
				{
					tempTboxPosZ.Leave -= EventHandler;
				}

				_TboxPosZ = value;
				tempTboxPosZ = _TboxPosZ;
				if (tempTboxPosZ != null)
				{
					tempTboxPosZ.Leave += EventHandler;
				}
			}
		}

		private TextBox _TBoxPosY;

		internal virtual TextBox TBoxPosY
		{
			get { return _TBoxPosY; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler EventHandler = TBoxPosY_Leave;
				TextBox tempTBoxPosY = _TBoxPosY;
				if (tempTBoxPosY != null)
				{
					tempTBoxPosY.Leave -= EventHandler;
				}

				_TBoxPosY = value;
				tempTBoxPosY = _TBoxPosY;
				if (tempTBoxPosY != null)
				{
					tempTBoxPosY.Leave += EventHandler;
				}
			}
		}

		private TextBox _TBoxPosX;

		internal virtual TextBox TBoxPosX
		{
			get { return _TBoxPosX; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler EventHandler = TBoxPosX_Leave;
				TextBox tempTBoxPosX = _TBoxPosX;
				if (tempTBoxPosX != null)
				{
					tempTBoxPosX.Leave -= EventHandler;
				}

				_TBoxPosX = value;
				tempTBoxPosX = _TBoxPosX;
				if (tempTBoxPosX != null)
				{
					tempTBoxPosX.Leave += EventHandler;
				}
			}
		}

		private Label _LabelPsi;

		internal virtual Label LabelPsi
		{
			get { return _LabelPsi; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _LabelPsi = value; }
		}

		private Label _LabelTheta;

		internal virtual Label LabelTheta
		{
			get { return _LabelTheta; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _LabelTheta = value; }
		}

		private Label _LabelPhi;

		internal virtual Label LabelPhi
		{
			get { return _LabelPhi; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _LabelPhi = value; }
		}

		private Label _LabelPosZ;

		internal virtual Label LabelPosZ
		{
			get { return _LabelPosZ; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _LabelPosZ = value; }
		}

		private Label _LabelPosY;

		internal virtual Label LabelPosY
		{
			get { return _LabelPosY; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _LabelPosY = value; }
		}

		private Label _LabelPosX;

		internal virtual Label LabelPosX
		{
			get { return _LabelPosX; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _LabelPosX = value; }
		}

		private ContextMenuStrip _ContextMenuStripSurfType;

		internal virtual ContextMenuStrip ContextMenuStripSurfType
		{
			get { return _ContextMenuStripSurfType; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _ContextMenuStripSurfType = value; }
		}

		private System.Windows.Forms.ToolStripMenuItem _RectangleToolStripMenuItem;

		internal virtual System.Windows.Forms.ToolStripMenuItem RectangleToolStripMenuItem
		{
			get { return _RectangleToolStripMenuItem; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler EventHandler = RectangleToolStripMenuItem_Click;
				System.Windows.Forms.ToolStripMenuItem tempRectangleToolStripMenuItem = _RectangleToolStripMenuItem;
				if (tempRectangleToolStripMenuItem != null)
				{
					tempRectangleToolStripMenuItem.Click -= EventHandler;
				}

				_RectangleToolStripMenuItem = value;
				tempRectangleToolStripMenuItem = _RectangleToolStripMenuItem;
				if (tempRectangleToolStripMenuItem != null)
				{
					tempRectangleToolStripMenuItem.Click += EventHandler;
				}
			}
		}

		private System.Windows.Forms.ToolStripMenuItem _CircleToolStripMenuItem;

		internal virtual System.Windows.Forms.ToolStripMenuItem CircleToolStripMenuItem
		{
			get { return _CircleToolStripMenuItem; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler EventHandler = CircleToolStripMenuItem_Click;
				System.Windows.Forms.ToolStripMenuItem tempCircleToolStripMenuItem = _CircleToolStripMenuItem;
				if (tempCircleToolStripMenuItem != null)
				{
					tempCircleToolStripMenuItem.Click -= EventHandler;
				}

				_CircleToolStripMenuItem = value;
				tempCircleToolStripMenuItem = _CircleToolStripMenuItem;
				if (tempCircleToolStripMenuItem != null)
				{
					tempCircleToolStripMenuItem.Click += EventHandler;
				}
			}
		}

		private System.Windows.Forms.ToolStripMenuItem _PerforatedPlaneToolStripMenuItem;

		internal virtual System.Windows.Forms.ToolStripMenuItem PerforatedPlaneToolStripMenuItem
		{
			get { return _PerforatedPlaneToolStripMenuItem; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _PerforatedPlaneToolStripMenuItem = value; }
		}

		private System.Windows.Forms.ToolStripMenuItem _CylinderToolStripMenuItem;

		internal virtual System.Windows.Forms.ToolStripMenuItem CylinderToolStripMenuItem
		{
			get { return _CylinderToolStripMenuItem; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler EventHandler = CylinderToolStripMenuItem_Click;
				System.Windows.Forms.ToolStripMenuItem tempCylinderToolStripMenuItem = _CylinderToolStripMenuItem;
				if (tempCylinderToolStripMenuItem != null)
				{
					tempCylinderToolStripMenuItem.Click -= EventHandler;
				}

				_CylinderToolStripMenuItem = value;
				tempCylinderToolStripMenuItem = _CylinderToolStripMenuItem;
				if (tempCylinderToolStripMenuItem != null)
				{
					tempCylinderToolStripMenuItem.Click += EventHandler;
				}
			}
		}

		private System.Windows.Forms.ToolStripMenuItem _ConeToolStripMenuItem;

		internal virtual System.Windows.Forms.ToolStripMenuItem ConeToolStripMenuItem
		{
			get { return _ConeToolStripMenuItem; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler EventHandler = ConeToolStripMenuItem_Click;
				System.Windows.Forms.ToolStripMenuItem tempConeToolStripMenuItem = _ConeToolStripMenuItem;
				if (tempConeToolStripMenuItem != null)
				{
					tempConeToolStripMenuItem.Click -= EventHandler;
				}

				_ConeToolStripMenuItem = value;
				tempConeToolStripMenuItem = _ConeToolStripMenuItem;
				if (tempConeToolStripMenuItem != null)
				{
					tempConeToolStripMenuItem.Click += EventHandler;
				}
			}
		}

		private System.Windows.Forms.ToolStripMenuItem _SphereToolStripMenuItem;

		internal virtual System.Windows.Forms.ToolStripMenuItem SphereToolStripMenuItem
		{
			get { return _SphereToolStripMenuItem; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler EventHandler = SphereToolStripMenuItem_Click;
				System.Windows.Forms.ToolStripMenuItem tempSphereToolStripMenuItem = _SphereToolStripMenuItem;
				if (tempSphereToolStripMenuItem != null)
				{
					tempSphereToolStripMenuItem.Click -= EventHandler;
				}

				_SphereToolStripMenuItem = value;
				tempSphereToolStripMenuItem = _SphereToolStripMenuItem;
				if (tempSphereToolStripMenuItem != null)
				{
					tempSphereToolStripMenuItem.Click += EventHandler;
				}
			}
		}

		private System.Windows.Forms.ToolStripMenuItem _PerforatedCircleToolStripMenuItem;

		internal virtual System.Windows.Forms.ToolStripMenuItem PerforatedCircleToolStripMenuItem
		{
			get { return _PerforatedCircleToolStripMenuItem; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _PerforatedCircleToolStripMenuItem = value; }
		}

		private System.Windows.Forms.ToolStripMenuItem _CircWithRectHoleToolStripMenuItem1;

		internal virtual System.Windows.Forms.ToolStripMenuItem CircWithRectHoleToolStripMenuItem1
		{
			get { return _CircWithRectHoleToolStripMenuItem1; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler EventHandler = CircWithRectHoleToolStripMenuItem1_Click;
				System.Windows.Forms.ToolStripMenuItem tempCircWithRectHoleToolStripMenuItem = _CircWithRectHoleToolStripMenuItem1;
				if (tempCircWithRectHoleToolStripMenuItem != null)
				{
					tempCircWithRectHoleToolStripMenuItem.Click -= EventHandler;
				}

				_CircWithRectHoleToolStripMenuItem1 = value;
				tempCircWithRectHoleToolStripMenuItem = _CircWithRectHoleToolStripMenuItem1;
				if (tempCircWithRectHoleToolStripMenuItem != null)
				{
					tempCircWithRectHoleToolStripMenuItem.Click += EventHandler;
				}
			}
		}

		private System.Windows.Forms.ToolStripMenuItem _CircWithCircHoleToolStripMenuItem1;

		internal virtual System.Windows.Forms.ToolStripMenuItem CircWithCircHoleToolStripMenuItem1
		{
			get { return _CircWithCircHoleToolStripMenuItem1; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler EventHandler = CircWithCircHoleToolStripMenuItem1_Click;
				System.Windows.Forms.ToolStripMenuItem tempCircWithCircHoleToolStripMenuItem = _CircWithCircHoleToolStripMenuItem1;
				if (tempCircWithCircHoleToolStripMenuItem != null)
				{
					tempCircWithCircHoleToolStripMenuItem.Click -= EventHandler;
				}

				_CircWithCircHoleToolStripMenuItem1 = value;
				tempCircWithCircHoleToolStripMenuItem = _CircWithCircHoleToolStripMenuItem1;
				if (tempCircWithCircHoleToolStripMenuItem != null)
				{
					tempCircWithCircHoleToolStripMenuItem.Click += EventHandler;
				}
			}
		}

		private System.Windows.Forms.ToolStripMenuItem _RectWithRectHoleToolStripMenuItem;

		internal virtual System.Windows.Forms.ToolStripMenuItem RectWithRectHoleToolStripMenuItem
		{
			get { return _RectWithRectHoleToolStripMenuItem; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler EventHandler = RectWithRectHoleToolStripMenuItem_Click;
				System.Windows.Forms.ToolStripMenuItem tempRectWithRectHoleToolStripMenuItem = _RectWithRectHoleToolStripMenuItem;
				if (tempRectWithRectHoleToolStripMenuItem != null)
				{
					tempRectWithRectHoleToolStripMenuItem.Click -= EventHandler;
				}

				_RectWithRectHoleToolStripMenuItem = value;
				tempRectWithRectHoleToolStripMenuItem = _RectWithRectHoleToolStripMenuItem;
				if (tempRectWithRectHoleToolStripMenuItem != null)
				{
					tempRectWithRectHoleToolStripMenuItem.Click += EventHandler;
				}
			}
		}

		private System.Windows.Forms.ToolStripMenuItem _RectWithCircHoleToolStripMenuItem;

		internal virtual System.Windows.Forms.ToolStripMenuItem RectWithCircHoleToolStripMenuItem
		{
			get { return _RectWithCircHoleToolStripMenuItem; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler EventHandler = RectWithCircHoleToolStripMenuItem_Click;
				System.Windows.Forms.ToolStripMenuItem tempRectWithCircHoleToolStripMenuItem = _RectWithCircHoleToolStripMenuItem;
				if (tempRectWithCircHoleToolStripMenuItem != null)
				{
					tempRectWithCircHoleToolStripMenuItem.Click -= EventHandler;
				}

				_RectWithCircHoleToolStripMenuItem = value;
				tempRectWithCircHoleToolStripMenuItem = _RectWithCircHoleToolStripMenuItem;
				if (tempRectWithCircHoleToolStripMenuItem != null)
				{
					tempRectWithCircHoleToolStripMenuItem.Click += EventHandler;
				}
			}
		}
	}
}
