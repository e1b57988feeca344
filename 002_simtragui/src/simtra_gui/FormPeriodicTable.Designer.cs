using Microsoft.VisualBasic.CompilerServices;
using System;
using System.CodeDom.Compiler;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace simtra_gui
{
    public partial class FormPeriodicTable : System.Windows.Forms.Form
    {
        internal virtual Button bPT111
        {
            get
            {
                return _bPT111;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT111 = _bPT111;
                if (withEventsField_bPT111 != null)
                {
                    withEventsField_bPT111.MouseEnter -= eventHandler;
                }

                _bPT111 = value;
                withEventsField_bPT111 = _bPT111;
                if (withEventsField_bPT111 != null)
                {
                    withEventsField_bPT111.MouseEnter += eventHandler;
                }
            }
        }

        internal virtual Button bPT110
        {
            get
            {
                return _bPT110;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT110 = _bPT110;
                if (withEventsField_bPT110 != null)
                {
                    withEventsField_bPT110.MouseEnter -= eventHandler;
                }

                _bPT110 = value;
                withEventsField_bPT110 = _bPT110;
                if (withEventsField_bPT110 != null)
                {
                    withEventsField_bPT110.MouseEnter += eventHandler;
                }
            }
        }

        internal virtual Button bPT109
        {
            get
            {
                return _bPT109;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT109 = _bPT109;
                if (withEventsField_bPT109 != null)
                {
                    withEventsField_bPT109.MouseEnter -= eventHandler;
                }

                _bPT109 = value;
                withEventsField_bPT109 = _bPT109;
                if (withEventsField_bPT109 != null)
                {
                    withEventsField_bPT109.MouseEnter += eventHandler;
                }
            }
        }

        internal virtual Button bPT108
        {
            get
            {
                return _bPT108;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT108 = _bPT108;
                if (withEventsField_bPT108 != null)
                {
                    withEventsField_bPT108.MouseEnter -= eventHandler;
                }

                _bPT108 = value;
                withEventsField_bPT108 = _bPT108;
                if (withEventsField_bPT108 != null)
                {
                    withEventsField_bPT108.MouseEnter += eventHandler;
                }
            }
        }

        internal virtual Button bPT107
        {
            get
            {
                return _bPT107;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT107 = _bPT107;
                if (withEventsField_bPT107 != null)
                {
                    withEventsField_bPT107.MouseEnter -= eventHandler;
                }

                _bPT107 = value;
                withEventsField_bPT107 = _bPT107;
                if (withEventsField_bPT107 != null)
                {
                    withEventsField_bPT107.MouseEnter += eventHandler;
                }
            }
        }

        internal virtual Button bPT106
        {
            get
            {
                return _bPT106;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT106 = _bPT106;
                if (withEventsField_bPT106 != null)
                {
                    withEventsField_bPT106.MouseEnter -= eventHandler;
                }

                _bPT106 = value;
                withEventsField_bPT106 = _bPT106;
                if (withEventsField_bPT106 != null)
                {
                    withEventsField_bPT106.MouseEnter += eventHandler;
                }
            }
        }

        internal virtual Button bPT105
        {
            get
            {
                return _bPT105;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT105 = _bPT105;
                if (withEventsField_bPT105 != null)
                {
                    withEventsField_bPT105.MouseEnter -= eventHandler;
                }

                _bPT105 = value;
                withEventsField_bPT105 = _bPT105;
                if (withEventsField_bPT105 != null)
                {
                    withEventsField_bPT105.MouseEnter += eventHandler;
                }
            }
        }

        internal virtual Button bPT104
        {
            get
            {
                return _bPT104;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT104 = _bPT104;
                if (withEventsField_bPT104 != null)
                {
                    withEventsField_bPT104.MouseEnter -= eventHandler;
                }

                _bPT104 = value;
                withEventsField_bPT104 = _bPT104;
                if (withEventsField_bPT104 != null)
                {
                    withEventsField_bPT104.MouseEnter += eventHandler;
                }
            }
        }

        internal virtual Button bPT88
        {
            get
            {
                return _bPT88;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT88 = _bPT88;
                if (withEventsField_bPT88 != null)
                {
                    withEventsField_bPT88.Click -= eventHandler;
                    withEventsField_bPT88.MouseEnter -= eventHandler1;
                }

                _bPT88 = value;
                withEventsField_bPT88 = _bPT88;
                if (withEventsField_bPT88 != null)
                {
                    withEventsField_bPT88.Click += eventHandler;
                    withEventsField_bPT88.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT87
        {
            get
            {
                return _bPT87;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT87 = _bPT87;
                if (withEventsField_bPT87 != null)
                {
                    withEventsField_bPT87.Click -= eventHandler;
                    withEventsField_bPT87.MouseEnter -= eventHandler1;
                }

                _bPT87 = value;
                withEventsField_bPT87 = _bPT87;
                if (withEventsField_bPT87 != null)
                {
                    withEventsField_bPT87.Click += eventHandler;
                    withEventsField_bPT87.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT86
        {
            get
            {
                return _bPT86;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT86 = _bPT86;
                if (withEventsField_bPT86 != null)
                {
                    withEventsField_bPT86.Click -= eventHandler;
                    withEventsField_bPT86.MouseEnter -= eventHandler1;
                }

                _bPT86 = value;
                withEventsField_bPT86 = _bPT86;
                if (withEventsField_bPT86 != null)
                {
                    withEventsField_bPT86.Click += eventHandler;
                    withEventsField_bPT86.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT85
        {
            get
            {
                return _bPT85;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT85 = _bPT85;
                if (withEventsField_bPT85 != null)
                {
                    withEventsField_bPT85.Click -= eventHandler;
                    withEventsField_bPT85.MouseEnter -= eventHandler1;
                }

                _bPT85 = value;
                withEventsField_bPT85 = _bPT85;
                if (withEventsField_bPT85 != null)
                {
                    withEventsField_bPT85.Click += eventHandler;
                    withEventsField_bPT85.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT84
        {
            get
            {
                return _bPT84;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT84 = _bPT84;
                if (withEventsField_bPT84 != null)
                {
                    withEventsField_bPT84.Click -= eventHandler;
                    withEventsField_bPT84.MouseEnter -= eventHandler1;
                }

                _bPT84 = value;
                withEventsField_bPT84 = _bPT84;
                if (withEventsField_bPT84 != null)
                {
                    withEventsField_bPT84.Click += eventHandler;
                    withEventsField_bPT84.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT83
        {
            get
            {
                return _bPT83;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT83 = _bPT83;
                if (withEventsField_bPT83 != null)
                {
                    withEventsField_bPT83.Click -= eventHandler;
                    withEventsField_bPT83.MouseEnter -= eventHandler1;
                }

                _bPT83 = value;
                withEventsField_bPT83 = _bPT83;
                if (withEventsField_bPT83 != null)
                {
                    withEventsField_bPT83.Click += eventHandler;
                    withEventsField_bPT83.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT82
        {
            get
            {
                return _bPT82;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT82 = _bPT82;
                if (withEventsField_bPT82 != null)
                {
                    withEventsField_bPT82.Click -= eventHandler;
                    withEventsField_bPT82.MouseEnter -= eventHandler1;
                }

                _bPT82 = value;
                withEventsField_bPT82 = _bPT82;
                if (withEventsField_bPT82 != null)
                {
                    withEventsField_bPT82.Click += eventHandler;
                    withEventsField_bPT82.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT81
        {
            get
            {
                return _bPT81;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT81 = _bPT81;
                if (withEventsField_bPT81 != null)
                {
                    withEventsField_bPT81.Click -= eventHandler;
                    withEventsField_bPT81.MouseEnter -= eventHandler1;
                }

                _bPT81 = value;
                withEventsField_bPT81 = _bPT81;
                if (withEventsField_bPT81 != null)
                {
                    withEventsField_bPT81.Click += eventHandler;
                    withEventsField_bPT81.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT80
        {
            get
            {
                return _bPT80;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT80 = _bPT80;
                if (withEventsField_bPT80 != null)
                {
                    withEventsField_bPT80.Click -= eventHandler;
                    withEventsField_bPT80.MouseEnter -= eventHandler1;
                }

                _bPT80 = value;
                withEventsField_bPT80 = _bPT80;
                if (withEventsField_bPT80 != null)
                {
                    withEventsField_bPT80.Click += eventHandler;
                    withEventsField_bPT80.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT79
        {
            get
            {
                return _bPT79;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT79 = _bPT79;
                if (withEventsField_bPT79 != null)
                {
                    withEventsField_bPT79.Click -= eventHandler;
                    withEventsField_bPT79.MouseEnter -= eventHandler1;
                }

                _bPT79 = value;
                withEventsField_bPT79 = _bPT79;
                if (withEventsField_bPT79 != null)
                {
                    withEventsField_bPT79.Click += eventHandler;
                    withEventsField_bPT79.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT78
        {
            get
            {
                return _bPT78;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT78 = _bPT78;
                if (withEventsField_bPT78 != null)
                {
                    withEventsField_bPT78.Click -= eventHandler;
                    withEventsField_bPT78.MouseEnter -= eventHandler1;
                }

                _bPT78 = value;
                withEventsField_bPT78 = _bPT78;
                if (withEventsField_bPT78 != null)
                {
                    withEventsField_bPT78.Click += eventHandler;
                    withEventsField_bPT78.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT77
        {
            get
            {
                return _bPT77;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT77 = _bPT77;
                if (withEventsField_bPT77 != null)
                {
                    withEventsField_bPT77.Click -= eventHandler;
                    withEventsField_bPT77.MouseEnter -= eventHandler1;
                }

                _bPT77 = value;
                withEventsField_bPT77 = _bPT77;
                if (withEventsField_bPT77 != null)
                {
                    withEventsField_bPT77.Click += eventHandler;
                    withEventsField_bPT77.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT76
        {
            get
            {
                return _bPT76;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT76 = _bPT76;
                if (withEventsField_bPT76 != null)
                {
                    withEventsField_bPT76.Click -= eventHandler;
                    withEventsField_bPT76.MouseEnter -= eventHandler1;
                }

                _bPT76 = value;
                withEventsField_bPT76 = _bPT76;
                if (withEventsField_bPT76 != null)
                {
                    withEventsField_bPT76.Click += eventHandler;
                    withEventsField_bPT76.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT75
        {
            get
            {
                return _bPT75;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT75 = _bPT75;
                if (withEventsField_bPT75 != null)
                {
                    withEventsField_bPT75.Click -= eventHandler;
                    withEventsField_bPT75.MouseEnter -= eventHandler1;
                }

                _bPT75 = value;
                withEventsField_bPT75 = _bPT75;
                if (withEventsField_bPT75 != null)
                {
                    withEventsField_bPT75.Click += eventHandler;
                    withEventsField_bPT75.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT74
        {
            get
            {
                return _bPT74;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT74 = _bPT74;
                if (withEventsField_bPT74 != null)
                {
                    withEventsField_bPT74.Click -= eventHandler;
                    withEventsField_bPT74.MouseEnter -= eventHandler1;
                }

                _bPT74 = value;
                withEventsField_bPT74 = _bPT74;
                if (withEventsField_bPT74 != null)
                {
                    withEventsField_bPT74.Click += eventHandler;
                    withEventsField_bPT74.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT73
        {
            get
            {
                return _bPT73;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT73 = _bPT73;
                if (withEventsField_bPT73 != null)
                {
                    withEventsField_bPT73.Click -= eventHandler;
                    withEventsField_bPT73.MouseEnter -= eventHandler1;
                }

                _bPT73 = value;
                withEventsField_bPT73 = _bPT73;
                if (withEventsField_bPT73 != null)
                {
                    withEventsField_bPT73.Click += eventHandler;
                    withEventsField_bPT73.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT72
        {
            get
            {
                return _bPT72;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT72 = _bPT72;
                if (withEventsField_bPT72 != null)
                {
                    withEventsField_bPT72.Click -= eventHandler;
                    withEventsField_bPT72.MouseEnter -= eventHandler1;
                }

                _bPT72 = value;
                withEventsField_bPT72 = _bPT72;
                if (withEventsField_bPT72 != null)
                {
                    withEventsField_bPT72.Click += eventHandler;
                    withEventsField_bPT72.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT56
        {
            get
            {
                return _bPT56;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT56 = _bPT56;
                if (withEventsField_bPT56 != null)
                {
                    withEventsField_bPT56.Click -= eventHandler;
                    withEventsField_bPT56.MouseEnter -= eventHandler1;
                }

                _bPT56 = value;
                withEventsField_bPT56 = _bPT56;
                if (withEventsField_bPT56 != null)
                {
                    withEventsField_bPT56.Click += eventHandler;
                    withEventsField_bPT56.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT55
        {
            get
            {
                return _bPT55;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT55 = _bPT55;
                if (withEventsField_bPT55 != null)
                {
                    withEventsField_bPT55.Click -= eventHandler;
                    withEventsField_bPT55.MouseEnter -= eventHandler1;
                }

                _bPT55 = value;
                withEventsField_bPT55 = _bPT55;
                if (withEventsField_bPT55 != null)
                {
                    withEventsField_bPT55.Click += eventHandler;
                    withEventsField_bPT55.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT54
        {
            get
            {
                return _bPT54;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT54 = _bPT54;
                if (withEventsField_bPT54 != null)
                {
                    withEventsField_bPT54.Click -= eventHandler;
                    withEventsField_bPT54.MouseEnter -= eventHandler1;
                }

                _bPT54 = value;
                withEventsField_bPT54 = _bPT54;
                if (withEventsField_bPT54 != null)
                {
                    withEventsField_bPT54.Click += eventHandler;
                    withEventsField_bPT54.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT53
        {
            get
            {
                return _bPT53;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT53 = _bPT53;
                if (withEventsField_bPT53 != null)
                {
                    withEventsField_bPT53.Click -= eventHandler;
                    withEventsField_bPT53.MouseEnter -= eventHandler1;
                }

                _bPT53 = value;
                withEventsField_bPT53 = _bPT53;
                if (withEventsField_bPT53 != null)
                {
                    withEventsField_bPT53.Click += eventHandler;
                    withEventsField_bPT53.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT52
        {
            get
            {
                return _bPT52;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT52 = _bPT52;
                if (withEventsField_bPT52 != null)
                {
                    withEventsField_bPT52.Click -= eventHandler;
                    withEventsField_bPT52.MouseEnter -= eventHandler1;
                }

                _bPT52 = value;
                withEventsField_bPT52 = _bPT52;
                if (withEventsField_bPT52 != null)
                {
                    withEventsField_bPT52.Click += eventHandler;
                    withEventsField_bPT52.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT51
        {
            get
            {
                return _bPT51;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT51 = _bPT51;
                if (withEventsField_bPT51 != null)
                {
                    withEventsField_bPT51.Click -= eventHandler;
                    withEventsField_bPT51.MouseEnter -= eventHandler1;
                }

                _bPT51 = value;
                withEventsField_bPT51 = _bPT51;
                if (withEventsField_bPT51 != null)
                {
                    withEventsField_bPT51.Click += eventHandler;
                    withEventsField_bPT51.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT50
        {
            get
            {
                return _bPT50;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT50 = _bPT50;
                if (withEventsField_bPT50 != null)
                {
                    withEventsField_bPT50.Click -= eventHandler;
                    withEventsField_bPT50.MouseEnter -= eventHandler1;
                }

                _bPT50 = value;
                withEventsField_bPT50 = _bPT50;
                if (withEventsField_bPT50 != null)
                {
                    withEventsField_bPT50.Click += eventHandler;
                    withEventsField_bPT50.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT49
        {
            get
            {
                return _bPT49;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT49 = _bPT49;
                if (withEventsField_bPT49 != null)
                {
                    withEventsField_bPT49.Click -= eventHandler;
                    withEventsField_bPT49.MouseEnter -= eventHandler1;
                }

                _bPT49 = value;
                withEventsField_bPT49 = _bPT49;
                if (withEventsField_bPT49 != null)
                {
                    withEventsField_bPT49.Click += eventHandler;
                    withEventsField_bPT49.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT48
        {
            get
            {
                return _bPT48;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT48 = _bPT48;
                if (withEventsField_bPT48 != null)
                {
                    withEventsField_bPT48.Click -= eventHandler;
                    withEventsField_bPT48.MouseEnter -= eventHandler1;
                }

                _bPT48 = value;
                withEventsField_bPT48 = _bPT48;
                if (withEventsField_bPT48 != null)
                {
                    withEventsField_bPT48.Click += eventHandler;
                    withEventsField_bPT48.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT47
        {
            get
            {
                return _bPT47;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT47 = _bPT47;
                if (withEventsField_bPT47 != null)
                {
                    withEventsField_bPT47.Click -= eventHandler;
                    withEventsField_bPT47.MouseEnter -= eventHandler1;
                }

                _bPT47 = value;
                withEventsField_bPT47 = _bPT47;
                if (withEventsField_bPT47 != null)
                {
                    withEventsField_bPT47.Click += eventHandler;
                    withEventsField_bPT47.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT46
        {
            get
            {
                return _bPT46;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT46 = _bPT46;
                if (withEventsField_bPT46 != null)
                {
                    withEventsField_bPT46.Click -= eventHandler;
                    withEventsField_bPT46.MouseEnter -= eventHandler1;
                }

                _bPT46 = value;
                withEventsField_bPT46 = _bPT46;
                if (withEventsField_bPT46 != null)
                {
                    withEventsField_bPT46.Click += eventHandler;
                    withEventsField_bPT46.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT45
        {
            get
            {
                return _bPT45;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT45 = _bPT45;
                if (withEventsField_bPT45 != null)
                {
                    withEventsField_bPT45.Click -= eventHandler;
                    withEventsField_bPT45.MouseEnter -= eventHandler1;
                }

                _bPT45 = value;
                withEventsField_bPT45 = _bPT45;
                if (withEventsField_bPT45 != null)
                {
                    withEventsField_bPT45.Click += eventHandler;
                    withEventsField_bPT45.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT44
        {
            get
            {
                return _bPT44;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT44 = _bPT44;
                if (withEventsField_bPT44 != null)
                {
                    withEventsField_bPT44.Click -= eventHandler;
                    withEventsField_bPT44.MouseEnter -= eventHandler1;
                }

                _bPT44 = value;
                withEventsField_bPT44 = _bPT44;
                if (withEventsField_bPT44 != null)
                {
                    withEventsField_bPT44.Click += eventHandler;
                    withEventsField_bPT44.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT43
        {
            get
            {
                return _bPT43;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT43 = _bPT43;
                if (withEventsField_bPT43 != null)
                {
                    withEventsField_bPT43.Click -= eventHandler;
                    withEventsField_bPT43.MouseEnter -= eventHandler1;
                }

                _bPT43 = value;
                withEventsField_bPT43 = _bPT43;
                if (withEventsField_bPT43 != null)
                {
                    withEventsField_bPT43.Click += eventHandler;
                    withEventsField_bPT43.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT42
        {
            get
            {
                return _bPT42;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT42 = _bPT42;
                if (withEventsField_bPT42 != null)
                {
                    withEventsField_bPT42.Click -= eventHandler;
                    withEventsField_bPT42.MouseEnter -= eventHandler1;
                }

                _bPT42 = value;
                withEventsField_bPT42 = _bPT42;
                if (withEventsField_bPT42 != null)
                {
                    withEventsField_bPT42.Click += eventHandler;
                    withEventsField_bPT42.MouseEnter += eventHandler1;
                }
            }
        }
    }
}
