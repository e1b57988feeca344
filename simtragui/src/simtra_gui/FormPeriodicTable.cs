/*
 * Shows a periodic-table picker dialog in which each button stands for one element, and returns
 * the element the user clicks. On load the buttons are collected into an array ordered so that
 * index Z-1 holds the button for atomic number Z, matching the order of the element records in the
 * PTable instance. Every button is then labelled and coloured from that array. Hovering over a
 * button fills the detail labels for that element. Clicking a button copies its record into
 * SelectedElementFields, sets result to true and closes the form, so a caller reads both fields
 * once the dialog has closed.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Drawing;
using System.Windows.Forms;
using simtracalc;

namespace simtra_gui
{
    public partial class FormPeriodicTable : Form
    {
        /// <summary>
        /// Container for designer-created components such as the tooltip; it is released in
        /// Dispose.
        /// </summary>
        private global::System.ComponentModel.IContainer components;

        /// <summary>
        /// Line and button fields are the designer-created controls; each _bPTn button carries its
        /// atomic number n in Tag, which the click and hover handlers convert back into an index.
        /// </summary>
        private global::System.Windows.Forms.Label _Line6;
        private global::System.Windows.Forms.Label _Line5;
        private global::System.Windows.Forms.Label _Line4;
        private global::System.Windows.Forms.Label _Line3;
        private global::System.Windows.Forms.Label _Line2;
        private global::System.Windows.Forms.Label _Line1;
        private global::System.Windows.Forms.Button _bPT1;
        private global::System.Windows.Forms.Button _bPT103;
        private global::System.Windows.Forms.Button _bPT102;
        private global::System.Windows.Forms.Button _bPT101;
        private global::System.Windows.Forms.Button _bPT100;
        private global::System.Windows.Forms.Button _bPT99;
        private global::System.Windows.Forms.Button _bPT98;
        private global::System.Windows.Forms.Button _bPT97;
        private global::System.Windows.Forms.Button _bPT96;
        private global::System.Windows.Forms.Button _bPT95;
        private global::System.Windows.Forms.Button _bPT94;
        private global::System.Windows.Forms.Button _bPT93;
        private global::System.Windows.Forms.Button _bPT92;
        private global::System.Windows.Forms.Button _bPT91;
        private global::System.Windows.Forms.Button _bPT90;
        private global::System.Windows.Forms.Button _bPT89;
        private global::System.Windows.Forms.Button _bPT71;
        private global::System.Windows.Forms.Button _bPT70;
        private global::System.Windows.Forms.Button _bPT69;
        private global::System.Windows.Forms.Button _bPT68;
        private global::System.Windows.Forms.Button _bPT67;
        private global::System.Windows.Forms.Button _bPT66;
        private global::System.Windows.Forms.Button _bPT65;
        private global::System.Windows.Forms.Button _bPT64;
        private global::System.Windows.Forms.Button _bPT63;
        private global::System.Windows.Forms.Button _bPT62;
        private global::System.Windows.Forms.Button _bPT61;
        private global::System.Windows.Forms.Button _bPT60;
        private global::System.Windows.Forms.Button _bPT59;
        private global::System.Windows.Forms.Button _bPT58;
        private global::System.Windows.Forms.Button _bPT57;
        private global::System.Windows.Forms.Button _bPT118;
        private global::System.Windows.Forms.Button _bPT117;
        private global::System.Windows.Forms.Button _bPT116;
        private global::System.Windows.Forms.Button _bPT115;
        private global::System.Windows.Forms.Button _bPT114;
        private global::System.Windows.Forms.Button _bPT113;
        private global::System.Windows.Forms.Button _bPT112;
        private global::System.Windows.Forms.Button _bPT111;
        private global::System.Windows.Forms.Button _bPT110;
        private global::System.Windows.Forms.Button _bPT109;
        private global::System.Windows.Forms.Button _bPT108;
        private global::System.Windows.Forms.Button _bPT107;
        private global::System.Windows.Forms.Button _bPT106;
        private global::System.Windows.Forms.Button _bPT105;
        private global::System.Windows.Forms.Button _bPT104;
        private global::System.Windows.Forms.Button _bPT88;
        private global::System.Windows.Forms.Button _bPT87;
        private global::System.Windows.Forms.Button _bPT86;
        private global::System.Windows.Forms.Button _bPT85;
        private global::System.Windows.Forms.Button _bPT84;
        private global::System.Windows.Forms.Button _bPT83;
        private global::System.Windows.Forms.Button _bPT82;
        private global::System.Windows.Forms.Button _bPT81;
        private global::System.Windows.Forms.Button _bPT80;
        private global::System.Windows.Forms.Button _bPT79;
        private global::System.Windows.Forms.Button _bPT78;
        private global::System.Windows.Forms.Button _bPT77;
        private global::System.Windows.Forms.Button _bPT76;
        private global::System.Windows.Forms.Button _bPT75;
        private global::System.Windows.Forms.Button _bPT74;
        private global::System.Windows.Forms.Button _bPT73;
        private global::System.Windows.Forms.Button _bPT72;
        private global::System.Windows.Forms.Button _bPT56;
        private global::System.Windows.Forms.Button _bPT55;
        private global::System.Windows.Forms.Button _bPT54;
        private global::System.Windows.Forms.Button _bPT53;
        private global::System.Windows.Forms.Button _bPT52;
        private global::System.Windows.Forms.Button _bPT51;
        private global::System.Windows.Forms.Button _bPT50;
        private global::System.Windows.Forms.Button _bPT49;
        private global::System.Windows.Forms.Button _bPT48;
        private global::System.Windows.Forms.Button _bPT47;
        private global::System.Windows.Forms.Button _bPT46;
        private global::System.Windows.Forms.Button _bPT45;
        private global::System.Windows.Forms.Button _bPT44;
        private global::System.Windows.Forms.Button _bPT43;
        private global::System.Windows.Forms.Button _bPT42;
        private global::System.Windows.Forms.Button _bPT41;
        private global::System.Windows.Forms.Button _bPT40;
        private global::System.Windows.Forms.Button _bPT39;
        private global::System.Windows.Forms.Button _bPT38;
        private global::System.Windows.Forms.Button _bPT37;
        private global::System.Windows.Forms.Button _bPT36;
        private global::System.Windows.Forms.Button _bPT35;
        private global::System.Windows.Forms.Button _bPT34;
        private global::System.Windows.Forms.Button _bPT33;
        private global::System.Windows.Forms.Button _bPT32;
        private global::System.Windows.Forms.Button _bPT31;
        private global::System.Windows.Forms.Button _bPT30;
        private global::System.Windows.Forms.Button _bPT29;
        private global::System.Windows.Forms.Button _bPT28;
        private global::System.Windows.Forms.Button _bPT27;
        private global::System.Windows.Forms.Button _bPT26;
        private global::System.Windows.Forms.Button _bPT25;
        private global::System.Windows.Forms.Button _bPT24;
        private global::System.Windows.Forms.Button _bPT23;
        private global::System.Windows.Forms.Button _bPT22;
        private global::System.Windows.Forms.Button _bPT21;
        private global::System.Windows.Forms.Button _bPT20;
        private global::System.Windows.Forms.Button _bPT19;
        private global::System.Windows.Forms.Button _bPT18;
        private global::System.Windows.Forms.Button _bPT17;
        private global::System.Windows.Forms.Button _bPT16;
        private global::System.Windows.Forms.Button _bPT15;
        private global::System.Windows.Forms.Button _bPT14;
        private global::System.Windows.Forms.Button _bPT13;
        private global::System.Windows.Forms.Button _bPT12;
        private global::System.Windows.Forms.Button _bPT11;
        private global::System.Windows.Forms.Button _bPT10;
        private global::System.Windows.Forms.Button _bPT9;
        private global::System.Windows.Forms.Button _bPT8;
        private global::System.Windows.Forms.Button _bPT7;
        private global::System.Windows.Forms.Button _bPT6;
        private global::System.Windows.Forms.Button _bPT5;
        private global::System.Windows.Forms.Button _bPT4;
        private global::System.Windows.Forms.Button _bPT3;
        private global::System.Windows.Forms.Button _bPT2;
        /// <summary>
        /// Tooltip shared by the periodic-table buttons.
        /// </summary>
        private global::System.Windows.Forms.ToolTip _ToolTip1;
        /// <summary>
        /// Column and row heading labels for the table grid.
        /// </summary>
        private global::System.Windows.Forms.Label _lbl_g1;
        private global::System.Windows.Forms.Label _lbl_g2;
        private global::System.Windows.Forms.Label _lbl_g3;
        private global::System.Windows.Forms.Label _lbl_g4;
        private global::System.Windows.Forms.Label _lbl_g5;
        private global::System.Windows.Forms.Label _lbl_g6;
        private global::System.Windows.Forms.Label _lbl_g7;
        private global::System.Windows.Forms.Label _lbl_g8;
        private global::System.Windows.Forms.Label _lbl_g9;
        private global::System.Windows.Forms.Label _lbl_g10;
        private global::System.Windows.Forms.Label _lbl_g11;
        private global::System.Windows.Forms.Label _lbl_g12;
        private global::System.Windows.Forms.Label _lbl_g13;
        private global::System.Windows.Forms.Label _lbl_g14;
        private global::System.Windows.Forms.Label _lbl_g15;
        private global::System.Windows.Forms.Label _lbl_g16;
        private global::System.Windows.Forms.Label _lbl_g17;
        private global::System.Windows.Forms.Label _lbl_g18;
        /// <summary>
        /// Static caption labels paired with the value labels below, which PT_displayInfo fills
        /// with the hovered element's data.
        /// </summary>
        private global::System.Windows.Forms.Label _lbl_p1;
        private global::System.Windows.Forms.Label _Label1;
        private global::System.Windows.Forms.Label _Label2;
        private global::System.Windows.Forms.Label _Label3;
        private global::System.Windows.Forms.Label _Label4;
        private global::System.Windows.Forms.Label _Label5;
        /// <summary>
        /// Button that switches the table between element symbols and atomic numbers; its own text
        /// shows the current mode.
        /// </summary>
        private global::System.Windows.Forms.Button _PT_btnLabels;
        private global::System.Windows.Forms.Label _LabelZ;
        private global::System.Windows.Forms.Label _LabelX;
        private global::System.Windows.Forms.Label _LabelName;
        private global::System.Windows.Forms.Label _Label7;
        private global::System.Windows.Forms.Label _Label8;
        private global::System.Windows.Forms.Label _LabelMAImass;
        private global::System.Windows.Forms.Label _LabelMAIWeight;
        private global::System.Windows.Forms.Label _Label11;
        private global::System.Windows.Forms.Label _LabelNaturalweight;
        private global::System.Windows.Forms.Label _Label13;
        private global::System.Windows.Forms.Label _LabelDensity;
        private global::System.Windows.Forms.GroupBox _GroupBox1;
        private global::System.Windows.Forms.Label _LabelGroup;
        private global::System.Windows.Forms.Label _Label15;
        private global::System.Windows.Forms.Label _LabelRadius;
        private global::System.Windows.Forms.Label _Label10;
        private global::System.Windows.Forms.Label _LabelHeatSub;
        private global::System.Windows.Forms.Label _Label9;
        private global::System.Windows.Forms.Label _Label6;

        /// <summary>
        /// Record of the element the user clicked; it keeps its default value until a click
        /// replaces it with the matching entry of pt.EData.
        /// </summary>
        public simtracalc.Elementfields SelectedElementFields = new simtracalc.Elementfields();

        /// <summary>
        /// Buttons indexed by atomic number minus one; Form1_Load fills it, so any method that
        /// indexes it must run after the form has loaded.
        /// </summary>
        Button[] buttonsPT;
        /// <summary>
        /// Element data source; Form1_Load replaces this instance with a new one before anything
        /// reads it.
        /// </summary>
        PTable pt = new PTable();

        /// <summary>
        /// Set to true only when an element button closes the form, so false after closing means no
        /// element was chosen.
        /// </summary>
        public bool result = false;

		/// <summary>
		/// Subscribes the Load handler before InitializeComponent builds the controls, so the
		/// handler is registered before the form can be shown.
		/// </summary>
		public FormPeriodicTable()
		{
			Load += Form1_Load;
			InitializeComponent();
		}

		/// <summary>
		/// Releases the designer components only on an explicit dispose, then lets the base Form
		/// release its own resources.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			if (disposing && components != null)
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		/// <summary>
		/// Builds the button array, creates the element table, then labels and colours the buttons;
		/// the array must exist first because both later steps index it by atomic number minus one.
		/// </summary>
		private void Form1_Load(object sender, EventArgs e)
		{
			// The order here defines the mapping: position 0 is bPT1 and position 117 is bPT118,
			// so buttonsPT[Z-1] is the button for element Z.
			this.buttonsPT = new Button[] { this.bPT1, this.bPT2, this.bPT3, this.bPT4, this.bPT5, this.bPT6, this.bPT7, this.bPT8, this.bPT9, this.bPT10, this.bPT11, this.bPT12, this.bPT13, this.bPT14, this.bPT15, this.bPT16, this.bPT17, this.bPT18, this.bPT19, this.bPT20, this.bPT21, this.bPT22, this.bPT23, this.bPT24, this.bPT25, this.bPT26, this.bPT27, this.bPT28, this.bPT29, this.bPT30, this.bPT31, this.bPT32, this.bPT33, this.bPT34, this.bPT35, this.bPT36, this.bPT37, this.bPT38, this.bPT39, this.bPT40, this.bPT41, this.bPT42, this.bPT43, this.bPT44, this.bPT45, this.bPT46, this.bPT47, this.bPT48, this.bPT49, this.bPT50, this.bPT51, this.bPT52, this.bPT53, this.bPT54, this.bPT55, this.bPT56, this.bPT57, this.bPT58, this.bPT59, this.bPT60, this.bPT61, this.bPT62, this.bPT63, this.bPT64, this.bPT65, this.bPT66, this.bPT67, this.bPT68, this.bPT69, this.bPT70, this.bPT71, this.bPT72, this.bPT73, this.bPT74, this.bPT75, this.bPT76, this.bPT77, this.bPT78, this.bPT79, this.bPT80, this.bPT81, this.bPT82, this.bPT83, this.bPT84, this.bPT85, this.bPT86, this.bPT87, this.bPT88, this.bPT89, this.bPT90, this.bPT91, this.bPT92, this.bPT93, this.bPT94, this.bPT95, this.bPT96, this.bPT97, this.bPT98, this.bPT99, this.bPT100, this.bPT101, this.bPT102, this.bPT103, this.bPT104, this.bPT105, this.bPT106, this.bPT107, this.bPT108, this.bPT109, this.bPT110, this.bPT111, this.bPT112, this.bPT113, this.bPT114, this.bPT115, this.bPT116, this.bPT117, this.bPT118 };
			this.pt = new simtracalc.PTable();
			// Starts in symbol mode, which PT_btnLabels_Click later detects by checking whether
			// the first button reads "H".
			this.Pt_LabelTable("Letter");
			this.PT_ColorTable();
		}

		/// <summary>
		/// Shared click handler for all element buttons: the Tag holds the atomic number, and EData
		/// is indexed from zero, so Tag 26 selects EData[25].
		/// </summary>
		private void PT_Buttons_Click(object sender, EventArgs e)
		{
			checked
			{
				// The Tag must convert to a byte between 1 and Nel; a value outside the byte range
				// fails inside ToByte, and 0 makes the index -1.
				byte T = Conversions.ToByte(((Control)sender).Tag);
				this.SelectedElementFields = this.pt.EData[T - 1];
				// The flag is set before Close so the caller sees a chosen element once the dialog
				// returns.
				this.result = true;
				this.Close();
			}
		}

		/// <summary>
		/// Shared hover handler that shows the details of the element under the mouse, using the
		/// same Tag-to-atomic-number convention as the click handler.
		/// </summary>
		private void PT_buttons_MouseEnter(object sender, EventArgs e)
		{
			byte T = Conversions.ToByte(((Control)sender).Tag);
			this.PT_displayInfo(T);
		}

		/// <summary>
		/// Toggles the labelling mode, inferring the current mode from the first button's text
		/// rather than from a stored flag: if it reads "H" (compared ignoring case), the table
		/// switches to numbers and the toggle shows "N"; otherwise it switches back to symbols and
		/// shows "L".
		/// </summary>
		private void PT_btnLabels_Click(object sender, EventArgs e)
		{
			if (Operators.CompareString(this.bPT1.Text, "H", true) == 0)
			{
				this.PT_btnLabels.Text = "N";
				this.Pt_LabelTable("Number");
			}
			else
			{
				this.PT_btnLabels.Text = "L";
				this.Pt_LabelTable("Letter");
			}
		}

		/// <summary>
		/// Writes either each element's atomic number or its symbol onto its button, walking EData
		/// and buttonsPT in parallel from index 0 to Nel-1, so buttonsPT must hold at least Nel
		/// buttons. Any Type other than "Number" or "Letter" leaves the button texts unchanged.
		/// </summary>
		private void Pt_LabelTable(string Type)
		{
			checked
			{
				string text = Type;
				if (Operators.CompareString(text, "Number", true) == 0)
				{
					int num2 = 0;
					while (num2 <= this.pt.Nel - 1)
					{
						this.buttonsPT[num2].Text = Conversions.ToString(this.pt.EData[num2].number);
						num2++;
					}
				}
				else if (Operators.CompareString(text, "Letter", true) == 0)
				{
					int i = 0;
					while (i <= this.pt.Nel - 1)
					{
						this.buttonsPT[i].Text = this.pt.EData[i].symbol;
						i++;
					}
				}
			}
		}

		/// <summary>
		/// Colours each button by atomic number, passing the 1-based number i to getcolor and
		/// storing the result at index i-1, so element 1 colours buttonsPT[0].
		/// </summary>
		private void PT_ColorTable()
		{
			checked
			{
				int i = 1;
				while (i <= this.pt.Nel)
				{
					this.buttonsPT[i - 1].BackColor = this.getcolor(i);
					i++;
				}
			}
		}

		/// <summary>
		/// Maps an atomic number to a button colour. The mode tests compare constant literals, and
		/// "group" never equals "none" or "phase", so only the category switch below runs. The
		/// phase branch would compare the fixed value 300 with thresholds 500 and 600, which would
		/// give Blue.
		/// </summary>
		private Color getcolor(int T)
		{
			Color color = default(Color);
			double num = Conversions.ToDouble("300");
			if (Operators.CompareString("group", "none", true) != 0)
			{
				if (Operators.CompareString("group", "phase", true) == 0)
				{
					double num2 = Conversions.ToDouble("500");
					double num3 = Conversions.ToDouble("600");
					if (num < num2)
					{
						color = Color.Blue;
					}
					else if (num < num3)
					{
						color = Color.Yellow;
					}
					else
					{
						color = Color.Red;
					}
				}
				else if (Operators.CompareString("group", "group", true) == 0)
				{
					// Explicit cases list the atomic numbers of several element categories, each
					// mapped to one OLE colour value. Numbers not listed fall to range tests in
					// the default branch.
					switch (T)
					{
					case 1:
					case 6:
					case 7:
					case 8:
					case 15:
					case 16:
					case 34:
						color = ColorTranslator.FromOle(49152);
						break;
					case 2:
					case 10:
					case 18:
					case 36:
					case 54:
					case 86:
						color = ColorTranslator.FromOle(16576);
						break;
					case 9:
					case 17:
					case 35:
					case 53:
					case 85:
						color = ColorTranslator.FromOle(16711935);
						break;
					case 3:
					case 11:
					case 19:
					case 37:
					case 55:
					case 87:
						color = ColorTranslator.FromOle(16744576);
						break;
					case 4:
					case 12:
					case 20:
					case 38:
					case 56:
					case 88:
						color = ColorTranslator.FromOle(255);
						break;
					case 5:
					case 14:
					case 32:
					case 33:
					case 51:
					case 52:
					case 84:
						color = ColorTranslator.FromOle(16512);
						break;
					case 13:
					case 31:
					case 49:
					case 50:
					case 81:
					case 82:
					case 83:
					case 113:
					case 114:
					case 115:
					case 116:
						color = ColorTranslator.FromOle(32896);
						break;
					// Block ranges: 21–30, 39–48, 72–80 and 104–112 share one colour, and 57–71
					// and 89–103 share another. Anything else, such as 117 or 118, gets the system
					// Control colour. For example, 26 is not in any case list and falls in 21–30,
					// so it gets FromOle(65535).
					default:
						if (T >= 21 && T <= 30 || (T >= 39 && T <= 48 || (T >= 72 && T <= 80 || (T >= 104 && T <= 112))))
						{
							color = ColorTranslator.FromOle(65535);
						}
						else if (T >= 57 && T <= 71)
						{
							color = ColorTranslator.FromOle(33023);
						}
						else if (T >= 89 && T <= 103)
						{
							color = ColorTranslator.FromOle(33023);
						}
						else
						{
							// Round-trips the known Control colour through its OLE value, so the
							// result is a plain RGB colour rather than a named system colour.
							color = ColorTranslator.FromOle(ColorTranslator.ToOle(Color.FromKnownColor(KnownColor.Control)));
						}
						break;
					}
				}
			}
			return color;
		}

		/// <summary>
		/// Fills the detail labels for atomic number T from EData[T-1], copying the hovered
		/// button's background onto the group label so it matches the table colouring. Numeric
		/// fields are shown through Conversions.ToString without extra formatting.
		/// </summary>
		private void PT_displayInfo(byte T)
		{
			checked
			{
				// Compares T as a 1-based atomic number against the record count, so T equal to
				// EData.Length still reads the last record.
				if (T <= this.pt.EData.Length)
				{
					this.LabelX.Text = this.pt.EData[T - 1].symbol;
					this.LabelZ.Text = Conversions.ToString(this.pt.EData[T - 1].number);
					this.LabelName.Text = this.pt.EData[T - 1].name;
					// The group text comes from PTable.GetGroup, which takes the atomic number
					// itself rather than the zero-based index.
					this.LabelGroup.Text = this.pt.GetGroup(T);
					this.LabelGroup.BackColor = this.buttonsPT[T - 1].BackColor;
					this.LabelMAImass.Text = Conversions.ToString(this.pt.EData[T - 1].MAImass);
					this.LabelMAIWeight.Text = Conversions.ToString(this.pt.EData[T - 1].MAIweight);
					this.LabelNaturalweight.Text = Conversions.ToString(this.pt.EData[T - 1].naturalweight);
					this.LabelDensity.Text = Conversions.ToString(this.pt.EData[T - 1].density);
					this.LabelHeatSub.Text = Conversions.ToString(this.pt.EData[T - 1].HeatSub);
					this.LabelRadius.Text = Conversions.ToString(this.pt.EData[T - 1].radius);
				}
				else
				{
					// For a number beyond the data, every text label is blanked, but the group
					// label still takes the background of the button at T-1.
					this.LabelX.Text = "";
					this.LabelZ.Text = "";
					this.LabelName.Text = "";
					this.LabelGroup.Text = "";
					this.LabelMAImass.Text = "";
					this.LabelMAIWeight.Text = "";
					this.LabelNaturalweight.Text = "";
					this.LabelDensity.Text = "";
					this.LabelHeatSub.Text = "";
					this.LabelRadius.Text = "";
					this.LabelGroup.BackColor = this.buttonsPT[T - 1].BackColor;
				}
			}
		}
    }
}
