using System;
using System.Runtime.CompilerServices;
using System.Windows.Forms;


namespace simtra_gui
{


	public partial class FormPeriodicTable : System.Windows.Forms.Form
	{

		public FormPeriodicTable()
		{
			// The Load handler is attached before InitializeComponent runs. It is in place before
			// the form can be shown, and it does not depend on anything the designer sets up.
			Load += Form1_Load;
			// InitializeComponent assigns the bPT and Line properties. Each assignment goes
			// through the setters below, so the event handlers are attached here and not in a
			// separate step.
			InitializeComponent();
		}

		/// <summary>
		/// Disposal follows the standard Windows Forms pattern. When disposing is true, the
		/// designer component container is disposed.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			// components is null when the designer created no container-owned components. The
			// check avoids a null dereference in that case.
			if (disposing && components != null)
			{
				components.Dispose();
			}
			// The base call still runs when disposing is false or components is null. The form's
			// own window handle and child controls are released there.
			base.Dispose(disposing);
		}

		/// <summary>
		/// The Line labels are the group marker lines that the hover handler highlights. Their
		/// setters attach no events, so replacing a label needs no detach step.
		/// </summary>
		public virtual Label Line6
		{
			get { return _Line6; }
			// The setter is synchronized on this instance for consistency with the button setters.
			// The getter is not locked.
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Line6 = value; }
		}

		public virtual Label Line5
		{
			get { return _Line5; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Line5 = value; }
		}

		public virtual Label Line4
		{
			get { return _Line4; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Line4 = value; }
		}

		public virtual Label Line3
		{
			get { return _Line3; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Line3 = value; }
		}

		public virtual Label Line2
		{
			get { return _Line2; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Line2 = value; }
		}

		public virtual Label Line1
		{
			get { return _Line1; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Line1 = value; }
		}

		/// <summary>
		/// Buttons with a Click handler are this one, bPT57 to bPT71 and bPT89 to bPT92.
		/// PT_Buttons_Click is the one handler shared by every element; it has to tell from the
		/// sender which element was clicked.
		/// </summary>
		internal virtual Button bPT1
		{
			get { return _bPT1; }
			// Synchronized locks on this form instance for the whole setter. Two threads assigning
			// the same button cannot interleave the detach, store and attach steps, so one button
			// cannot end up with the handler attached twice or not at all.
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				// A new delegate is built on every set. Removal still works because delegates over
				// the same method and the same target instance compare equal, so -= finds the one
				// attached on an earlier set.
				EventHandler clickHandler = PT_Buttons_Click;
				// PT_buttons_MouseEnter is shared by every element button, clickable or not. It
				// has to pick the group line from the sender rather than from any per-button
				// state.
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				// Detach from the button being replaced before the field is overwritten. Otherwise
				// the old button would keep calling into this form after it is swapped out.
				if (_bPT1 != null)
				{
					_bPT1.Click -= clickHandler;
					_bPT1.MouseEnter -= mouseEnterHandler;
				}
				_bPT1 = value;
				// A null assignment clears the field and attaches nothing. Only a non-null button
				// gets the click and hover handlers.
				if (_bPT1 != null)
				{
					// Both handlers attach together, so every button that fills in parameters on
					// click also highlights its group line on hover.
					_bPT1.Click += clickHandler;
					_bPT1.MouseEnter += mouseEnterHandler;
				}
			}
		}

		/// <summary>
		/// This button and the others from here to bPT103, plus bPT112 to bPT118, wire only
		/// MouseEnter and never Click. Hovering them still moves the group marker highlight, but
		/// clicking them sends nothing to the setup form.
		/// </summary>
		internal virtual Button bPT103
		{
			get { return _bPT103; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				// The single-handler setters follow the same order as the two-handler ones: detach
				// from the old button, store the new one, attach to it.
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT103 != null)
				{
					// Without this detach, a replaced button would keep highlighting lines on this
					// form when hovered.
					_bPT103.MouseEnter -= mouseEnterHandler;
				}
				_bPT103 = value;
				if (_bPT103 != null)
				{
					_bPT103.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT102
		{
			get { return _bPT102; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT102 != null)
				{
					_bPT102.MouseEnter -= mouseEnterHandler;
				}
				_bPT102 = value;
				if (_bPT102 != null)
				{
					_bPT102.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT101
		{
			get { return _bPT101; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT101 != null)
				{
					_bPT101.MouseEnter -= mouseEnterHandler;
				}
				_bPT101 = value;
				if (_bPT101 != null)
				{
					_bPT101.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT100
		{
			get { return _bPT100; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT100 != null)
				{
					_bPT100.MouseEnter -= mouseEnterHandler;
				}
				_bPT100 = value;
				if (_bPT100 != null)
				{
					_bPT100.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT99
		{
			get { return _bPT99; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT99 != null)
				{
					_bPT99.MouseEnter -= mouseEnterHandler;
				}
				_bPT99 = value;
				if (_bPT99 != null)
				{
					_bPT99.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT98
		{
			get { return _bPT98; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT98 != null)
				{
					_bPT98.MouseEnter -= mouseEnterHandler;
				}
				_bPT98 = value;
				if (_bPT98 != null)
				{
					_bPT98.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT97
		{
			get { return _bPT97; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT97 != null)
				{
					_bPT97.MouseEnter -= mouseEnterHandler;
				}
				_bPT97 = value;
				if (_bPT97 != null)
				{
					_bPT97.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT96
		{
			get { return _bPT96; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT96 != null)
				{
					_bPT96.MouseEnter -= mouseEnterHandler;
				}
				_bPT96 = value;
				if (_bPT96 != null)
				{
					_bPT96.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT95
		{
			get { return _bPT95; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT95 != null)
				{
					_bPT95.MouseEnter -= mouseEnterHandler;
				}
				_bPT95 = value;
				if (_bPT95 != null)
				{
					_bPT95.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT94
		{
			get { return _bPT94; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT94 != null)
				{
					_bPT94.MouseEnter -= mouseEnterHandler;
				}
				_bPT94 = value;
				if (_bPT94 != null)
				{
					_bPT94.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT93
		{
			get { return _bPT93; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT93 != null)
				{
					_bPT93.MouseEnter -= mouseEnterHandler;
				}
				_bPT93 = value;
				if (_bPT93 != null)
				{
					_bPT93.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT92
		{
			get { return _bPT92; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				// Same two-handler wiring as bPT1. Assigning the same button twice leaves exactly
				// one copy of each handler, because the second set removes before it adds.
				EventHandler clickHandler = PT_Buttons_Click;
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT92 != null)
				{
					_bPT92.Click -= clickHandler;
					_bPT92.MouseEnter -= mouseEnterHandler;
				}
				_bPT92 = value;
				if (_bPT92 != null)
				{
					_bPT92.Click += clickHandler;
					_bPT92.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT91
		{
			get { return _bPT91; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler clickHandler = PT_Buttons_Click;
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT91 != null)
				{
					_bPT91.Click -= clickHandler;
					_bPT91.MouseEnter -= mouseEnterHandler;
				}
				_bPT91 = value;
				if (_bPT91 != null)
				{
					_bPT91.Click += clickHandler;
					_bPT91.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT90
		{
			get { return _bPT90; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler clickHandler = PT_Buttons_Click;
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT90 != null)
				{
					_bPT90.Click -= clickHandler;
					_bPT90.MouseEnter -= mouseEnterHandler;
				}
				_bPT90 = value;
				if (_bPT90 != null)
				{
					_bPT90.Click += clickHandler;
					_bPT90.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT89
		{
			get { return _bPT89; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler clickHandler = PT_Buttons_Click;
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT89 != null)
				{
					_bPT89.Click -= clickHandler;
					_bPT89.MouseEnter -= mouseEnterHandler;
				}
				_bPT89 = value;
				if (_bPT89 != null)
				{
					_bPT89.Click += clickHandler;
					_bPT89.MouseEnter += mouseEnterHandler;
				}
			}
		}

		/// <summary>
		/// The clickable buttons are grouped in ranges, not in numeric order. Adding a Click
		/// handler to another element means changing that element's setter to the two-handler form
		/// used here.
		/// </summary>
		internal virtual Button bPT71
		{
			get { return _bPT71; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler clickHandler = PT_Buttons_Click;
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT71 != null)
				{
					_bPT71.Click -= clickHandler;
					_bPT71.MouseEnter -= mouseEnterHandler;
				}
				_bPT71 = value;
				if (_bPT71 != null)
				{
					_bPT71.Click += clickHandler;
					_bPT71.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT70
		{
			get { return _bPT70; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler clickHandler = PT_Buttons_Click;
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT70 != null)
				{
					_bPT70.Click -= clickHandler;
					_bPT70.MouseEnter -= mouseEnterHandler;
				}
				_bPT70 = value;
				if (_bPT70 != null)
				{
					_bPT70.Click += clickHandler;
					_bPT70.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT69
		{
			get { return _bPT69; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler clickHandler = PT_Buttons_Click;
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT69 != null)
				{
					_bPT69.Click -= clickHandler;
					_bPT69.MouseEnter -= mouseEnterHandler;
				}
				_bPT69 = value;
				if (_bPT69 != null)
				{
					_bPT69.Click += clickHandler;
					_bPT69.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT68
		{
			get { return _bPT68; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler clickHandler = PT_Buttons_Click;
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT68 != null)
				{
					_bPT68.Click -= clickHandler;
					_bPT68.MouseEnter -= mouseEnterHandler;
				}
				_bPT68 = value;
				if (_bPT68 != null)
				{
					_bPT68.Click += clickHandler;
					_bPT68.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT67
		{
			get { return _bPT67; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler clickHandler = PT_Buttons_Click;
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT67 != null)
				{
					_bPT67.Click -= clickHandler;
					_bPT67.MouseEnter -= mouseEnterHandler;
				}
				_bPT67 = value;
				if (_bPT67 != null)
				{
					_bPT67.Click += clickHandler;
					_bPT67.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT66
		{
			get { return _bPT66; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler clickHandler = PT_Buttons_Click;
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT66 != null)
				{
					_bPT66.Click -= clickHandler;
					_bPT66.MouseEnter -= mouseEnterHandler;
				}
				_bPT66 = value;
				if (_bPT66 != null)
				{
					_bPT66.Click += clickHandler;
					_bPT66.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT65
		{
			get { return _bPT65; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler clickHandler = PT_Buttons_Click;
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT65 != null)
				{
					_bPT65.Click -= clickHandler;
					_bPT65.MouseEnter -= mouseEnterHandler;
				}
				_bPT65 = value;
				if (_bPT65 != null)
				{
					_bPT65.Click += clickHandler;
					_bPT65.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT64
		{
			get { return _bPT64; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler clickHandler = PT_Buttons_Click;
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT64 != null)
				{
					_bPT64.Click -= clickHandler;
					_bPT64.MouseEnter -= mouseEnterHandler;
				}
				_bPT64 = value;
				if (_bPT64 != null)
				{
					_bPT64.Click += clickHandler;
					_bPT64.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT63
		{
			get { return _bPT63; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler clickHandler = PT_Buttons_Click;
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT63 != null)
				{
					_bPT63.Click -= clickHandler;
					_bPT63.MouseEnter -= mouseEnterHandler;
				}
				_bPT63 = value;
				if (_bPT63 != null)
				{
					_bPT63.Click += clickHandler;
					_bPT63.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT62
		{
			get { return _bPT62; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler clickHandler = PT_Buttons_Click;
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT62 != null)
				{
					_bPT62.Click -= clickHandler;
					_bPT62.MouseEnter -= mouseEnterHandler;
				}
				_bPT62 = value;
				if (_bPT62 != null)
				{
					_bPT62.Click += clickHandler;
					_bPT62.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT61
		{
			get { return _bPT61; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler clickHandler = PT_Buttons_Click;
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT61 != null)
				{
					_bPT61.Click -= clickHandler;
					_bPT61.MouseEnter -= mouseEnterHandler;
				}
				_bPT61 = value;
				if (_bPT61 != null)
				{
					_bPT61.Click += clickHandler;
					_bPT61.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT60
		{
			get { return _bPT60; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler clickHandler = PT_Buttons_Click;
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT60 != null)
				{
					_bPT60.Click -= clickHandler;
					_bPT60.MouseEnter -= mouseEnterHandler;
				}
				_bPT60 = value;
				if (_bPT60 != null)
				{
					_bPT60.Click += clickHandler;
					_bPT60.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT59
		{
			get { return _bPT59; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler clickHandler = PT_Buttons_Click;
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT59 != null)
				{
					_bPT59.Click -= clickHandler;
					_bPT59.MouseEnter -= mouseEnterHandler;
				}
				_bPT59 = value;
				if (_bPT59 != null)
				{
					_bPT59.Click += clickHandler;
					_bPT59.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT58
		{
			get { return _bPT58; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler clickHandler = PT_Buttons_Click;
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT58 != null)
				{
					_bPT58.Click -= clickHandler;
					_bPT58.MouseEnter -= mouseEnterHandler;
				}
				_bPT58 = value;
				if (_bPT58 != null)
				{
					_bPT58.Click += clickHandler;
					_bPT58.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT57
		{
			get { return _bPT57; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler clickHandler = PT_Buttons_Click;
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT57 != null)
				{
					_bPT57.Click -= clickHandler;
					_bPT57.MouseEnter -= mouseEnterHandler;
				}
				_bPT57 = value;
				if (_bPT57 != null)
				{
					_bPT57.Click += clickHandler;
					_bPT57.MouseEnter += mouseEnterHandler;
				}
			}
		}

		/// <summary>
		/// The highest-numbered buttons hover only, like bPT93 to bPT103.
		/// </summary>
		internal virtual Button bPT118
		{
			get { return _bPT118; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT118 != null)
				{
					_bPT118.MouseEnter -= mouseEnterHandler;
				}
				_bPT118 = value;
				if (_bPT118 != null)
				{
					_bPT118.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT117
		{
			get { return _bPT117; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT117 != null)
				{
					_bPT117.MouseEnter -= mouseEnterHandler;
				}
				_bPT117 = value;
				if (_bPT117 != null)
				{
					_bPT117.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT116
		{
			get { return _bPT116; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT116 != null)
				{
					_bPT116.MouseEnter -= mouseEnterHandler;
				}
				_bPT116 = value;
				if (_bPT116 != null)
				{
					_bPT116.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT115
		{
			get { return _bPT115; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT115 != null)
				{
					_bPT115.MouseEnter -= mouseEnterHandler;
				}
				_bPT115 = value;
				if (_bPT115 != null)
				{
					_bPT115.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT114
		{
			get { return _bPT114; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT114 != null)
				{
					_bPT114.MouseEnter -= mouseEnterHandler;
				}
				_bPT114 = value;
				if (_bPT114 != null)
				{
					_bPT114.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT113
		{
			get { return _bPT113; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT113 != null)
				{
					_bPT113.MouseEnter -= mouseEnterHandler;
				}
				_bPT113 = value;
				if (_bPT113 != null)
				{
					_bPT113.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT112
		{
			get { return _bPT112; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT112 != null)
				{
					_bPT112.MouseEnter -= mouseEnterHandler;
				}
				_bPT112 = value;
				if (_bPT112 != null)
				{
					_bPT112.MouseEnter += mouseEnterHandler;
				}
			}
		}
	}
}
