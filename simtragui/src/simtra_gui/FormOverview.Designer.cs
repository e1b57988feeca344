using System;
using System.ComponentModel;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using simtradraw;
namespace simtra_gui
{
	[DesignerGenerated()]
	public class FormOverview : Form
	{
		public FormOverview()
		{
			InitializeComponent();
		}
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

		[System.Diagnostics.DebuggerStepThrough()]
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(FormOverview));
			GBoxChamber = new GroupBox();
			CheckBoxSaveTrajectories = new CheckBox();
			CheckBoxSaveAllSurf = new CheckBox();
			TBoxTemp = new TextBox();
			TBoxP = new TextBox();
			Label12 = new Label();
			Label11 = new Label();
			Label10 = new Label();
			Label9 = new Label();
			ButtonGas = new Button();
			ButtonChamberType = new Button();
			GBoxSource = new GroupBox();
			Label1 = new Label();
			TBoxAutosave = new TextBox();
			TBoxNsim = new TextBox();
			ButtonPotential = new Button();
			ButtonEnergyDist = new Button();
			ButtonAngDist = new Button();
			ButtonRacetrackType = new Button();
			ButtonTargetElement = new Button();
			ButtonTargetShape = new Button();
			Label19 = new Label();
			Label18 = new Label();
			Label17 = new Label();
			Label16 = new Label();
			Label15 = new Label();
			Label14 = new Label();
			Label13 = new Label();
			GBoxChamber.SuspendLayout();
			GBoxSource.SuspendLayout();
			this.SuspendLayout();
			//
			//GBoxChamber
			//
			GBoxChamber.Controls.Add(CheckBoxSaveTrajectories);
			GBoxChamber.Controls.Add(CheckBoxSaveAllSurf);
			GBoxChamber.Controls.Add(TBoxTemp);
			GBoxChamber.Controls.Add(TBoxP);
			GBoxChamber.Controls.Add(Label12);
			GBoxChamber.Controls.Add(Label11);
			GBoxChamber.Controls.Add(Label10);
			GBoxChamber.Controls.Add(Label9);
			GBoxChamber.Controls.Add(ButtonGas);
			GBoxChamber.Controls.Add(ButtonChamberType);
			GBoxChamber.Location = new System.Drawing.Point(12, 12);
			GBoxChamber.Name = "GBoxChamber";
			GBoxChamber.Size = new System.Drawing.Size(358, 222);
			GBoxChamber.TabIndex = 0;
			GBoxChamber.TabStop = false;
			GBoxChamber.Text = "Chamber";
			//
			//CheckBoxSaveTrajectories
			//
			CheckBoxSaveTrajectories.AutoSize = true;
			CheckBoxSaveTrajectories.Location = new System.Drawing.Point(30, 183);
			CheckBoxSaveTrajectories.Name = "CheckBoxSaveTrajectories";
			CheckBoxSaveTrajectories.Size = new System.Drawing.Size(267, 21);
			CheckBoxSaveTrajectories.TabIndex = 20;
			CheckBoxSaveTrajectories.Text = "save particles trajectories (HUGE file)";
			CheckBoxSaveTrajectories.UseVisualStyleBackColor = true;
			//
			//CheckBoxSaveAllSurf
			//
			CheckBoxSaveAllSurf.AutoSize = true;
			CheckBoxSaveAllSurf.Location = new System.Drawing.Point(30, 156);
			CheckBoxSaveAllSurf.Name = "CheckBoxSaveAllSurf";
			CheckBoxSaveAllSurf.Size = new System.Drawing.Size(280, 21);
			CheckBoxSaveAllSurf.TabIndex = 19;
			CheckBoxSaveAllSurf.Text = "save deposition on all surfaces (big file)";
			CheckBoxSaveAllSurf.UseVisualStyleBackColor = true;
			//
			//TBoxTemp
			//
			TBoxTemp.Location = new System.Drawing.Point(158, 117);
			TBoxTemp.Name = "TBoxTemp";
			TBoxTemp.Size = new System.Drawing.Size(75, 22);
			TBoxTemp.TabIndex = 14;
			TBoxTemp.TextAlign = HorizontalAlignment.Right;
			//
			//TBoxP
			//
			TBoxP.Location = new System.Drawing.Point(158, 86);
			TBoxP.Name = "TBoxP";
			TBoxP.Size = new System.Drawing.Size(75, 22);
			TBoxP.TabIndex = 13;
			TBoxP.TextAlign = HorizontalAlignment.Right;
			//
			//Label12
			//
			Label12.AutoSize = true;
			Label12.Location = new System.Drawing.Point(27, 58);
			Label12.Name = "Label12";
			Label12.Size = new System.Drawing.Size(38, 17);
			Label12.TabIndex = 18;
			Label12.Text = "Gas:";
			//
			//Label11
			//
			Label11.AutoSize = true;
			Label11.Location = new System.Drawing.Point(27, 120);
			Label11.Name = "Label11";
			Label11.Size = new System.Drawing.Size(117, 17);
			Label11.TabIndex = 17;
			Label11.Text = "Temperature (K):";
			//
			//Label10
			//
			Label10.AutoSize = true;
			Label10.Location = new System.Drawing.Point(27, 89);
			Label10.Name = "Label10";
			Label10.Size = new System.Drawing.Size(100, 17);
			Label10.TabIndex = 16;
			Label10.Text = "Pressure (Pa):";
			//
			//Label9
			//
			Label9.AutoSize = true;
			Label9.Location = new System.Drawing.Point(27, 27);
			Label9.Name = "Label9";
			Label9.Size = new System.Drawing.Size(53, 17);
			Label9.TabIndex = 15;
			Label9.Text = "Shape:";
			//
			//ButtonGas
			//
			ButtonGas.Location = new System.Drawing.Point(158, 54);
			ButtonGas.Name = "ButtonGas";
			ButtonGas.Size = new System.Drawing.Size(75, 25);
			ButtonGas.TabIndex = 12;
			ButtonGas.Text = "Gas";
			ButtonGas.UseVisualStyleBackColor = true;
			//
			//ButtonChamberType
			//
			ButtonChamberType.Location = new System.Drawing.Point(158, 23);
			ButtonChamberType.Name = "ButtonChamberType";
			ButtonChamberType.Size = new System.Drawing.Size(75, 25);
			ButtonChamberType.TabIndex = 11;
			ButtonChamberType.Text = "Type";
			ButtonChamberType.UseVisualStyleBackColor = true;
			//
			//GBoxSource
			//
			GBoxSource.Controls.Add(Label1);
			GBoxSource.Controls.Add(TBoxAutosave);
			GBoxSource.Controls.Add(TBoxNsim);
			GBoxSource.Controls.Add(ButtonPotential);
			GBoxSource.Controls.Add(ButtonEnergyDist);
			GBoxSource.Controls.Add(ButtonAngDist);
			GBoxSource.Controls.Add(ButtonRacetrackType);
			GBoxSource.Controls.Add(ButtonTargetElement);
			GBoxSource.Controls.Add(ButtonTargetShape);
			GBoxSource.Controls.Add(Label19);
			GBoxSource.Controls.Add(Label18);
			GBoxSource.Controls.Add(Label17);
			GBoxSource.Controls.Add(Label16);
			GBoxSource.Controls.Add(Label15);
			GBoxSource.Controls.Add(Label14);
			GBoxSource.Controls.Add(Label13);
			GBoxSource.Location = new System.Drawing.Point(12, 240);
			GBoxSource.Name = "GBoxSource";
			GBoxSource.Size = new System.Drawing.Size(358, 295);
			GBoxSource.TabIndex = 0;
			GBoxSource.TabStop = false;
			GBoxSource.Text = "Source";
			//
			//Label1
			//
			Label1.AutoSize = true;
			Label1.Location = new System.Drawing.Point(27, 127);
			Label1.Name = "Label1";
			Label1.Size = new System.Drawing.Size(71, 17);
			Label1.TabIndex = 30;
			Label1.Text = "Autosave:";
			//
			//TBoxAutosave
			//
			TBoxAutosave.Location = new System.Drawing.Point(194, 124);
			TBoxAutosave.Name = "TBoxAutosave";
			TBoxAutosave.Size = new System.Drawing.Size(75, 22);
			TBoxAutosave.TabIndex = 29;
			TBoxAutosave.TextAlign = HorizontalAlignment.Right;
			//
			//TBoxNsim
			//
			TBoxNsim.Location = new System.Drawing.Point(194, 96);
			TBoxNsim.Name = "TBoxNsim";
			TBoxNsim.Size = new System.Drawing.Size(75, 22);
			TBoxNsim.TabIndex = 28;
			TBoxNsim.TextAlign = HorizontalAlignment.Right;
			//
			//ButtonPotential
			//
			ButtonPotential.Location = new System.Drawing.Point(194, 247);
			ButtonPotential.Name = "ButtonPotential";
			ButtonPotential.Size = new System.Drawing.Size(75, 25);
			ButtonPotential.TabIndex = 27;
			ButtonPotential.Text = "Potential";
			ButtonPotential.UseVisualStyleBackColor = true;
			//
			//ButtonEnergyDist
			//
			ButtonEnergyDist.Location = new System.Drawing.Point(194, 216);
			ButtonEnergyDist.Name = "ButtonEnergyDist";
			ButtonEnergyDist.Size = new System.Drawing.Size(75, 25);
			ButtonEnergyDist.TabIndex = 26;
			ButtonEnergyDist.Text = "Energy";
			ButtonEnergyDist.UseVisualStyleBackColor = true;
			//
			//ButtonAngDist
			//
			ButtonAngDist.Location = new System.Drawing.Point(194, 185);
			ButtonAngDist.Name = "ButtonAngDist";
			ButtonAngDist.Size = new System.Drawing.Size(75, 25);
			ButtonAngDist.TabIndex = 25;
			ButtonAngDist.Text = "Angular";
			ButtonAngDist.UseVisualStyleBackColor = true;
			//
			//ButtonRacetrackType
			//
			ButtonRacetrackType.Location = new System.Drawing.Point(194, 154);
			ButtonRacetrackType.Name = "ButtonRacetrackType";
			ButtonRacetrackType.Size = new System.Drawing.Size(75, 25);
			ButtonRacetrackType.TabIndex = 24;
			ButtonRacetrackType.Text = "RT type";
			ButtonRacetrackType.UseVisualStyleBackColor = true;
			//
			//ButtonTargetElement
			//
			ButtonTargetElement.Location = new System.Drawing.Point(194, 64);
			ButtonTargetElement.Name = "ButtonTargetElement";
			ButtonTargetElement.Size = new System.Drawing.Size(75, 25);
			ButtonTargetElement.TabIndex = 23;
			ButtonTargetElement.Text = "element";
			ButtonTargetElement.UseVisualStyleBackColor = true;
			//
			//ButtonTargetShape
			//
			ButtonTargetShape.Location = new System.Drawing.Point(194, 33);
			ButtonTargetShape.Name = "ButtonTargetShape";
			ButtonTargetShape.Size = new System.Drawing.Size(75, 25);
			ButtonTargetShape.TabIndex = 22;
			ButtonTargetShape.Text = "shape";
			ButtonTargetShape.UseVisualStyleBackColor = true;
			//
			//Label19
			//
			Label19.AutoSize = true;
			Label19.Location = new System.Drawing.Point(27, 251);
			Label19.Name = "Label19";
			Label19.Size = new System.Drawing.Size(136, 17);
			Label19.TabIndex = 21;
			Label19.Text = "Interaction potential:";
			//
			//Label18
			//
			Label18.AutoSize = true;
			Label18.Location = new System.Drawing.Point(27, 220);
			Label18.Name = "Label18";
			Label18.Size = new System.Drawing.Size(130, 17);
			Label18.TabIndex = 20;
			Label18.Text = "Energy distribution:";
			//
			//Label17
			//
			Label17.AutoSize = true;
			Label17.Location = new System.Drawing.Point(27, 189);
			Label17.Name = "Label17";
			Label17.Size = new System.Drawing.Size(134, 17);
			Label17.TabIndex = 19;
			Label17.Text = "Angular distribution:";
			//
			//Label16
			//
			Label16.AutoSize = true;
			Label16.Location = new System.Drawing.Point(27, 158);
			Label16.Name = "Label16";
			Label16.Size = new System.Drawing.Size(111, 17);
			Label16.TabIndex = 18;
			Label16.Text = "Racetrack type: ";
			//
			//Label15
			//
			Label15.AutoSize = true;
			Label15.Location = new System.Drawing.Point(27, 99);
			Label15.Name = "Label15";
			Label15.Size = new System.Drawing.Size(135, 17);
			Label15.TabIndex = 17;
			Label15.Text = "Number of particles:";
			//
			//Label14
			//
			Label14.AutoSize = true;
			Label14.Location = new System.Drawing.Point(27, 68);
			Label14.Name = "Label14";
			Label14.Size = new System.Drawing.Size(108, 17);
			Label14.TabIndex = 16;
			Label14.Text = "Target element:";
			//
			//Label13
			//
			Label13.AutoSize = true;
			Label13.Location = new System.Drawing.Point(27, 37);
			Label13.Name = "Label13";
			Label13.Size = new System.Drawing.Size(97, 17);
			Label13.TabIndex = 15;
			Label13.Text = "Target shape:";
			//
			//FormOverview
			//
			this.AutoScaleDimensions = new System.Drawing.SizeF(8f, 16f);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.ClientSize = new System.Drawing.Size(382, 547);
			this.Controls.Add(GBoxSource);
			this.Controls.Add(GBoxChamber);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
			this.Icon = (System.Drawing.Icon)resources.GetObject("$this.Icon");
			this.MaximizeBox = false;
			this.Name = "FormOverview";
			this.Text = "Overview";
			GBoxChamber.ResumeLayout(false);
			GBoxChamber.PerformLayout();
			GBoxSource.ResumeLayout(false);
			GBoxSource.PerformLayout();
			this.ResumeLayout(false);
		}
		internal virtual GroupBox GBoxChamber {
			get { return _GBoxChamber; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _GBoxChamber = value; }
		}
		internal virtual GroupBox GBoxSource {
			get { return _GBoxSource; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _GBoxSource = value; }
		}
		internal virtual TextBox TBoxTemp {
			get { return _TBoxTemp; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler obj = TBoxTemp_TextChanged;
				if (_TBoxTemp != null)
				{
					_TBoxTemp.TextChanged -= obj;
				}
				_TBoxTemp = value;
				if (_TBoxTemp != null)
				{
					_TBoxTemp.TextChanged += obj;
				}
			}
		}
		internal virtual TextBox TBoxP {
			get { return _TBoxP; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler obj = TBoxP_TextChanged;
				if (_TBoxP != null)
				{
					_TBoxP.TextChanged -= obj;
				}
				_TBoxP = value;
				if (_TBoxP != null)
				{
					_TBoxP.TextChanged += obj;
				}
			}
		}
		internal virtual Label Label12 {
			get { return _Label12; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label12 = value; }
		}
		internal virtual Label Label11 {
			get { return _Label11; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label11 = value; }
		}
		internal virtual Label Label10 {
			get { return _Label10; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label10 = value; }
		}
		internal virtual Label Label9 {
			get { return _Label9; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label9 = value; }
		}
		internal virtual Button ButtonGas {
			get { return _ButtonGas; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler obj = ButtonGas_Click;
				if (_ButtonGas != null)
				{
					_ButtonGas.Click -= obj;
				}
				_ButtonGas = value;
				if (_ButtonGas != null)
				{
					_ButtonGas.Click += obj;
				}
			}
		}
		internal virtual Button ButtonChamberType {
			get { return _ButtonChamberType; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler obj = ButtonChamberType_Click;
				if (_ButtonChamberType != null)
				{
					_ButtonChamberType.Click -= obj;
				}
				_ButtonChamberType = value;
				if (_ButtonChamberType != null)
				{
					_ButtonChamberType.Click += obj;
				}
			}
		}
		internal virtual CheckBox CheckBoxSaveTrajectories {
			get { return _CheckBoxSaveTrajectories; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler obj = CheckBoxSaveTrajectories_CheckedChanged;
				if (_CheckBoxSaveTrajectories != null)
				{
					_CheckBoxSaveTrajectories.CheckedChanged -= obj;
				}
				_CheckBoxSaveTrajectories = value;
				if (_CheckBoxSaveTrajectories != null)
				{
					_CheckBoxSaveTrajectories.CheckedChanged += obj;
				}
			}
		}
		internal virtual CheckBox CheckBoxSaveAllSurf {
			get { return _CheckBoxSaveAllSurf; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler obj = CheckBoxSaveAllSurf_CheckedChanged;
				if (_CheckBoxSaveAllSurf != null)
				{
					_CheckBoxSaveAllSurf.CheckedChanged -= obj;
				}
				_CheckBoxSaveAllSurf = value;
				if (_CheckBoxSaveAllSurf != null)
				{
					_CheckBoxSaveAllSurf.CheckedChanged += obj;
				}
			}
		}

		internal virtual TextBox TBoxNsim {
			get { return _TBoxNsim; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler obj = TBoxNsim_TextChanged;
				if (_TBoxNsim != null)
				{
					_TBoxNsim.TextChanged -= obj;
				}
				_TBoxNsim = value;
				if (_TBoxNsim != null)
				{
					_TBoxNsim.TextChanged += obj;
				}
			}
		}
		internal virtual Button ButtonPotential {
			get { return _ButtonPotential; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler obj = ButtonPotential_Click;
				if (_ButtonPotential != null)
				{
					_ButtonPotential.Click -= obj;
				}
				_ButtonPotential = value;
				if (_ButtonPotential != null)
				{
					_ButtonPotential.Click += obj;
				}
			}
		}
		internal virtual Button ButtonEnergyDist {
			get { return _ButtonEnergyDist; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler obj = ButtonEnergyDist_Click;
				if (_ButtonEnergyDist != null)
				{
					_ButtonEnergyDist.Click -= obj;
				}
				_ButtonEnergyDist = value;
				if (_ButtonEnergyDist != null)
				{
					_ButtonEnergyDist.Click += obj;
				}
			}
		}
		internal virtual Button ButtonAngDist {
			get { return _ButtonAngDist; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler obj = ButtonAngDist_Click;
				if (_ButtonAngDist != null)
				{
					_ButtonAngDist.Click -= obj;
				}
				_ButtonAngDist = value;
				if (_ButtonAngDist != null)
				{
					_ButtonAngDist.Click += obj;
				}
			}
		}
		internal virtual Button ButtonRacetrackType {
			get { return _ButtonRacetrackType; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler obj = ButtonRacetrackType_Click;
				if (_ButtonRacetrackType != null)
				{
					_ButtonRacetrackType.Click -= obj;
				}
				_ButtonRacetrackType = value;
				if (_ButtonRacetrackType != null)
				{
					_ButtonRacetrackType.Click += obj;
				}
			}
		}
		internal virtual Button ButtonTargetElement {
			get { return _ButtonTargetElement; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler obj = ButtonTargetElement_Click;
				if (_ButtonTargetElement != null)
				{
					_ButtonTargetElement.Click -= obj;
				}
				_ButtonTargetElement = value;
				if (_ButtonTargetElement != null)
				{
					_ButtonTargetElement.Click += obj;
				}
			}
		}
		internal virtual Button ButtonTargetShape {
			get { return _ButtonTargetShape; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler obj = ButtonTargetShape_Click;
				if (_ButtonTargetShape != null)
				{
					_ButtonTargetShape.Click -= obj;
				}
				_ButtonTargetShape = value;
				if (_ButtonTargetShape != null)
				{
					_ButtonTargetShape.Click += obj;
				}
			}
		}
		internal virtual Label Label19 {
			get { return _Label19; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label19 = value; }
		}
		internal virtual Label Label18 {
			get { return _Label18; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label18 = value; }
		}
		internal virtual Label Label17 {
			get { return _Label17; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label17 = value; }
		}
		internal virtual Label Label16 {
			get { return _Label16; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label16 = value; }
		}
		internal virtual Label Label15 {
			get { return _Label15; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label15 = value; }
		}
		internal virtual Label Label14 {
			get { return _Label14; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label14 = value; }
		}
		internal virtual Label Label13 {
			get { return _Label13; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label13 = value; }
		}
		internal virtual Label Label1 {
			get { return _Label1; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label1 = value; }
		}
		internal virtual TextBox TBoxAutosave {
			get { return _TBoxAutosave; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler obj = TBoxAutosave_TextChanged;
				if (_TBoxAutosave != null)
				{
					_TBoxAutosave.TextChanged -= obj;
				}
				_TBoxAutosave = value;
				if (_TBoxAutosave != null)
				{
					_TBoxAutosave.TextChanged += obj;
				}
			}
		}
		private System.ComponentModel.IContainer components;
		[System.Runtime.CompilerServices.AccessedThroughProperty("GBoxChamber")]
		private System.Windows.Forms.GroupBox _GBoxChamber;

		[System.Runtime.CompilerServices.AccessedThroughProperty("GBoxSource")]
		private System.Windows.Forms.GroupBox _GBoxSource;

		[System.Runtime.CompilerServices.AccessedThroughProperty("TBoxTemp")]
		private System.Windows.Forms.TextBox _TBoxTemp;

		[System.Runtime.CompilerServices.AccessedThroughProperty("TBoxP")]
		private System.Windows.Forms.TextBox _TBoxP;

		[System.Runtime.CompilerServices.AccessedThroughProperty("Label12")]
		private System.Windows.Forms.Label _Label12;

		[System.Runtime.CompilerServices.AccessedThroughProperty("Label11")]
		private System.Windows.Forms.Label _Label11;

		[System.Runtime.CompilerServices.AccessedThroughProperty("Label10")]
		private System.Windows.Forms.Label _Label10;

		[System.Runtime.CompilerServices.AccessedThroughProperty("Label9")]
		private System.Windows.Forms.Label _Label9;

		[System.Runtime.CompilerServices.AccessedThroughProperty("ButtonGas")]
		private System.Windows.Forms.Button _ButtonGas;

		[System.Runtime.CompilerServices.AccessedThroughProperty("ButtonChamberType")]
		private System.Windows.Forms.Button _ButtonChamberType;

		[System.Runtime.CompilerServices.AccessedThroughProperty("CheckBoxSaveTrajectories")]
		private System.Windows.Forms.CheckBox _CheckBoxSaveTrajectories;

		[System.Runtime.CompilerServices.AccessedThroughProperty("CheckBoxSaveAllSurf")]
		private System.Windows.Forms.CheckBox _CheckBoxSaveAllSurf;

		[System.Runtime.CompilerServices.AccessedThroughProperty("TBoxNsim")]
		private System.Windows.Forms.TextBox _TBoxNsim;

		[System.Runtime.CompilerServices.AccessedThroughProperty("ButtonPotential")]
		private System.Windows.Forms.Button _ButtonPotential;

		[System.Runtime.CompilerServices.AccessedThroughProperty("ButtonEnergyDist")]
		private System.Windows.Forms.Button _ButtonEnergyDist;

		[System.Runtime.CompilerServices.AccessedThroughProperty("ButtonAngDist")]
		private System.Windows.Forms.Button _ButtonAngDist;

		[System.Runtime.CompilerServices.AccessedThroughProperty("ButtonRacetrackType")]
		private System.Windows.Forms.Button _ButtonRacetrackType;

		[System.Runtime.CompilerServices.AccessedThroughProperty("ButtonTargetElement")]
		private System.Windows.Forms.Button _ButtonTargetElement;

		[System.Runtime.CompilerServices.AccessedThroughProperty("ButtonTargetShape")]
		private System.Windows.Forms.Button _ButtonTargetShape;

		[System.Runtime.CompilerServices.AccessedThroughProperty("Label19")]
		private System.Windows.Forms.Label _Label19;

		[System.Runtime.CompilerServices.AccessedThroughProperty("Label18")]
		private System.Windows.Forms.Label _Label18;

		[System.Runtime.CompilerServices.AccessedThroughProperty("Label17")]
		private System.Windows.Forms.Label _Label17;

		[System.Runtime.CompilerServices.AccessedThroughProperty("Label16")]
		private System.Windows.Forms.Label _Label16;

		[System.Runtime.CompilerServices.AccessedThroughProperty("Label15")]
		private System.Windows.Forms.Label _Label15;

		[System.Runtime.CompilerServices.AccessedThroughProperty("Label14")]
		private System.Windows.Forms.Label _Label14;

		[System.Runtime.CompilerServices.AccessedThroughProperty("Label13")]
		private System.Windows.Forms.Label _Label13;
		[System.Runtime.CompilerServices.AccessedThroughProperty("Label1")]
		private System.Windows.Forms.Label _Label1;


		[System.Runtime.CompilerServices.AccessedThroughProperty("TBoxAutosave")]
		private System.Windows.Forms.TextBox _TBoxAutosave;
		private bool CloseAllowed;

		protected override void OnFormClosing(FormClosingEventArgs e)
		{
			if (!CloseAllowed & e.CloseReason == CloseReason.UserClosing)
			{
				this.Hide();
				e.Cancel = true;
			}
			base.OnFormClosing(e);
		}

		// edits if required that value for the shape of the discharge chamber.
		private void ButtonChamberType_Click(System.Object sender, System.EventArgs e)
		{
			// editVacuumChamber puts the edited chamber in the place of the selected object, so the
			// chamber is selected first, as the source buttons select the magnetron.
			UtilityMod.frmConfig.LBoxObjects.SelectedIndex = UtilityMod.listOfAllSimtraObjects.IndexOf(UtilityMod.vacuumChamber);
			UtilityMod.editVacuumChamber();
		}

		// edits the gas in the discharge chamber.
		private void ButtonGas_Click(System.Object sender, System.EventArgs e)
		{
			FormPeriodicTable frmPT = new FormPeriodicTable();
			frmPT.ShowDialog();
			if (frmPT.result == true)
			{
				UtilityMod.vacuumChamber.gasElement = frmPT.SelectedElementFields;
				ButtonGas.Text = UtilityMod.vacuumChamber.gasElement.symbol;
			}
			frmPT.Dispose();
		}

		// edits the target element.
		private void ButtonTargetElement_Click(System.Object sender, System.EventArgs e)
		{
			FormPeriodicTable frmPT = new FormPeriodicTable();
			frmPT.ShowDialog();
			if (frmPT.result == true)
			{
				UtilityMod.listOfMagnetrons[0].targetEl = frmPT.SelectedElementFields;
				ButtonTargetElement.Text = UtilityMod.listOfMagnetrons[0].targetEl.symbol;
			}
		}

		// edits the target racetrack.
		private void ButtonRacetrackType_Click(System.Object sender, System.EventArgs e)
		{
			UtilityMod.frmConfig.LBoxObjects.SelectedIndex = UtilityMod.magnetronIndex;
			Magnetron magnetron = UtilityMod.listOfMagnetrons[0];
			UtilityMod.editMagnetron(ref magnetron);
			UtilityMod.listOfMagnetrons[0] = magnetron;
		}

		//edits the target shape.
		private void ButtonTargetShape_Click(System.Object sender, System.EventArgs e)
		{
			UtilityMod.frmConfig.LBoxObjects.SelectedIndex = UtilityMod.magnetronIndex;
			Magnetron magnetron = UtilityMod.listOfMagnetrons[0];
			UtilityMod.editMagnetron(ref magnetron);
			UtilityMod.listOfMagnetrons[0] = magnetron;
		}

		// edits the angular distribution.
		private void ButtonAngDist_Click(System.Object sender, System.EventArgs e)
		{
			UtilityMod.frmConfig.LBoxObjects.SelectedIndex = UtilityMod.magnetronIndex;
			Magnetron magnetron = UtilityMod.listOfMagnetrons[0];
			UtilityMod.editMagnetron(ref magnetron);
			UtilityMod.listOfMagnetrons[0] = magnetron;
		}
		
		// edits the energy distribution.
		private void ButtonEnergyDist_Click(System.Object sender, System.EventArgs e)
		{
			UtilityMod.frmConfig.LBoxObjects.SelectedIndex = UtilityMod.magnetronIndex;
			Magnetron magnetron = UtilityMod.listOfMagnetrons[0];
			UtilityMod.editMagnetron(ref magnetron);
			UtilityMod.listOfMagnetrons[0] = magnetron;
		}

		// edits the interaction potential used in simulation.
		private void ButtonPotential_Click(System.Object sender, System.EventArgs e)
		{
			UtilityMod.frmConfig.LBoxObjects.SelectedIndex = UtilityMod.magnetronIndex;
			Magnetron magnetron = UtilityMod.listOfMagnetrons[0];
			UtilityMod.editMagnetron(ref magnetron);
			UtilityMod.listOfMagnetrons[0] = magnetron;
		}

		private void TBoxTemp_TextChanged(object sender, System.EventArgs e)
		{
			if (UtilityMod.vacuumChamber == null == false)
			{
				double valTemp;
				if (double.TryParse(TBoxTemp.Text, out valTemp))
				{
					UtilityMod.vacuumChamber.temperature = valTemp;
				}
				else
				{
					Interaction.MsgBox("temperature value is non numeric.", MsgBoxStyle.OkOnly);
				}
			}
		}

		private void TBoxP_TextChanged(object sender, System.EventArgs e)
		{
			if (UtilityMod.vacuumChamber == null == false)
			{
				double valP;
				if (double.TryParse(TBoxP.Text, out valP))
				{
					UtilityMod.vacuumChamber.pressure = valP;
				}
				else
				{
					Interaction.MsgBox("Pressure value is non numeric.", MsgBoxStyle.OkOnly);
				}
			}
		}

		private void TBoxNsim_TextChanged(object sender, System.EventArgs e)
		{
			if (UtilityMod.listOfMagnetrons.Count != 0)
			{
				double valNs;
				if (double.TryParse(TBoxNsim.Text, out valNs) && Math.Round(valNs) >= int.MinValue && Math.Round(valNs) <= int.MaxValue)
				{
					UtilityMod.listOfMagnetrons[0].Nsim = checked((int)Math.Round(valNs));
				}
				else
				{
					if (!(TBoxNsim.Text != string.Empty && char.ToLower(TBoxNsim.Text[(TBoxNsim.Text.Length - 1)]) == 'e'))
					{
						Interaction.MsgBox("Number of simulated particles is non numeric.", MsgBoxStyle.OkOnly);
					}
				}
			}
		}

		private void TBoxAutosave_TextChanged(object sender, System.EventArgs e)
		{
			if (UtilityMod.listOfMagnetrons.Count != 0)
			{
				double valNAs;
				if (double.TryParse(TBoxAutosave.Text, out valNAs) && Math.Round(valNAs) >= int.MinValue && Math.Round(valNAs) <= int.MaxValue)
				{
					UtilityMod.listOfMagnetrons[0].NautoSave = checked((int)Math.Round(valNAs));
				}
				else
				{
					if (!(TBoxAutosave.Text != string.Empty && char.ToLower(TBoxAutosave.Text[(TBoxAutosave.Text.Length - 1)]) == 'e'))
					{
						Interaction.MsgBox("Number of autosave particles is non numeric.", MsgBoxStyle.OkOnly);
					}
				}
			}
		}

		private void CheckBoxSaveAllSurf_CheckedChanged(object sender, System.EventArgs e)
		{
			if (UtilityMod.vacuumChamber == null == false)
			{
				if (CheckBoxSaveAllSurf.Checked)
				{
					UtilityMod.vacuumChamber.saveAllSurf = true;
				}
				else
				{
					UtilityMod.vacuumChamber.saveAllSurf = false;
				}
			}
		}

		private void CheckBoxSaveTrajectories_CheckedChanged(object sender, System.EventArgs e)
		{
			if (UtilityMod.vacuumChamber == null == false)
			{
				if (CheckBoxSaveTrajectories.Checked)
				{
					UtilityMod.vacuumChamber.saveTrajectories = true;
				}
				else
				{
					UtilityMod.vacuumChamber.saveTrajectories = false;
				}
			}
		}

		// Updates all controls in the form with the values from the corresponding configuration parameters.
		internal void UpdateForm()
		{
			if (UtilityMod.vacuumChamber == null)
			{
				foreach (Control ctrl in GBoxChamber.Controls)
				{
					if (ctrl.GetType() == typeof(Button))
					{
						ctrl.Text = "N/A";
						ctrl.Enabled = false;
					}
					else if (ctrl.GetType() == typeof(TextBox))
					{
						ctrl.Enabled = false;
					}
				}
				this.TBoxP.Text = "";
				this.TBoxTemp.Text = "";
				this.CheckBoxSaveAllSurf.Enabled = false;
				this.CheckBoxSaveTrajectories.Enabled = false;
				this.CheckBoxSaveAllSurf.Checked = false;
				this.CheckBoxSaveTrajectories.Checked = false;
			}
			else
			{
				ButtonChamberType.Text = UtilityMod.vacuumChamber.shape;
				TBoxTemp.Text = Conversions.ToString(UtilityMod.vacuumChamber.temperature);
				TBoxP.Text = Conversions.ToString(UtilityMod.vacuumChamber.pressure);
				ButtonGas.Text = UtilityMod.vacuumChamber.gasElement.symbol;
				// enables buttons.
				this.ButtonGas.Enabled = true;
				this.ButtonChamberType.Enabled = true;
				this.TBoxTemp.Enabled = true;
				this.TBoxP.Enabled = true;
				this.CheckBoxSaveAllSurf.Enabled = true;
				this.CheckBoxSaveTrajectories.Enabled = true;
				this.CheckBoxSaveAllSurf.Checked = UtilityMod.vacuumChamber.saveAllSurf;
				this.CheckBoxSaveTrajectories.Checked = UtilityMod.vacuumChamber.saveTrajectories;
			}

			if (UtilityMod.listOfMagnetrons.Count == 0)
			{
				foreach (Control ctrl in GBoxSource.Controls)
				{
					if (ctrl.GetType() == typeof(Button))
					{
						ctrl.Text = "N/A";
						ctrl.Enabled = false;
					}
				}
				this.TBoxNsim.Enabled = false;
				this.TBoxNsim.Text = "";
				this.TBoxAutosave.Enabled = false;
				this.TBoxAutosave.Text = "";
			}
			else
			{
				Magnetron M = UtilityMod.listOfMagnetrons[0];
				ButtonTargetShape.Text = M.sourceType;
				ButtonTargetElement.Text = M.targetEl.symbol;
				TBoxNsim.Text = Conversions.ToString(M.Nsim);
				TBoxAutosave.Text = Conversions.ToString(M.NautoSave);
				ButtonRacetrackType.Text = M.racetrackType;
				ButtonAngDist.Text = M.angularDist;
				ButtonEnergyDist.Text = M.energyDist;
				ButtonPotential.Text = M.potential;
				// reenable buttons.
				foreach (Control ctrl in GBoxSource.Controls)
				{
					if (ctrl.GetType() == typeof(Button) | ctrl.GetType() == typeof(TextBox))
					{
						ctrl.Enabled = true;
					}
				}
			}
		}

	}
}
