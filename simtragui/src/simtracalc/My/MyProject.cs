/*
 * Exposes one shared Visual Basic Computer object and one ApplicationBase object, each created
 * once when the class initialises.
 */
namespace simtracalc.My
{
    internal static class MyProject
    {
        internal static readonly global::Microsoft.VisualBasic.Devices.Computer Computer = new global::Microsoft.VisualBasic.Devices.Computer();
        internal static readonly global::Microsoft.VisualBasic.ApplicationServices.ApplicationBase Application = new global::Microsoft.VisualBasic.ApplicationServices.ApplicationBase();
    }
}
