using System;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace simtra_gui
{
    public partial class FormPeriodicTable : Form
    {
        /// <summary>
        /// Field-backed property whose setter keeps the event subscriptions in step with the stored
        /// button. The button the field holds has PT_Buttons_Click on Click and
        /// PT_buttons_MouseEnter on MouseEnter, and any button it held before has lost both.
        /// Because the property is virtual, an override of the setter that does not call this one
        /// leaves a new button without either handler.
        /// </summary>
        internal virtual Button bPT41
        {
            // The getter is not synchronized; only the setter takes the lock.
            get { return _bPT41; }
            // Synchronized on an instance accessor locks the form instance for the whole setter.
            // The unhook, the field swap and the rehook of one call therefore run as one step
            // relative to every other synchronized setter on this form, including those of the
            // other buttons.
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                // New delegate objects are built on every call. Removal still matches the ones
                // added earlier, because delegates compare equal when they wrap the same method on
                // the same target. All buttons share both handlers, and Windows Forms passes the
                // raising button as sender, so sender is how the handlers tell the buttons apart.
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                // Detach from the outgoing button before the field is overwritten. Once the
                // assignment below runs, the old reference is gone and its handlers can no longer
                // be removed here, so the old button would keep reporting clicks and hovers.
                if (_bPT41 != null)
                {
                    // Each removal drops one matching subscription. If the same Button were stored
                    // in both bPT41 and bPT40, it would carry two Click subscriptions and raise
                    // the handler twice per click. Clearing one of the two properties would then
                    // leave exactly one.
                    _bPT41.Click -= PT_Buttons_Click;
                    _bPT41.MouseEnter -= PT_buttons_MouseEnter;
                }
                // Assigning the button already held does no harm. The removal above drops its
                // single subscription and the block below adds it back. Example: set to A, giving
                // one subscription per event; set to A again, and the count goes 1 → 0 → 1.
                _bPT41 = value;
                // A null value skips the wiring, so assigning null only detaches the old button
                // and leaves the property empty. Only Click and MouseEnter are attached; this
                // setter adds no MouseLeave handler.
                if (_bPT41 != null)
                {
                    _bPT41.Click += PT_Buttons_Click;
                    _bPT41.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Same detach-then-attach wiring as bPT41. The held button, if any, raises both shared
        /// handlers, and the one it replaces no longer does.
        /// </summary>
        internal virtual Button bPT40
        {
            get { return _bPT40; }
            // Locks the form instance, as on bPT41, so this swap cannot interleave with another
            // button's setter.
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT40 != null)
                {
                    _bPT40.Click -= PT_Buttons_Click;
                    _bPT40.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT40 = value;
                if (_bPT40 != null)
                {
                    _bPT40.Click += PT_Buttons_Click;
                    _bPT40.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. Setting null detaches the current button's Click and MouseEnter
        /// handlers and leaves the field null.
        /// </summary>
        internal virtual Button bPT39
        {
            get { return _bPT39; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT39 != null)
                {
                    _bPT39.Click -= PT_Buttons_Click;
                    _bPT39.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT39 = value;
                if (_bPT39 != null)
                {
                    _bPT39.Click += PT_Buttons_Click;
                    _bPT39.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. Reassigning the button already held leaves it with one subscription
        /// per event, not two.
        /// </summary>
        internal virtual Button bPT38
        {
            get { return _bPT38; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT38 != null)
                {
                    _bPT38.Click -= PT_Buttons_Click;
                    _bPT38.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT38 = value;
                if (_bPT38 != null)
                {
                    _bPT38.Click += PT_Buttons_Click;
                    _bPT38.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. The old button is unhooked before the field changes, because
        /// afterwards it can no longer be reached here.
        /// </summary>
        internal virtual Button bPT37
        {
            get { return _bPT37; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT37 != null)
                {
                    _bPT37.Click -= PT_Buttons_Click;
                    _bPT37.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT37 = value;
                if (_bPT37 != null)
                {
                    _bPT37.Click += PT_Buttons_Click;
                    _bPT37.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. Both handlers are shared, so they identify this button only through
        /// sender.
        /// </summary>
        internal virtual Button bPT36
        {
            get { return _bPT36; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT36 != null)
                {
                    _bPT36.Click -= PT_Buttons_Click;
                    _bPT36.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT36 = value;
                if (_bPT36 != null)
                {
                    _bPT36.Click += PT_Buttons_Click;
                    _bPT36.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. An override of this virtual setter must call it, or a new button gets
        /// no handlers.
        /// </summary>
        internal virtual Button bPT35
        {
            get { return _bPT35; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT35 != null)
                {
                    _bPT35.Click -= PT_Buttons_Click;
                    _bPT35.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT35 = value;
                if (_bPT35 != null)
                {
                    _bPT35.Click += PT_Buttons_Click;
                    _bPT35.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. Setting null detaches both handlers and leaves the field null.
        /// </summary>
        internal virtual Button bPT34
        {
            get { return _bPT34; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT34 != null)
                {
                    _bPT34.Click -= PT_Buttons_Click;
                    _bPT34.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT34 = value;
                if (_bPT34 != null)
                {
                    _bPT34.Click += PT_Buttons_Click;
                    _bPT34.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. Fresh delegates still remove the earlier subscriptions, because equal
        /// target and method compare equal.
        /// </summary>
        internal virtual Button bPT33
        {
            get { return _bPT33; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT33 != null)
                {
                    _bPT33.Click -= PT_Buttons_Click;
                    _bPT33.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT33 = value;
                if (_bPT33 != null)
                {
                    _bPT33.Click += PT_Buttons_Click;
                    _bPT33.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. Reassigning the same button gives one subscription per event: 1 → 0 →
        /// 1.
        /// </summary>
        internal virtual Button bPT32
        {
            get { return _bPT32; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT32 != null)
                {
                    _bPT32.Click -= PT_Buttons_Click;
                    _bPT32.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT32 = value;
                if (_bPT32 != null)
                {
                    _bPT32.Click += PT_Buttons_Click;
                    _bPT32.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. The old button is detached first, so it stops reporting clicks and
        /// hovers.
        /// </summary>
        internal virtual Button bPT31
        {
            get { return _bPT31; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT31 != null)
                {
                    _bPT31.Click -= PT_Buttons_Click;
                    _bPT31.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT31 = value;
                if (_bPT31 != null)
                {
                    _bPT31.Click += PT_Buttons_Click;
                    _bPT31.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. Only Click and MouseEnter are attached, under the form-wide lock.
        /// </summary>
        internal virtual Button bPT30
        {
            get { return _bPT30; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT30 != null)
                {
                    _bPT30.Click -= PT_Buttons_Click;
                    _bPT30.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT30 = value;
                if (_bPT30 != null)
                {
                    _bPT30.Click += PT_Buttons_Click;
                    _bPT30.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. A Button also stored in another of these properties would raise each
        /// handler once per property holding it.
        /// </summary>
        internal virtual Button bPT29
        {
            get { return _bPT29; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT29 != null)
                {
                    _bPT29.Click -= PT_Buttons_Click;
                    _bPT29.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT29 = value;
                if (_bPT29 != null)
                {
                    _bPT29.Click += PT_Buttons_Click;
                    _bPT29.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. Setting null detaches both handlers and leaves the field null.
        /// </summary>
        internal virtual Button bPT28
        {
            get { return _bPT28; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT28 != null)
                {
                    _bPT28.Click -= PT_Buttons_Click;
                    _bPT28.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT28 = value;
                if (_bPT28 != null)
                {
                    _bPT28.Click += PT_Buttons_Click;
                    _bPT28.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. The held button raises the shared handlers with itself as sender.
        /// </summary>
        internal virtual Button bPT27
        {
            get { return _bPT27; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT27 != null)
                {
                    _bPT27.Click -= PT_Buttons_Click;
                    _bPT27.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT27 = value;
                if (_bPT27 != null)
                {
                    _bPT27.Click += PT_Buttons_Click;
                    _bPT27.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. Reassigning the button already held does not double its subscriptions.
        /// </summary>
        internal virtual Button bPT26
        {
            get { return _bPT26; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT26 != null)
                {
                    _bPT26.Click -= PT_Buttons_Click;
                    _bPT26.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT26 = value;
                if (_bPT26 != null)
                {
                    _bPT26.Click += PT_Buttons_Click;
                    _bPT26.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. The outgoing button is unhooked while its reference is still in the
        /// field.
        /// </summary>
        internal virtual Button bPT25
        {
            get { return _bPT25; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT25 != null)
                {
                    _bPT25.Click -= PT_Buttons_Click;
                    _bPT25.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT25 = value;
                if (_bPT25 != null)
                {
                    _bPT25.Click += PT_Buttons_Click;
                    _bPT25.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. An override of this virtual setter must call it to keep the handlers
        /// attached.
        /// </summary>
        internal virtual Button bPT24
        {
            get { return _bPT24; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT24 != null)
                {
                    _bPT24.Click -= PT_Buttons_Click;
                    _bPT24.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT24 = value;
                if (_bPT24 != null)
                {
                    _bPT24.Click += PT_Buttons_Click;
                    _bPT24.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. Setting null detaches both handlers and leaves the field null.
        /// </summary>
        internal virtual Button bPT23
        {
            get { return _bPT23; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT23 != null)
                {
                    _bPT23.Click -= PT_Buttons_Click;
                    _bPT23.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT23 = value;
                if (_bPT23 != null)
                {
                    _bPT23.Click += PT_Buttons_Click;
                    _bPT23.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. The getter reads the field without taking the setter's lock.
        /// </summary>
        internal virtual Button bPT22
        {
            get { return _bPT22; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT22 != null)
                {
                    _bPT22.Click -= PT_Buttons_Click;
                    _bPT22.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT22 = value;
                if (_bPT22 != null)
                {
                    _bPT22.Click += PT_Buttons_Click;
                    _bPT22.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. One subscription per event is kept however often the same button is
        /// assigned.
        /// </summary>
        internal virtual Button bPT21
        {
            get { return _bPT21; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT21 != null)
                {
                    _bPT21.Click -= PT_Buttons_Click;
                    _bPT21.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT21 = value;
                if (_bPT21 != null)
                {
                    _bPT21.Click += PT_Buttons_Click;
                    _bPT21.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. Both handlers are shared, so they identify this button only through
        /// sender.
        /// </summary>
        internal virtual Button bPT20
        {
            get { return _bPT20; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT20 != null)
                {
                    _bPT20.Click -= PT_Buttons_Click;
                    _bPT20.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT20 = value;
                if (_bPT20 != null)
                {
                    _bPT20.Click += PT_Buttons_Click;
                    _bPT20.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. The old button is detached before the field changes.
        /// </summary>
        internal virtual Button bPT19
        {
            get { return _bPT19; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT19 != null)
                {
                    _bPT19.Click -= PT_Buttons_Click;
                    _bPT19.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT19 = value;
                if (_bPT19 != null)
                {
                    _bPT19.Click += PT_Buttons_Click;
                    _bPT19.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. Setting null detaches both handlers and leaves the field null.
        /// </summary>
        internal virtual Button bPT18
        {
            get { return _bPT18; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT18 != null)
                {
                    _bPT18.Click -= PT_Buttons_Click;
                    _bPT18.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT18 = value;
                if (_bPT18 != null)
                {
                    _bPT18.Click += PT_Buttons_Click;
                    _bPT18.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. Only Click and MouseEnter are attached.
        /// </summary>
        internal virtual Button bPT17
        {
            get { return _bPT17; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT17 != null)
                {
                    _bPT17.Click -= PT_Buttons_Click;
                    _bPT17.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT17 = value;
                if (_bPT17 != null)
                {
                    _bPT17.Click += PT_Buttons_Click;
                    _bPT17.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. Reassigning the same button gives one subscription per event: 1 → 0 →
        /// 1.
        /// </summary>
        internal virtual Button bPT16
        {
            get { return _bPT16; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT16 != null)
                {
                    _bPT16.Click -= PT_Buttons_Click;
                    _bPT16.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT16 = value;
                if (_bPT16 != null)
                {
                    _bPT16.Click += PT_Buttons_Click;
                    _bPT16.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. Fresh delegates still remove the earlier subscriptions, because equal
        /// target and method compare equal.
        /// </summary>
        internal virtual Button bPT15
        {
            get { return _bPT15; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT15 != null)
                {
                    _bPT15.Click -= PT_Buttons_Click;
                    _bPT15.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT15 = value;
                if (_bPT15 != null)
                {
                    _bPT15.Click += PT_Buttons_Click;
                    _bPT15.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. An override of this virtual setter must call it, or a new button gets
        /// no handlers.
        /// </summary>
        internal virtual Button bPT14
        {
            get { return _bPT14; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT14 != null)
                {
                    _bPT14.Click -= PT_Buttons_Click;
                    _bPT14.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT14 = value;
                if (_bPT14 != null)
                {
                    _bPT14.Click += PT_Buttons_Click;
                    _bPT14.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. Setting null detaches both handlers and leaves the field null.
        /// </summary>
        internal virtual Button bPT13
        {
            get { return _bPT13; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT13 != null)
                {
                    _bPT13.Click -= PT_Buttons_Click;
                    _bPT13.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT13 = value;
                if (_bPT13 != null)
                {
                    _bPT13.Click += PT_Buttons_Click;
                    _bPT13.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. The held button raises the shared handlers with itself as sender.
        /// </summary>
        internal virtual Button bPT12
        {
            get { return _bPT12; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT12 != null)
                {
                    _bPT12.Click -= PT_Buttons_Click;
                    _bPT12.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT12 = value;
                if (_bPT12 != null)
                {
                    _bPT12.Click += PT_Buttons_Click;
                    _bPT12.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. The outgoing button is unhooked while its reference is still in the
        /// field.
        /// </summary>
        internal virtual Button bPT11
        {
            get { return _bPT11; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT11 != null)
                {
                    _bPT11.Click -= PT_Buttons_Click;
                    _bPT11.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT11 = value;
                if (_bPT11 != null)
                {
                    _bPT11.Click += PT_Buttons_Click;
                    _bPT11.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. Reassigning the button already held does not double its subscriptions.
        /// </summary>
        internal virtual Button bPT10
        {
            get { return _bPT10; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT10 != null)
                {
                    _bPT10.Click -= PT_Buttons_Click;
                    _bPT10.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT10 = value;
                if (_bPT10 != null)
                {
                    _bPT10.Click += PT_Buttons_Click;
                    _bPT10.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. Setting null detaches both handlers and leaves the field null.
        /// </summary>
        internal virtual Button bPT9
        {
            get { return _bPT9; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT9 != null)
                {
                    _bPT9.Click -= PT_Buttons_Click;
                    _bPT9.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT9 = value;
                if (_bPT9 != null)
                {
                    _bPT9.Click += PT_Buttons_Click;
                    _bPT9.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. The swap runs under the lock on the form instance.
        /// </summary>
        internal virtual Button bPT8
        {
            get { return _bPT8; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT8 != null)
                {
                    _bPT8.Click -= PT_Buttons_Click;
                    _bPT8.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT8 = value;
                if (_bPT8 != null)
                {
                    _bPT8.Click += PT_Buttons_Click;
                    _bPT8.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. Both handlers are shared, so they identify this button only through
        /// sender.
        /// </summary>
        internal virtual Button bPT7
        {
            get { return _bPT7; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT7 != null)
                {
                    _bPT7.Click -= PT_Buttons_Click;
                    _bPT7.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT7 = value;
                if (_bPT7 != null)
                {
                    _bPT7.Click += PT_Buttons_Click;
                    _bPT7.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. The old button is detached before the field changes.
        /// </summary>
        internal virtual Button bPT6
        {
            get { return _bPT6; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT6 != null)
                {
                    _bPT6.Click -= PT_Buttons_Click;
                    _bPT6.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT6 = value;
                if (_bPT6 != null)
                {
                    _bPT6.Click += PT_Buttons_Click;
                    _bPT6.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. One subscription per event is kept however often the same button is
        /// assigned.
        /// </summary>
        internal virtual Button bPT5
        {
            get { return _bPT5; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT5 != null)
                {
                    _bPT5.Click -= PT_Buttons_Click;
                    _bPT5.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT5 = value;
                if (_bPT5 != null)
                {
                    _bPT5.Click += PT_Buttons_Click;
                    _bPT5.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. Setting null detaches both handlers and leaves the field null.
        /// </summary>
        internal virtual Button bPT4
        {
            get { return _bPT4; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT4 != null)
                {
                    _bPT4.Click -= PT_Buttons_Click;
                    _bPT4.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT4 = value;
                if (_bPT4 != null)
                {
                    _bPT4.Click += PT_Buttons_Click;
                    _bPT4.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. Only Click and MouseEnter are attached, and the old button loses both
        /// before the field changes.
        /// </summary>
        internal virtual Button bPT3
        {
            get { return _bPT3; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT3 != null)
                {
                    _bPT3.Click -= PT_Buttons_Click;
                    _bPT3.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT3 = value;
                if (_bPT3 != null)
                {
                    _bPT3.Click += PT_Buttons_Click;
                    _bPT3.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }
    }
}
