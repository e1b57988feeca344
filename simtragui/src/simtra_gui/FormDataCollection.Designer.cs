using Microsoft.VisualBasic.CompilerServices;

namespace simtra_gui;

public partial class FormDataCollection : System.Windows.Forms.Form
{
	// Form overrides dispose to clean up the component list.
	[System.Diagnostics.DebuggerNonUserCode()]
	protected override void Dispose(bool disposing)
	{
		try
		{
			if (disposing && components is not null)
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
	[System.Runtime.CompilerServices.AccessedThroughProperty("TboxMeshSize")]
	private System.Windows.Forms.TextBox _TboxMeshSize;
	[System.Runtime.CompilerServices.AccessedThroughProperty("Button1")]
	private System.Windows.Forms.Button _Button1;
	[System.Runtime.CompilerServices.AccessedThroughProperty("Label2")]
	private System.Windows.Forms.Label _Label2;
	[System.Runtime.CompilerServices.AccessedThroughProperty("ButtonClear")]
	private System.Windows.Forms.Button _ButtonClear;
	[System.Runtime.CompilerServices.AccessedThroughProperty("GroupBox1")]
	private System.Windows.Forms.GroupBox _GroupBox1;
	[System.Runtime.CompilerServices.AccessedThroughProperty("CheckBoxFlight")]
	private System.Windows.Forms.CheckBox _CheckBoxFlight;
	[System.Runtime.CompilerServices.AccessedThroughProperty("CheckBoxLaunchHit")]
	private System.Windows.Forms.CheckBox _CheckBoxLaunchHit;
	[System.Runtime.CompilerServices.AccessedThroughProperty("CheckBoxPath")]
	private System.Windows.Forms.CheckBox _CheckBoxPath;
	[System.Runtime.CompilerServices.AccessedThroughProperty("CheckBoxScat")]
	private System.Windows.Forms.CheckBox _CheckBoxScat;
	[System.Runtime.CompilerServices.AccessedThroughProperty("CheckBoxCos")]
	private System.Windows.Forms.CheckBox _CheckBoxCos;
	[System.Runtime.CompilerServices.AccessedThroughProperty("CheckBoxColl")]
	private System.Windows.Forms.CheckBox _CheckBoxColl;
	[System.Runtime.CompilerServices.AccessedThroughProperty("CheckBoxE")]
	private System.Windows.Forms.CheckBox _CheckBoxE;
	[System.Runtime.CompilerServices.AccessedThroughProperty("CheckBoxN")]
	private System.Windows.Forms.CheckBox _CheckBoxN;

	// NOTE: The following procedure is required by the Windows Form Designer
	// It can be modified using the Windows Form Designer.  
	// Do not modify it using the code editor.
	[System.Diagnostics.DebuggerStepThrough()]
	private void InitializeComponent()
	{
		this.Label1 = new System.Windows.Forms.Label();
		this.TboxMeshSize = new System.Windows.Forms.TextBox();
		this.Button1 = new System.Windows.Forms.Button();
		this.Label2 = new System.Windows.Forms.Label();
		this.ButtonClear = new System.Windows.Forms.Button();
		this.GroupBox1 = new System.Windows.Forms.GroupBox();
		this.CheckBoxN = new System.Windows.Forms.CheckBox();
		this.CheckBoxE = new System.Windows.Forms.CheckBox();
		this.CheckBoxColl = new System.Windows.Forms.CheckBox();
		this.CheckBoxCos = new System.Windows.Forms.CheckBox();
		this.CheckBoxScat = new System.Windows.Forms.CheckBox();
		this.CheckBoxPath = new System.Windows.Forms.CheckBox();
		this.CheckBoxLaunchHit = new System.Windows.Forms.CheckBox();
		this.CheckBoxFlight = new System.Windows.Forms.CheckBox();
		this.GroupBox1.SuspendLayout();
		this.SuspendLayout();
		// 
		// Label1
		// 
		this.Label1.AutoSize = true;
		this.Label1.Location = new System.Drawing.Point(12, 176);
		this.Label1.Name = "Label1";
		this.Label1.Size = new System.Drawing.Size(71, 17);
		this.Label1.TabIndex = 0;
		this.Label1.Text = "Mesh size";
		// 
		// TboxMeshSize
		// 
		this.TboxMeshSize.Location = new System.Drawing.Point(89, 173);
		this.TboxMeshSize.Name = "TboxMeshSize";
		this.TboxMeshSize.Size = new System.Drawing.Size(58, 22);
		this.TboxMeshSize.TabIndex = 1;
		// 
		// Button1
		// 
		this.Button1.Location = new System.Drawing.Point(193, 237);
		this.Button1.Name = "Button1";
		this.Button1.Size = new System.Drawing.Size(86, 26);
		this.Button1.TabIndex = 2;
		this.Button1.Text = "Apply to all";
		this.Button1.UseVisualStyleBackColor = true;
		// 
		// Label2
		// 
		this.Label2.AutoSize = true;
		this.Label2.Location = new System.Drawing.Point(153, 176);
		this.Label2.Name = "Label2";
		this.Label2.Size = new System.Drawing.Size(41, 17);
		this.Label2.TabIndex = 3;
		this.Label2.Text = "cm^2";
		// 
		// ButtonClear
		// 
		this.ButtonClear.Location = new System.Drawing.Point(285, 237);
		this.ButtonClear.Name = "ButtonClear";
		this.ButtonClear.Size = new System.Drawing.Size(86, 26);
		this.ButtonClear.TabIndex = 4;
		this.ButtonClear.Text = "Clear all";
		this.ButtonClear.UseVisualStyleBackColor = true;
		// 
		// GroupBox1
		// 
		this.GroupBox1.Controls.Add(this.CheckBoxFlight);
		this.GroupBox1.Controls.Add(this.CheckBoxLaunchHit);
		this.GroupBox1.Controls.Add(this.CheckBoxPath);
		this.GroupBox1.Controls.Add(this.CheckBoxScat);
		this.GroupBox1.Controls.Add(this.CheckBoxCos);
		this.GroupBox1.Controls.Add(this.CheckBoxColl);
		this.GroupBox1.Controls.Add(this.CheckBoxE);
		this.GroupBox1.Controls.Add(this.CheckBoxN);
		this.GroupBox1.Location = new System.Drawing.Point(15, 12);
		this.GroupBox1.Name = "GroupBox1";
		this.GroupBox1.Size = new System.Drawing.Size(356, 139);
		this.GroupBox1.TabIndex = 5;
		this.GroupBox1.TabStop = false;
		this.GroupBox1.Text = "GroupBox1";
		// 
		// CheckBoxN
		// 
		this.CheckBoxN.AutoSize = true;
		this.CheckBoxN.Location = new System.Drawing.Point(6, 21);
		this.CheckBoxN.Name = "CheckBoxN";
		this.CheckBoxN.Size = new System.Drawing.Size(153, 21);
		this.CheckBoxN.TabIndex = 0;
		this.CheckBoxN.Text = "Number of particles";
		this.CheckBoxN.UseVisualStyleBackColor = true;
		// 
		// CheckBoxE
		// 
		this.CheckBoxE.AutoSize = true;
		this.CheckBoxE.Location = new System.Drawing.Point(6, 75);
		this.CheckBoxE.Name = "CheckBoxE";
		this.CheckBoxE.Size = new System.Drawing.Size(125, 21);
		this.CheckBoxE.TabIndex = 1;
		this.CheckBoxE.Text = "Particle energy";
		this.CheckBoxE.UseVisualStyleBackColor = true;
		// 
		// CheckBoxColl
		// 
		this.CheckBoxColl.AutoSize = true;
		this.CheckBoxColl.Location = new System.Drawing.Point(6, 48);
		this.CheckBoxColl.Name = "CheckBoxColl";
		this.CheckBoxColl.Size = new System.Drawing.Size(157, 21);
		this.CheckBoxColl.TabIndex = 2;
		this.CheckBoxColl.Text = "Number of collisions";
		this.CheckBoxColl.UseVisualStyleBackColor = true;
		// 
		// CheckBoxCos
		// 
		this.CheckBoxCos.AutoSize = true;
		this.CheckBoxCos.Location = new System.Drawing.Point(6, 102);
		this.CheckBoxCos.Name = "CheckBoxCos";
		this.CheckBoxCos.Size = new System.Drawing.Size(155, 21);
		this.CheckBoxCos.TabIndex = 3;
		this.CheckBoxCos.Text = "cos incidence angle";
		this.CheckBoxCos.UseVisualStyleBackColor = true;
		// 
		// CheckBoxScat
		// 
		this.CheckBoxScat.AutoSize = true;
		this.CheckBoxScat.Location = new System.Drawing.Point(194, 21);
		this.CheckBoxScat.Name = "CheckBoxScat";
		this.CheckBoxScat.Size = new System.Drawing.Size(133, 21);
		this.CheckBoxScat.TabIndex = 4;
		this.CheckBoxScat.Text = "Scattering angle";
		this.CheckBoxScat.UseVisualStyleBackColor = true;
		// 
		// CheckBoxPath
		// 
		this.CheckBoxPath.AutoSize = true;
		this.CheckBoxPath.Location = new System.Drawing.Point(194, 48);
		this.CheckBoxPath.Name = "CheckBoxPath";
		this.CheckBoxPath.Size = new System.Drawing.Size(102, 21);
		this.CheckBoxPath.TabIndex = 5;
		this.CheckBoxPath.Text = "Path length";
		this.CheckBoxPath.UseVisualStyleBackColor = true;
		// 
		// CheckBoxLaunchHit
		// 
		this.CheckBoxLaunchHit.AutoSize = true;
		this.CheckBoxLaunchHit.Location = new System.Drawing.Point(194, 75);
		this.CheckBoxLaunchHit.Name = "CheckBoxLaunchHit";
		this.CheckBoxLaunchHit.Size = new System.Drawing.Size(156, 21);
		this.CheckBoxLaunchHit.TabIndex = 6;
		this.CheckBoxLaunchHit.Text = "Launch and hit cells";
		this.CheckBoxLaunchHit.UseVisualStyleBackColor = true;
		// 
		// CheckBoxFlight
		// 
		this.CheckBoxFlight.AutoSize = true;
		this.CheckBoxFlight.Location = new System.Drawing.Point(194, 102);
		this.CheckBoxFlight.Name = "CheckBoxFlight";
		this.CheckBoxFlight.Size = new System.Drawing.Size(111, 21);
		this.CheckBoxFlight.TabIndex = 7;
		this.CheckBoxFlight.Text = "Time of flight";
		this.CheckBoxFlight.UseVisualStyleBackColor = true;
		// 
		// FormDataCollection
		// 
		this.AutoScaleDimensions = new System.Drawing.SizeF(8F, 16F);
		this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
		this.ClientSize = new System.Drawing.Size(383, 275);
		this.Controls.Add(this.GroupBox1);
		this.Controls.Add(this.ButtonClear);
		this.Controls.Add(this.Label2);
		this.Controls.Add(this.Button1);
		this.Controls.Add(this.TboxMeshSize);
		this.Controls.Add(this.Label1);
		this.Name = "FormDataCollection";
		this.Text = "Data Collection";
		this.GroupBox1.ResumeLayout(false);
		this.GroupBox1.PerformLayout();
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

	internal virtual System.Windows.Forms.TextBox TboxMeshSize
	{
		get
		{
			return _TboxMeshSize;
		}

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
		set
		{
			System.EventHandler withEventsField__TboxMeshSize_TextChanged = TboxMeshSize_TextChanged;
			if (_TboxMeshSize is not null)
			{
				_TboxMeshSize.TextChanged -= withEventsField__TboxMeshSize_TextChanged;
			}

			_TboxMeshSize = value;
			if (_TboxMeshSize is not null)
			{
				_TboxMeshSize.TextChanged += withEventsField__TboxMeshSize_TextChanged;
			}
		}
	}

	internal virtual System.Windows.Forms.Button Button1
	{
		get
		{
			return _Button1;
		}

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
		set
		{
			System.EventHandler withEventsField__Button1_Click = Button1_Click;
			if (_Button1 is not null)
			{
				_Button1.Click -= withEventsField__Button1_Click;
			}

			_Button1 = value;
			if (_Button1 is not null)
			{
				_Button1.Click += withEventsField__Button1_Click;
			}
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

	internal virtual System.Windows.Forms.Button ButtonClear
	{
		get
		{
			return _ButtonClear;
		}

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
		set
		{
			System.EventHandler withEventsField__ButtonClear_Click = ButtonClear_Click;
			if (_ButtonClear is not null)
			{
				_ButtonClear.Click -= withEventsField__ButtonClear_Click;
			}

			_ButtonClear = value;
			if (_ButtonClear is not null)
			{
				_ButtonClear.Click += withEventsField__ButtonClear_Click;
			}
		}
	}

	internal virtual System.Windows.Forms.GroupBox GroupBox1
	{
		get
		{
			return _GroupBox1;
		}

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
		set
		{
			_GroupBox1 = value;
		}
	}

	internal virtual System.Windows.Forms.CheckBox CheckBoxFlight
	{
		get
		{
			return _CheckBoxFlight;
		}

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
		set
		{
			_CheckBoxFlight = value;
		}
	}

	internal virtual System.Windows.Forms.CheckBox CheckBoxLaunchHit
	{
		get
		{
			return _CheckBoxLaunchHit;
		}

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
		set
		{
			_CheckBoxLaunchHit = value;
		}
	}

	internal virtual System.Windows.Forms.CheckBox CheckBoxPath
	{
		get
		{
			return _CheckBoxPath;
		}

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
		set
		{
			_CheckBoxPath = value;
		}
	}

	internal virtual System.Windows.Forms.CheckBox CheckBoxScat
	{
		get
		{
			return _CheckBoxScat;
		}

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
		set
		{
			_CheckBoxScat = value;
		}
	}

	internal virtual System.Windows.Forms.CheckBox CheckBoxCos
	{
		get
		{
			return _CheckBoxCos;
		}

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
		set
		{
			_CheckBoxCos = value;
		}
	}

	internal virtual System.Windows.Forms.CheckBox CheckBoxColl
	{
		get
		{
			return _CheckBoxColl;
		}

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
		set
		{
			_CheckBoxColl = value;
		}
	}

	internal virtual System.Windows.Forms.CheckBox CheckBoxE
	{
		get
		{
			return _CheckBoxE;
		}

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
		set
		{
			_CheckBoxE = value;
		}
	}

	internal virtual System.Windows.Forms.CheckBox CheckBoxN
	{
		get
		{
			return _CheckBoxN;
		}

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
		set
		{
			_CheckBoxN = value;
		}
	}
}
