using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Drawing;

using System.Windows.Forms;

namespace simtra_gui
{
	public partial class FormPeriodicTable : Form
	{
		private void Form1_Load(object sender, EventArgs e)
		{
			// Array index i holds the button for atomic number i+1; every lookup below uses Tag -
			// 1 or i - 1 into this array and into pt.EData, so the order must match the element
			// order in EData.
			this.buttonsPT = new Button[] { this.bPT1, this.bPT2, this.bPT3, this.bPT4, this.bPT5, this.bPT6, this.bPT7, this.bPT8, this.bPT9, this.bPT10, this.bPT11, this.bPT12, this.bPT13, this.bPT14, this.bPT15, this.bPT16, this.bPT17, this.bPT18, this.bPT19, this.bPT20, this.bPT21, this.bPT22, this.bPT23, this.bPT24, this.bPT25, this.bPT26, this.bPT27, this.bPT28, this.bPT29, this.bPT30, this.bPT31, this.bPT32, this.bPT33, this.bPT34, this.bPT35, this.bPT36, this.bPT37, this.bPT38, this.bPT39, this.bPT40, this.bPT41, this.bPT42, this.bPT43, this.bPT44, this.bPT45, this.bPT46, this.bPT47, this.bPT48, this.bPT49, this.bPT50, this.bPT51, this.bPT52, this.bPT53, this.bPT54, this.bPT55, this.bPT56, this.bPT57, this.bPT58, this.bPT59, this.bPT60, this.bPT61, this.bPT62, this.bPT63, this.bPT64, this.bPT65, this.bPT66, this.bPT67, this.bPT68, this.bPT69, this.bPT70, this.bPT71, this.bPT72, this.bPT73, this.bPT74, this.bPT75, this.bPT76, this.bPT77, this.bPT78, this.bPT79, this.bPT80, this.bPT81, this.bPT82, this.bPT83, this.bPT84, this.bPT85, this.bPT86, this.bPT87, this.bPT88, this.bPT89, this.bPT90, this.bPT91, this.bPT92, this.bPT93, this.bPT94, this.bPT95, this.bPT96, this.bPT97, this.bPT98, this.bPT99, this.bPT100, this.bPT101, this.bPT102, this.bPT103, this.bPT104, this.bPT105, this.bPT106, this.bPT107, this.bPT108, this.bPT109, this.bPT110, this.bPT111, this.bPT112, this.bPT113, this.bPT114, this.bPT115, this.bPT116, this.bPT117, this.bPT118 };
			this.pt = new simtracalc.PTable();
			// Labelling and colouring both loop to pt.Nel, so buttonsPT must have at least Nel
			// entries or these calls throw.
			this.Pt_LabelTable("Letter");
			this.PT_ColorTable();
		}

		private void PT_Buttons_Click(object sender, EventArgs e)
		{
			checked
			{
				// Each button's Tag holds its atomic number, 1 to 118; a Tag that is zero makes T
				// - 1 negative and the index throws.
				byte T = Conversions.ToByte(((Control)sender).Tag);
				// The element record is copied into SelectedElementFields and result is set before
				// Close, so the caller can read both once the dialog returns.
				this.SelectedElementFields = this.pt.EData[T - 1];
				this.result = true;
				this.Close();
			}
		}

		private void PT_buttons_MouseEnter(object sender, EventArgs e)
		{
			byte T = Conversions.ToByte(((Control)sender).Tag);
			this.PT_displayInfo(T);
		}

		private void PT_btnLabels_Click(object sender, EventArgs e)
		{
			// The current mode is read from the first button's text, compared case-insensitively:
			// showing "H" means symbols are up, so the toggle switches to numbers.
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
		/// Type is matched case-insensitively against "Number" and "Letter"; any other value leaves
		/// the button labels unchanged.
		/// </summary>
		private void Pt_LabelTable(string Type)
		{
			checked
			{
				string text = Type;
				if (Operators.CompareString(text, "Number", true) == 0)
				{
					int num = this.pt.Nel - 1;
					int num2 = 0;
					while (num2 <= num)
					{
						this.buttonsPT[num2].Text = Conversions.ToString(this.pt.EData[num2].number);
						num2++;
					}
				}
				else if (Operators.CompareString(text, "Letter", true) == 0)
				{
					int num2 = this.pt.Nel - 1;
					int i = 0;
					while (i <= num2)
					{
						this.buttonsPT[i].Text = this.pt.EData[i].symbol;
						i++;
					}
				}
			}
		}

		/// <summary>
		/// Colour is keyed by atomic number, so i starts at 1 and button i - 1 gets the colour for
		/// element i.
		/// </summary>
		private void PT_ColorTable()
		{
			checked
			{
				int nel = this.pt.Nel;
				int i = 1;
				while (i <= nel)
				{
					this.buttonsPT[i - 1].BackColor = this.getcolor(i);
					i++;
				}
			}
		}

		/// <summary>
		/// The mode strings are literals, so only the "group" branch runs; the "phase" branch
		/// compares a fixed 300 against 500 and would always pick blue.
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
					double num4 = num;
					if (num4 < num2)
					{
						color = Color.Blue;
					}
					else if (num4 < num3)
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
					int num5 = T;
					switch (num5)
					{
					case 1:
					case 6:
					case 7:
					case 8:
					case 15:
					case 16:
					case 34:
						// FromOle reads the integer as BGR, low byte red, so 255 is red and 65535
						// is yellow, for example.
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
					// Atomic numbers outside every case and range listed, such as 117 and 118,
					// fall back to the system control colour.
					default:
						if (num5 >= 21 && num5 <= 30 || (num5 >= 39 && num5 <= 48 || (num5 >= 72 && num5 <= 80 || (num5 >= 104 && num5 <= 112))))
						{
							color = ColorTranslator.FromOle(65535);
						}
						else if (num5 >= 57 && num5 <= 71)
						{
							color = ColorTranslator.FromOle(33023);
						}
						else if (num5 >= 89 && num5 <= 103)
						{
							color = ColorTranslator.FromOle(33023);
						}
						else
						{
							color = ColorTranslator.FromOle(ColorTranslator.ToOle(Color.FromKnownColor(KnownColor.Control)));
						}
						break;
					}
				}
			}
			return color;
		}

		private void PT_displayInfo(byte T)
		{
			checked
			{
				// T must be at least 1; T equal to 0 passes this check and then fails on EData[T -
				// 1].
				if (T <= this.pt.EData.Length)
				{
					this.LabelX.Text = this.pt.EData[T - 1].symbol;
					this.LabelZ.Text = Conversions.ToString(this.pt.EData[T - 1].number);
					this.LabelName.Text = this.pt.EData[T - 1].name;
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
					// In this branch T exceeds EData.Length, so this index relies on buttonsPT
					// being longer than EData.
					this.LabelGroup.BackColor = this.buttonsPT[T - 1].BackColor;
				}
			}
		}
	}
}
