namespace simtra_gui
{
	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	public class FormDummyTemplate : System.Windows.Forms.Form
	{
		
		public FormDummyTemplate()
		{
			this.Load += new System.EventHandler(this.FormDummyTemplate_load);
			this.surfaces = new System.Collections.Generic.List<simtradraw.Surface>();
			this.result = false;
			this.InitializeComponent();
		}
		//Form overrides dispose to clean up the component list.
		[System.Diagnostics.DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			try
			{
				if (disposing && this.components != null)
				{
					this.components.Dispose();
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
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(global::simtra_gui.FormDummyTemplate));
			this.PictureBox1 = new System.Windows.Forms.PictureBox();
			this.LabelName = new System.Windows.Forms.Label();
			this.LabelP1 = new System.Windows.Forms.Label();
			this.LabelP2 = new System.Windows.Forms.Label();
			this.LabelP3 = new System.Windows.Forms.Label();
			this.LabelP4 = new System.Windows.Forms.Label();
			this.LabelP5 = new System.Windows.Forms.Label();
			this.TboxP1 = new System.Windows.Forms.TextBox();
			this.TBoxP2 = new System.Windows.Forms.TextBox();
			this.TBoxP3 = new System.Windows.Forms.TextBox();
			this.TboxP4 = new System.Windows.Forms.TextBox();
			this.TBoxP5 = new System.Windows.Forms.TextBox();
			this.TBoxName = new System.Windows.Forms.TextBox();
			this.ButtonCreateObject = new System.Windows.Forms.Button();
			this.LabelP6 = new System.Windows.Forms.Label();
			this.TBoxP6 = new System.Windows.Forms.TextBox();
			((System.ComponentModel.ISupportInitialize)(this.PictureBox1)).BeginInit();
			this.SuspendLayout();
			//
			//PictureBox1
			//
			this.PictureBox1.Location = new System.Drawing.Point(213, 40);
			this.PictureBox1.Name = "PictureBox1";
			this.PictureBox1.Size = new System.Drawing.Size(500, 250);
			this.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
			this.PictureBox1.TabIndex = 0;
			this.PictureBox1.TabStop = false;
			//
			//LabelName
			//
			this.LabelName.AutoSize = true;
			this.LabelName.Location = new System.Drawing.Point(12, 43);
			this.LabelName.Name = "LabelName";
			this.LabelName.Size = new System.Drawing.Size(49, 17);
			this.LabelName.TabIndex = 0;
			this.LabelName.Text = "Name:";
			//
			//LabelP1
			//
			this.LabelP1.AutoSize = true;
			this.LabelP1.Location = new System.Drawing.Point(12, 71);
			this.LabelP1.Name = "LabelP1";
			this.LabelP1.Size = new System.Drawing.Size(45, 17);
			this.LabelP1.TabIndex = 2;
			this.LabelP1.Text = "para1";
			//
			//LabelP2
			//
			this.LabelP2.AutoSize = true;
			this.LabelP2.Location = new System.Drawing.Point(12, 101);
			this.LabelP2.Name = "LabelP2";
			this.LabelP2.Size = new System.Drawing.Size(45, 17);
			this.LabelP2.TabIndex = 4;
			this.LabelP2.Text = "para2";
			//
			//LabelP3
			//
			this.LabelP3.AutoSize = true;
			this.LabelP3.Location = new System.Drawing.Point(12, 129);
			this.LabelP3.Name = "LabelP3";
			this.LabelP3.Size = new System.Drawing.Size(49, 17);
			this.LabelP3.TabIndex = 6;
			this.LabelP3.Text = "para3:";
			//
			//LabelP4
			//
			this.LabelP4.AutoSize = true;
			this.LabelP4.Location = new System.Drawing.Point(12, 157);
			this.LabelP4.Name = "LabelP4";
			this.LabelP4.Size = new System.Drawing.Size(49, 17);
			this.LabelP4.TabIndex = 8;
			this.LabelP4.Text = "para4:";
			//
			//LabelP5
			//
			this.LabelP5.AutoSize = true;
			this.LabelP5.Location = new System.Drawing.Point(12, 180);
			this.LabelP5.Name = "LabelP5";
			this.LabelP5.Size = new System.Drawing.Size(49, 17);
			this.LabelP5.TabIndex = 10;
			this.LabelP5.Text = "para5:";
			//
			//TboxP1
			//
			this.TboxP1.Location = new System.Drawing.Point(107, 68);
			this.TboxP1.Name = "TboxP1";
			this.TboxP1.Size = new System.Drawing.Size(100, 22);
			this.TboxP1.TabIndex = 3;
			this.TboxP1.Text = "20e-3";
			//
			//TBoxP2
			//
			this.TBoxP2.Location = new System.Drawing.Point(107, 96);
			this.TBoxP2.Name = "TBoxP2";
			this.TBoxP2.Size = new System.Drawing.Size(100, 22);
			this.TBoxP2.TabIndex = 5;
			this.TBoxP2.Text = "10e-3";
			//
			//TBoxP3
			//
			this.TBoxP3.Location = new System.Drawing.Point(107, 124);
			this.TBoxP3.Name = "TBoxP3";
			this.TBoxP3.Size = new System.Drawing.Size(100, 22);
			this.TBoxP3.TabIndex = 7;
			//
			//TboxP4
			//
			this.TboxP4.Location = new System.Drawing.Point(107, 152);
			this.TboxP4.Name = "TboxP4";
			this.TboxP4.Size = new System.Drawing.Size(100, 22);
			this.TboxP4.TabIndex = 9;
			this.TboxP4.Text = "8e-3";
			//
			//TBoxP5
			//
			this.TBoxP5.Location = new System.Drawing.Point(107, 180);
			this.TBoxP5.Name = "TBoxP5";
			this.TBoxP5.Size = new System.Drawing.Size(100, 22);
			this.TBoxP5.TabIndex = 11;
			this.TBoxP5.Text = "0.2e-3";
			//
			//TBoxName
			//
			this.TBoxName.Location = new System.Drawing.Point(107, 40);
			this.TBoxName.Name = "TBoxName";
			this.TBoxName.Size = new System.Drawing.Size(100, 22);
			this.TBoxName.TabIndex = 1;
			//
			//ButtonCreateObject
			//
			this.ButtonCreateObject.Location = new System.Drawing.Point(107, 240);
			this.ButtonCreateObject.Name = "ButtonCreateObject";
			this.ButtonCreateObject.Size = new System.Drawing.Size(100, 50);
			this.ButtonCreateObject.TabIndex = 14;
			this.ButtonCreateObject.Text = "Create object";
			this.ButtonCreateObject.UseVisualStyleBackColor = true;
			//
			//LabelP6
			//
			this.LabelP6.AutoSize = true;
			this.LabelP6.Location = new System.Drawing.Point(12, 213);
			this.LabelP6.Name = "LabelP6";
			this.LabelP6.Size = new System.Drawing.Size(49, 17);
			this.LabelP6.TabIndex = 12;
			this.LabelP6.Text = "para6:";
			//
			//TBoxP6
			//
			this.TBoxP6.Location = new System.Drawing.Point(107, 208);
			this.TBoxP6.Name = "TBoxP6";
			this.TBoxP6.Size = new System.Drawing.Size(100, 22);
			this.TBoxP6.TabIndex = 13;
			//
			//FormDummyTemplate
			//
			this.AutoScaleDimensions = new System.Drawing.SizeF(8, 16);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.ClientSize = new System.Drawing.Size(725, 320);
			this.Controls.Add(this.TBoxP6);
			this.Controls.Add(this.LabelP6);
			this.Controls.Add(this.ButtonCreateObject);
			this.Controls.Add(this.TBoxName);
			this.Controls.Add(this.TBoxP5);
			this.Controls.Add(this.TboxP4);
			this.Controls.Add(this.TBoxP3);
			this.Controls.Add(this.TBoxP2);
			this.Controls.Add(this.TboxP1);
			this.Controls.Add(this.LabelP5);
			this.Controls.Add(this.LabelP4);
			this.Controls.Add(this.LabelP3);
			this.Controls.Add(this.LabelP2);
			this.Controls.Add(this.LabelP1);
			this.Controls.Add(this.LabelName);
			this.Controls.Add(this.PictureBox1);
			this.Icon = (System.Drawing.Icon)resources.GetObject("$this.Icon");
			this.Name = "FormDummyTemplate";
			this.Text = "SIMTRA : Dummy Template";
			((System.ComponentModel.ISupportInitialize)(this.PictureBox1)).EndInit();
			this.ResumeLayout(false);
			this.PerformLayout();
		}
		internal virtual System.Windows.Forms.PictureBox PictureBox1 {
			get { return this._PictureBox1; }
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { this._PictureBox1 = value; }
		}
		internal virtual System.Windows.Forms.Label LabelName {
			get { return this._LabelName; }
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { this._LabelName = value; }
		}
		internal virtual System.Windows.Forms.Label LabelP1 {
			get { return this._LabelP1; }
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { this._LabelP1 = value; }
		}
		internal virtual System.Windows.Forms.Label LabelP2 {
			get { return this._LabelP2; }
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { this._LabelP2 = value; }
		}
		internal virtual System.Windows.Forms.Label LabelP3 {
			get { return this._LabelP3; }
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { this._LabelP3 = value; }
		}
		internal virtual System.Windows.Forms.Label LabelP4 {
			get { return this._LabelP4; }
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { this._LabelP4 = value; }
		}
		internal virtual System.Windows.Forms.Label LabelP5 {
			get { return this._LabelP5; }
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { this._LabelP5 = value; }
		}
		internal virtual System.Windows.Forms.TextBox TboxP1 {
			get { return this._TboxP1; }
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { this._TboxP1 = value; }
		}
		internal virtual System.Windows.Forms.TextBox TBoxP2 {
			get { return this._TBoxP2; }
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { this._TBoxP2 = value; }
		}
		internal virtual System.Windows.Forms.TextBox TBoxP3 {
			get { return this._TBoxP3; }
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { this._TBoxP3 = value; }
		}
		internal virtual System.Windows.Forms.TextBox TboxP4 {
			get { return this._TboxP4; }
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { this._TboxP4 = value; }
		}
		internal virtual System.Windows.Forms.TextBox TBoxP5 {
			get { return this._TBoxP5; }
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { this._TBoxP5 = value; }
		}
		internal virtual System.Windows.Forms.TextBox TBoxName {
			get { return this._TBoxName; }
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { this._TBoxName = value; }
		}
		internal virtual System.Windows.Forms.Button ButtonCreateObject {
			get { return this._ButtonCreateObject; }
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				System.EventHandler value_ButtonCreateObject_Click = new System.EventHandler(this.ButtonCreateObject_Click);
				if (this._ButtonCreateObject != null) {
					this._ButtonCreateObject.Click -= value_ButtonCreateObject_Click;
				}
				this._ButtonCreateObject = value;
				if (this._ButtonCreateObject != null) {
					this._ButtonCreateObject.Click += value_ButtonCreateObject_Click;
				}
			}
		}
		internal virtual System.Windows.Forms.Label LabelP6 {
			get { return this._LabelP6; }
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { this._LabelP6 = value; }
		}
		internal virtual System.Windows.Forms.TextBox TBoxP6 {
			get { return this._TBoxP6; }
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { this._TBoxP6 = value; }
		}
		
		private void FormDummyTemplate_load(object sender, System.EventArgs e)
		{
			this.listOfLabels = new System.Collections.Generic.List<System.Windows.Forms.Label> { this.LabelP1, this.LabelP2, this.LabelP3, this.LabelP4, this.LabelP5, this.LabelP6 };
			this.listofTBox = new System.Collections.Generic.List<System.Windows.Forms.TextBox> { this.TboxP1, this.TBoxP2, this.TBoxP3, this.TboxP4, this.TBoxP5, this.TBoxP6 };
			foreach (System.Windows.Forms.Label label in this.listOfLabels)
			{
				label.Hide();
			}
			foreach (System.Windows.Forms.TextBox textBox in this.listofTBox)
			{
				textBox.Hide();
			}
			string type = this.templateType;
			if (string.Compare(type, "Planar", true) == 0)
			{
				this.LabelP1.Text = "L (m):";
				this.LabelP2.Text = "rho (m):";
				this.LabelP3.Text = "rho_1 (m):";
				this.LabelP4.Text = "rho_2 (m):";
				this.LabelP5.Text = "h_1 (m):";
				this.LabelP6.Text = "h_2 (m):";
				foreach (System.Windows.Forms.Label label in this.listOfLabels)
				{
					label.Show();
				}
				foreach (System.Windows.Forms.TextBox textBox in this.listofTBox)
				{
					textBox.Show();
				}
				this.TboxP1.Text = Microsoft.VisualBasic.CompilerServices.Conversions.ToString(0.07);
				this.TBoxP2.Text = Microsoft.VisualBasic.CompilerServices.Conversions.ToString(0.0415);
				this.TBoxP3.Text = Microsoft.VisualBasic.CompilerServices.Conversions.ToString(0.0285);
				this.TboxP4.Text = Microsoft.VisualBasic.CompilerServices.Conversions.ToString(0.02065);
				this.TBoxP5.Text = Microsoft.VisualBasic.CompilerServices.Conversions.ToString(0.0098);
				this.TBoxP6.Text = Microsoft.VisualBasic.CompilerServices.Conversions.ToString(0.0133);
				this.PictureBox1.Image = global::simtra_gui.My.Resources.Resources.PlanarMagnetron;
			}
			else if (string.Compare(type, "Rotatable", true) == 0)
			{
				this.LabelP1.Text = "L (m):";
				this.LabelP2.Text = "rho (m):";
				this.LabelP1.Show();
				this.LabelP2.Show();
				this.TboxP1.Show();
				this.TBoxP2.Show();
				this.TboxP1.Text = Microsoft.VisualBasic.CompilerServices.Conversions.ToString(0.18);
				this.TBoxP2.Text = Microsoft.VisualBasic.CompilerServices.Conversions.ToString(0.025);
				this.PictureBox1.Image = global::simtra_gui.My.Resources.Resources.ClosedCylinder;
			}
			else if (string.Compare(type, "RecDepMask", true) == 0)
			{
				this.LabelP1.Text = "l_1 (m):";
				this.LabelP2.Text = "w_1 (m):";
				this.LabelP3.Text = "l_2 (m):";
				this.LabelP4.Text = "w_2 (m):";
				this.LabelP5.Text = "h (m):";
				this.LabelP1.Show();
				this.LabelP2.Show();
				this.LabelP3.Show();
				this.LabelP4.Show();
				this.LabelP5.Show();
				this.TboxP1.Show();
				this.TBoxP2.Show();
				this.TBoxP3.Show();
				this.TboxP4.Show();
				this.TBoxP5.Show();
				this.PictureBox1.Image = global::simtra_gui.My.Resources.Resources.RectangularDepositionMask;
			}
			else if (string.Compare(type, "CircDepMask", true) == 0)
			{
				this.LabelP1.Text = "rho_in (m):";
				this.LabelP2.Text = "rho_out (m):";
				this.LabelP3.Text = "h (m):";
				this.LabelP1.Show();
				this.LabelP2.Show();
				this.LabelP3.Show();
				this.TboxP1.Show();
				this.TBoxP2.Show();
				this.TBoxP3.Show();
				this.PictureBox1.Image = global::simtra_gui.My.Resources.Resources.circDepMask;
			}
			else if (string.Compare(type, "Plate", true) == 0)
			{
				this.LabelP1.Text = "l (m):";
				this.LabelP2.Text = "w (m):";
				this.LabelP3.Text = "t (m):";
				this.LabelP1.Show();
				this.LabelP2.Show();
				this.LabelP3.Show();
				this.TboxP1.Show();
				this.TBoxP2.Show();
				this.TBoxP3.Show();
				this.PictureBox1.Image = global::simtra_gui.My.Resources.Resources.Plate;
			}
			else if (string.Compare(type, "ClosedCylinder", true) == 0)
			{
				this.LabelP1.Text = "L (m):";
				this.LabelP2.Text = "rho (m):";
				this.LabelP1.Show();
				this.LabelP2.Show();
				this.TboxP1.Show();
				this.TBoxP2.Show();
				this.TboxP1.Text = Microsoft.VisualBasic.CompilerServices.Conversions.ToString(0.18);
				this.TBoxP2.Text = Microsoft.VisualBasic.CompilerServices.Conversions.ToString(0.025);
				this.PictureBox1.Image = global::simtra_gui.My.Resources.Resources.ClosedCylinder;
			}
			else if (string.Compare(type, "Tube", true) == 0)
			{
				this.LabelP1.Text = "L (m)";
				this.LabelP2.Text = "rho_in (m)";
				this.LabelP3.Text = "rho_out (m)";
				this.LabelP1.Show();
				this.LabelP2.Show();
				this.LabelP3.Show();
				this.TboxP1.Show();
				this.TBoxP2.Show();
				this.TBoxP3.Show();
				this.PictureBox1.Image = global::simtra_gui.My.Resources.Resources.Tube;
			}
		}
		
		private void ButtonCreateObject_Click(object sender, System.EventArgs e)
		{
			UtilityMod.log = new System.Text.StringBuilder();
			string type = this.templateType;
			if (string.Compare(type, "Planar", true) == 0)
			{
				this.surfaces = this.createPlanar(UtilityMod.str2num(this.TboxP1.Text), UtilityMod.str2num(this.TBoxP2.Text), UtilityMod.str2num(this.TBoxP3.Text), UtilityMod.str2num(this.TboxP4.Text), UtilityMod.str2num(this.TBoxP5.Text), UtilityMod.str2num(this.TBoxP6.Text));
			}
			else if (string.Compare(type, "Rotatable", true) == 0 || string.Compare(type, "ClosedCylinder", true) == 0)
			{
				this.surfaces = simtradraw.Utility.createClosedCylinderSurfaces(UtilityMod.str2num(this.TboxP1.Text), UtilityMod.str2num(this.TBoxP2.Text));
			}
			else if (string.Compare(type, "RecDepMask", true) == 0)
			{
				this.surfaces = this.createRectangularDepositionMask(UtilityMod.str2num(this.TboxP1.Text), UtilityMod.str2num(this.TBoxP2.Text), UtilityMod.str2num(this.TBoxP3.Text), UtilityMod.str2num(this.TboxP4.Text), UtilityMod.str2num(this.TBoxP5.Text));
			}
			else if (string.Compare(type, "CircDepMask", true) == 0)
			{
				this.surfaces = this.createCircDepMask(UtilityMod.str2num(this.TBoxP3.Text), UtilityMod.str2num(this.TboxP1.Text), UtilityMod.str2num(this.TBoxP2.Text));
			}
			else if (string.Compare(type, "Plate", true) == 0)
			{
				this.surfaces = simtradraw.Utility.createCuboidSurfaces(UtilityMod.str2num(this.TBoxP3.Text), UtilityMod.str2num(this.TBoxP2.Text), UtilityMod.str2num(this.TboxP1.Text));
			}
			else if (string.Compare(type, "Tube", true) == 0)
			{
				this.surfaces = this.createTube(UtilityMod.str2num(this.TboxP1.Text), UtilityMod.str2num(this.TBoxP2.Text), UtilityMod.str2num(this.TBoxP3.Text));
			}
			else
			{
				Microsoft.VisualBasic.Interaction.MsgBox("Unknown templateType", Microsoft.VisualBasic.MsgBoxStyle.OkOnly, null);
				this.Close();
			}
			if (UtilityMod.log.Length == 0)
			{
				this.result = true;
				this.Close();
				return;
			}
			UtilityMod.ShowErrors(UtilityMod.log);
		}
		
		private System.Collections.Generic.List<simtradraw.Surface> createPlanar(double L, double rho, double rho_1, double rho_2, double h_1, double h_2)
		{
			System.Collections.Generic.List<simtradraw.Surface> list = new System.Collections.Generic.List<simtradraw.Surface>();
			OpenTK.Vector3d origin = new OpenTK.Vector3d(0d, 0d, -L / 2d);
			OpenTK.Vector3d pointA = new OpenTK.Vector3d(0d, rho, -L / 2d);
			OpenTK.Vector3d pointB = new OpenTK.Vector3d(rho, 0d, -L / 2d);
			double[] parameters = new double[] { 0d, 2d, 0d, 0d, rho, 180d };
			simtradraw.Surface surface = new simtradraw.Circle(origin, pointA, pointB, rho, 180d, "leftDisk");
			surface.parameters = parameters;
			list.Add(surface);
			origin = new OpenTK.Vector3d(0d, 0d, -L / 2d);
			pointA = new OpenTK.Vector3d(0d, 0d, L / 2d);
			pointB = new OpenTK.Vector3d(rho, 0d, -L / 2d);
			surface = new simtradraw.Cylinder(origin, pointA, pointB, 180d, "mantle");
			list.Add(surface);
			origin = new OpenTK.Vector3d(0d, 0d, L / 2d);
			pointA = new OpenTK.Vector3d(0d, rho, L / 2d);
			pointB = new OpenTK.Vector3d(rho, 0d, L / 2d);
			parameters = new double[] { 2d, 2d, rho, 180d, rho_1, 180d };
			surface = new simtradraw.Ring(origin, pointA, pointB, parameters, "rightRing");
			list.Add(surface);
			origin = new OpenTK.Vector3d(0d, 0d, L / 2d - h_1);
			pointA = new OpenTK.Vector3d(0d, 0d, L / 2d);
			pointB = new OpenTK.Vector3d(rho_1, 0d, L / 2d);
			surface = new simtradraw.Cone(origin, pointA, pointB, rho_2, 180d, "shield");
			list.Add(surface);
			origin = new OpenTK.Vector3d(0d, 0d, L / 2d - h_2);
			pointA = new OpenTK.Vector3d(0d, 0d, L / 2d - h_1);
			pointB = new OpenTK.Vector3d(rho_2, 0d, L / 2d - h_2);
			surface = new simtradraw.Cylinder(origin, pointA, pointB, 180d, "smallCylinder");
			list.Add(surface);
			origin = new OpenTK.Vector3d(0d, 0d, L / 2d - h_2);
			pointA = new OpenTK.Vector3d(rho_2, 0d, L / 2d - h_2);
			pointB = new OpenTK.Vector3d(0d, rho_2, L / 2d - h_2);
			surface = new simtradraw.Circle(origin, pointA, pointB, rho_2, 180d, "target");
			list.Add(surface);
			return list;
		}
		
		private System.Collections.Generic.List<simtradraw.Surface> createRectangularDepositionMask(double outerLength, double outerWidth, double innerLength, double innerWidth, double height)
		{
			System.Collections.Generic.List<simtradraw.Surface> list = new System.Collections.Generic.List<simtradraw.Surface>();
			OpenTK.Vector3d origin = new OpenTK.Vector3d(height / 2d, 0d, 0d);
			OpenTK.Vector3d pointA = new OpenTK.Vector3d(height / 2d, 0d, outerLength / 2d);
			OpenTK.Vector3d pointB = new OpenTK.Vector3d(height / 2d, -outerWidth / 2d, 0d);
			double[] parameters = new double[] { 1d, 1d, outerLength / 2d, outerWidth / 2d, innerLength / 2d, innerWidth / 2d };
			simtradraw.Surface surface = new simtradraw.Frame(origin, pointA, pointB, parameters, "outerTop");
			surface.saveDep = true;
			surface.N1 = 1;
			surface.N2 = 1;
			list.Add(surface);
			origin = new OpenTK.Vector3d(-height / 2d, 0d, 0d);
			pointA = new OpenTK.Vector3d(-height / 2d, 0d, outerLength / 2d);
			pointB = new OpenTK.Vector3d(-height / 2d, -outerWidth / 2d, 0d);
			surface = new simtradraw.Frame(origin, pointA, pointB, parameters, "outerBottom");
			list.Add(surface);
			origin = new OpenTK.Vector3d(0d, 0d, -outerLength / 2d);
			pointA = new OpenTK.Vector3d(0d, -outerWidth / 2d, -outerLength / 2d);
			pointB = new OpenTK.Vector3d(height / 2d, 0d, -outerLength / 2d);
			surface = new simtradraw.Rectangle(origin, pointA, pointB, outerWidth / 2d, height / 2d, "outerLeft");
			list.Add(surface);
			origin = new OpenTK.Vector3d(0d, 0d, outerLength / 2d);
			pointA = new OpenTK.Vector3d(0d, -outerWidth / 2d, outerLength / 2d);
			pointB = new OpenTK.Vector3d(height / 2d, 0d, outerLength / 2d);
			surface = new simtradraw.Rectangle(origin, pointA, pointB, outerWidth / 2d, height / 2d, "outerRight");
			list.Add(surface);
			origin = new OpenTK.Vector3d(0d, outerWidth / 2d, 0d);
			pointA = new OpenTK.Vector3d(0d, outerWidth / 2d, outerLength / 2d);
			pointB = new OpenTK.Vector3d(outerLength / 2d, outerWidth / 2d, 0d);
			surface = new simtradraw.Rectangle(origin, pointA, pointB, outerLength / 2d, height / 2d, "outerFront");
			list.Add(surface);
			origin = new OpenTK.Vector3d(0d, -outerWidth / 2d, 0d);
			pointA = new OpenTK.Vector3d(0d, -outerWidth / 2d, outerLength / 2d);
			pointB = new OpenTK.Vector3d(outerLength / 2d, -outerWidth / 2d, 0d);
			surface = new simtradraw.Rectangle(origin, pointA, pointB, outerLength / 2d, height / 2d, "outerBack");
			list.Add(surface);
			origin = new OpenTK.Vector3d(0d, 0d, -innerLength / 2d);
			pointA = new OpenTK.Vector3d(0d, -innerWidth / 2d, -innerLength / 2d);
			pointB = new OpenTK.Vector3d(height / 2d, 0d, -innerLength / 2d);
			surface = new simtradraw.Rectangle(origin, pointA, pointB, innerWidth / 2d, height / 2d, "innerLeft");
			list.Add(surface);
			origin = new OpenTK.Vector3d(0d, 0d, innerLength / 2d);
			pointA = new OpenTK.Vector3d(0d, innerWidth / 2d, innerLength / 2d);
			pointB = new OpenTK.Vector3d(height / 2d, 0d, innerLength / 2d);
			surface = new simtradraw.Rectangle(origin, pointA, pointB, innerWidth / 2d, height / 2d, "innerRight");
			list.Add(surface);
			origin = new OpenTK.Vector3d(0d, innerWidth / 2d, 0d);
			pointA = new OpenTK.Vector3d(0d, innerWidth / 2d, innerLength / 2d);
			pointB = new OpenTK.Vector3d(height / 2d, innerWidth / 2d, 0d);
			surface = new simtradraw.Rectangle(origin, pointA, pointB, innerLength / 2d, height / 2d, "innerFront");
			list.Add(surface);
			origin = new OpenTK.Vector3d(0d, -innerWidth / 2d, 0d);
			pointA = new OpenTK.Vector3d(0d, -innerWidth / 2d, innerLength / 2d);
			pointB = new OpenTK.Vector3d(height / 2d, -innerWidth / 2d, 0d);
			surface = new simtradraw.Rectangle(origin, pointA, pointB, innerLength / 2d, height / 2d, "innerBack");
			list.Add(surface);
			return list;
		}
		
		private System.Collections.Generic.List<simtradraw.Surface> createCircDepMask(double lz, double lrho_in, double lrho_out)
		{
			System.Collections.Generic.List<simtradraw.Surface> list = new System.Collections.Generic.List<simtradraw.Surface>();
			OpenTK.Vector3d origin = new OpenTK.Vector3d(lz / 2d, 0d, 0d);
			OpenTK.Vector3d pointA = new OpenTK.Vector3d(lz / 2d, lrho_out, 0d);
			OpenTK.Vector3d pointB = new OpenTK.Vector3d(lz / 2d, 0d, lrho_out);
			double[] parameters = new double[] { 2d, 2d, lrho_out, 180d, lrho_in, 180d };
			simtradraw.Surface surface = new simtradraw.Ring(origin, pointA, pointB, parameters, "topRing");
			list.Add(surface);
			origin = new OpenTK.Vector3d(-lz / 2d, 0d, 0d);
			pointA = new OpenTK.Vector3d(lz / 2d, 0d, 0d);
			pointB = new OpenTK.Vector3d(-lz / 2d, 0d, lrho_out);
			parameters = new double[] { 180d };
			surface = new simtradraw.Cylinder(origin, pointA, pointB, 180d, "mantle");
			surface.parameters = parameters;
			list.Add(surface);
			origin = new OpenTK.Vector3d(-lz / 2d, 0d, 0d);
			pointA = new OpenTK.Vector3d(-lz / 2d, lrho_out, 0d);
			pointB = new OpenTK.Vector3d(-lz / 2d, 0d, lrho_out);
			parameters = new double[] { 2d, 2d, lrho_out, 180d, lrho_in, 180d };
			surface = new simtradraw.Ring(origin, pointA, pointB, parameters, "topRing");
			list.Add(surface);
			return list;
		}
		
		private System.Collections.Generic.List<simtradraw.Surface> createTube(double lz, double lrho_in, double lrho_out)
		{
			if (lrho_in >= lrho_out)
			{
				UtilityMod.log.AppendLine("Inner radius should be smaller than outer radius.");
				return null;
			}
			System.Collections.Generic.List<simtradraw.Surface> list = new System.Collections.Generic.List<simtradraw.Surface>();
			OpenTK.Vector3d origin = new OpenTK.Vector3d(0d, 0d, -lz / 2d);
			OpenTK.Vector3d pointA = new OpenTK.Vector3d(0d, lrho_out, -lz / 2d);
			OpenTK.Vector3d pointB = new OpenTK.Vector3d(lrho_out, 0d, -lz / 2d);
			double[] parameters = new double[] { 2d, 2d, lrho_out, 180d, lrho_in, 180d };
			simtradraw.Surface surface = new simtradraw.Ring(origin, pointA, pointB, parameters, "leftRing");
			surface.parameters = parameters;
			list.Add(surface);
			origin = new OpenTK.Vector3d(0d, 0d, lz / 2d);
			pointA = new OpenTK.Vector3d(0d, lrho_out, lz / 2d);
			pointB = new OpenTK.Vector3d(lrho_out, 0d, lz / 2d);
			parameters = new double[] { 2d, 2d, lrho_out, 180d, lrho_in, 180d };
			surface = new simtradraw.Ring(origin, pointA, pointB, parameters, "rightRing");
			surface.parameters = parameters;
			list.Add(surface);
			origin = new OpenTK.Vector3d(0d, 0d, -lz / 2d);
			pointA = new OpenTK.Vector3d(0d, 0d, lz / 2d);
			pointB = new OpenTK.Vector3d(-lrho_out, 0d, -lz / 2d);
			parameters = new double[] { 180d };
			surface = new simtradraw.Cylinder(origin, pointA, pointB, 180d, "mantle");
			surface.parameters = parameters;
			list.Add(surface);
			return list;
		}
		
		private System.ComponentModel.IContainer components;
		[System.Runtime.CompilerServices.AccessedThroughProperty("PictureBox1")]
		private System.Windows.Forms.PictureBox _PictureBox1;
		[System.Runtime.CompilerServices.AccessedThroughProperty("LabelName")]
		private System.Windows.Forms.Label _LabelName;
		[System.Runtime.CompilerServices.AccessedThroughProperty("LabelP1")]
		private System.Windows.Forms.Label _LabelP1;
		[System.Runtime.CompilerServices.AccessedThroughProperty("LabelP2")]
		private System.Windows.Forms.Label _LabelP2;
		[System.Runtime.CompilerServices.AccessedThroughProperty("LabelP3")]
		private System.Windows.Forms.Label _LabelP3;
		[System.Runtime.CompilerServices.AccessedThroughProperty("LabelP4")]
		private System.Windows.Forms.Label _LabelP4;
		[System.Runtime.CompilerServices.AccessedThroughProperty("LabelP5")]
		private System.Windows.Forms.Label _LabelP5;
		[System.Runtime.CompilerServices.AccessedThroughProperty("TboxP1")]
		private System.Windows.Forms.TextBox _TboxP1;
		[System.Runtime.CompilerServices.AccessedThroughProperty("TBoxP2")]
		private System.Windows.Forms.TextBox _TBoxP2;
		[System.Runtime.CompilerServices.AccessedThroughProperty("TBoxP3")]
		private System.Windows.Forms.TextBox _TBoxP3;
		[System.Runtime.CompilerServices.AccessedThroughProperty("TboxP4")]
		private System.Windows.Forms.TextBox _TboxP4;
		[System.Runtime.CompilerServices.AccessedThroughProperty("TBoxP5")]
		private System.Windows.Forms.TextBox _TBoxP5;
		[System.Runtime.CompilerServices.AccessedThroughProperty("TBoxName")]
		private System.Windows.Forms.TextBox _TBoxName;
		[System.Runtime.CompilerServices.AccessedThroughProperty("ButtonCreateObject")]
		private System.Windows.Forms.Button _ButtonCreateObject;
		[System.Runtime.CompilerServices.AccessedThroughProperty("LabelP6")]
		private System.Windows.Forms.Label _LabelP6;
		[System.Runtime.CompilerServices.AccessedThroughProperty("TBoxP6")]
		private System.Windows.Forms.TextBox _TBoxP6;
		internal System.Collections.Generic.List<simtradraw.Surface> surfaces;
		internal bool result;
		private System.Collections.Generic.List<System.Windows.Forms.Label> listOfLabels;
		private System.Collections.Generic.List<System.Windows.Forms.TextBox> listofTBox;
		internal string templateType;
	}
}
