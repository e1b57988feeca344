/*
 * Holds process-wide Visual Basic helper objects and one lazily created instance of each of the
 * application's five forms. Each form property goes through a shared Create helper that replaces a
 * disposed form with a new one.
 */
namespace simtra_gui.My
{
    internal static class MyProject
    {
        internal static readonly global::Microsoft.VisualBasic.Devices.Computer Computer = new global::Microsoft.VisualBasic.Devices.Computer();
        internal static readonly global::Microsoft.VisualBasic.ApplicationServices.ApplicationBase Application = new global::Microsoft.VisualBasic.ApplicationServices.ApplicationBase();

        /// <summary>
        /// Default instances, as Visual Basic's My.Forms: each is created on first use and created
        /// anew once the previous one has been disposed.
        /// </summary>
        internal static class Forms
        {
            /// <summary>
            /// Each backing field is null until its property is first read, and it still holds the
            /// form after that form is disposed.
            /// </summary>
            private static global::simtra_gui.FormMain2 _FormMain2;
            private static global::simtra_gui.FormVacuumChamber _FormVacuumChamber;
            private static global::simtra_gui.FormAbout _FormAbout;
            private static global::simtra_gui.FormComingSoon _FormComingSoon;
            private static global::simtra_gui.FormErrorlog _FormErrorlog;

            internal static global::simtra_gui.FormMain2 FormMain2 { get { return Create(ref _FormMain2); } }
            internal static global::simtra_gui.FormVacuumChamber FormVacuumChamber { get { return Create(ref _FormVacuumChamber); } }
            internal static global::simtra_gui.FormAbout FormAbout { get { return Create(ref _FormAbout); } }
            internal static global::simtra_gui.FormComingSoon FormComingSoon { get { return Create(ref _FormComingSoon); } }
            internal static global::simtra_gui.FormErrorlog FormErrorlog { get { return Create(ref _FormErrorlog); } }

            /// <summary>
            /// The new() constraint lets this one generic helper build any of the form types
            /// without constructor arguments. No locking is done.
            /// </summary>
            private static T Create<T>(ref T instance) where T : global::System.Windows.Forms.Form, new()
            {
                // A modeless form is disposed when it is closed. Reading the property after that
                // returns a freshly constructed form, not the old one's state.
                if (instance == null || instance.IsDisposed)
                    instance = new T();
                return instance;
            }
        }
    }
}
