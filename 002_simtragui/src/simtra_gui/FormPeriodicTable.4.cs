using System;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
namespace simtra_gui
{
	public partial class FormPeriodicTable : System.Windows.Forms.Form
	{
		/// <summary>
		/// Property over the backing field that keeps the button's event hookup in step with the
		/// field. Both Click and MouseEnter go to the same shared handlers, so clicking and
		/// hovering this button run the same panel update code as the other element buttons.
		/// </summary>
		internal virtual System.Windows.Forms.Button bPT2
		{
			get { return _bPT2; }
			// Synchronized on an instance member locks on this form object. Only the setter takes
			// the lock; the getter reads the field without it.
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				// A new delegate is built on every set. Removal still works because delegates for
				// the same method on the same target compare equal, so -= drops the one added by
				// an earlier set.
				EventHandler clickHandler = new EventHandler(PT_Buttons_Click);
				EventHandler mouseEnterHandler = new EventHandler(PT_buttons_MouseEnter);
				// Unhook the outgoing button before replacing it. Without this, a button swapped
				// out of the field would still raise clicks and hovers into this form, and setting
				// the same button again would attach the handlers a second time.
				System.Windows.Forms.Button button = _bPT2;
				if (button != null)
				{
					button.Click -= clickHandler;
					button.MouseEnter -= mouseEnterHandler;
				}
				// The field must hold the new value before hooking, so the handlers are attached
				// to the button now stored, not the old one.
				_bPT2 = value;
				button = _bPT2;
				// Assigning null only detaches the old button and attaches nothing, so the
				// property can also be used to unwire.
				if (button != null)
				{
					button.Click += clickHandler;
					button.MouseEnter += mouseEnterHandler;
				}
			}
		}
		/// <summary>
		/// The tooltip and labels below have no event wiring, so their setters only store the
		/// field. To give one of them a handler, copy the unhook, assign, rehook pattern used for
		/// bPT2.
		/// </summary>
		internal virtual System.Windows.Forms.ToolTip ToolTip1
		{
			get { return _ToolTip1; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _ToolTip1 = value; }
		}
		internal virtual System.Windows.Forms.Label lbl_g1
		{
			get { return _lbl_g1; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _lbl_g1 = value; }
		}
		internal virtual System.Windows.Forms.Label lbl_g2
		{
			get { return _lbl_g2; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _lbl_g2 = value; }
		}
		internal virtual System.Windows.Forms.Label lbl_g3
		{
			get { return _lbl_g3; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _lbl_g3 = value; }
		}
		internal virtual System.Windows.Forms.Label lbl_g4
		{
			get { return _lbl_g4; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _lbl_g4 = value; }
		}
		internal virtual System.Windows.Forms.Label lbl_g5
		{
			get { return _lbl_g5; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _lbl_g5 = value; }
		}
		internal virtual System.Windows.Forms.Label lbl_g6
		{
			get { return _lbl_g6; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _lbl_g6 = value; }
		}
		internal virtual System.Windows.Forms.Label lbl_g7
		{
			get { return _lbl_g7; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _lbl_g7 = value; }
		}
		internal virtual System.Windows.Forms.Label lbl_g8
		{
			get { return _lbl_g8; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _lbl_g8 = value; }
		}
		internal virtual System.Windows.Forms.Label lbl_g9
		{
			get { return _lbl_g9; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _lbl_g9 = value; }
		}
		internal virtual System.Windows.Forms.Label lbl_g10
		{
			get { return _lbl_g10; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _lbl_g10 = value; }
		}
		internal virtual System.Windows.Forms.Label lbl_g11
		{
			get { return _lbl_g11; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _lbl_g11 = value; }
		}
		internal virtual System.Windows.Forms.Label lbl_g12
		{
			get { return _lbl_g12; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _lbl_g12 = value; }
		}
		internal virtual System.Windows.Forms.Label lbl_g13
		{
			get { return _lbl_g13; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _lbl_g13 = value; }
		}
		internal virtual System.Windows.Forms.Label lbl_g14
		{
			get { return _lbl_g14; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _lbl_g14 = value; }
		}
		internal virtual System.Windows.Forms.Label lbl_g15
		{
			get { return _lbl_g15; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _lbl_g15 = value; }
		}
		internal virtual System.Windows.Forms.Label lbl_g16
		{
			get { return _lbl_g16; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _lbl_g16 = value; }
		}
		internal virtual System.Windows.Forms.Label lbl_g17
		{
			get { return _lbl_g17; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _lbl_g17 = value; }
		}
		internal virtual System.Windows.Forms.Label lbl_g18
		{
			get { return _lbl_g18; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _lbl_g18 = value; }
		}
		internal virtual System.Windows.Forms.Label lbl_p1
		{
			get { return _lbl_p1; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _lbl_p1 = value; }
		}
		internal virtual System.Windows.Forms.Label Label1
		{
			get { return _Label1; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label1 = value; }
		}
		internal virtual System.Windows.Forms.Label Label2
		{
			get { return _Label2; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label2 = value; }
		}
		internal virtual System.Windows.Forms.Label Label3
		{
			get { return _Label3; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label3 = value; }
		}
		internal virtual System.Windows.Forms.Label Label4
		{
			get { return _Label4; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label4 = value; }
		}
		internal virtual System.Windows.Forms.Label Label5
		{
			get { return _Label5; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label5 = value; }
		}
		/// <summary>
		/// Same wiring pattern as bPT2, but only Click is hooked, so hovering this button does not
		/// run PT_btnLabels_Click.
		/// </summary>
		internal virtual System.Windows.Forms.Button PT_btnLabels
		{
			get { return _PT_btnLabels; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				// As with bPT2, the fresh delegate equals the one attached earlier, which lets the
				// removal below find and drop it.
				EventHandler clickHandler = new EventHandler(PT_btnLabels_Click);
				System.Windows.Forms.Button button = _PT_btnLabels;
				if (button != null)
				{
					button.Click -= clickHandler;
				}
				// Store first and then hook the stored value, so a later reassignment unhooks
				// exactly the button that was hooked here.
				_PT_btnLabels = value;
				button = _PT_btnLabels;
				if (button != null)
				{
					button.Click += clickHandler;
				}
			}
		}
		internal virtual System.Windows.Forms.Label LabelZ
		{
			get { return _LabelZ; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _LabelZ = value; }
		}
		internal virtual System.Windows.Forms.Label LabelX
		{
			get { return _LabelX; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _LabelX = value; }
		}
		internal virtual System.Windows.Forms.Label LabelName
		{
			get { return _LabelName; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _LabelName = value; }
		}
		internal virtual System.Windows.Forms.Label Label7
		{
			get { return _Label7; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label7 = value; }
		}
		internal virtual System.Windows.Forms.Label Label8
		{
			get { return _Label8; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label8 = value; }
		}
		internal virtual System.Windows.Forms.Label LabelMAImass
		{
			get { return _LabelMAImass; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _LabelMAImass = value; }
		}
		internal virtual System.Windows.Forms.Label LabelMAIWeight
		{
			get { return _LabelMAIWeight; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _LabelMAIWeight = value; }
		}
		internal virtual System.Windows.Forms.Label Label11
		{
			get { return _Label11; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label11 = value; }
		}
		internal virtual System.Windows.Forms.Label LabelNaturalweight
		{
			get { return _LabelNaturalweight; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _LabelNaturalweight = value; }
		}
		internal virtual System.Windows.Forms.Label Label13
		{
			get { return _Label13; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label13 = value; }
		}
		internal virtual System.Windows.Forms.Label LabelDensity
		{
			get { return _LabelDensity; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _LabelDensity = value; }
		}
		internal virtual System.Windows.Forms.GroupBox GroupBox1
		{
			get { return _GroupBox1; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _GroupBox1 = value; }
		}
		internal virtual System.Windows.Forms.Label LabelGroup
		{
			get { return _LabelGroup; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _LabelGroup = value; }
		}
		internal virtual System.Windows.Forms.Label Label15
		{
			get { return _Label15; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label15 = value; }
		}
		internal virtual System.Windows.Forms.Label LabelRadius
		{
			get { return _LabelRadius; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _LabelRadius = value; }
		}
		internal virtual System.Windows.Forms.Label Label10
		{
			get { return _Label10; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label10 = value; }
		}
		internal virtual System.Windows.Forms.Label LabelHeatSub
		{
			get { return _LabelHeatSub; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _LabelHeatSub = value; }
		}
		internal virtual System.Windows.Forms.Label Label9
		{
			get { return _Label9; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label9 = value; }
		}
		internal virtual System.Windows.Forms.Label Label6
		{
			get { return _Label6; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label6 = value; }
		}
	}
}
