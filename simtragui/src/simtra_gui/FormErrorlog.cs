/*
 * Shows text in a read-only, multiline, unwrapped text box that fills the window; the constructor
 * only runs InitializeComponent.
 */
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;

namespace simtra_gui
{
    [DesignerGenerated()]
    public partial class FormErrorlog : Form
    {
        public FormErrorlog()
        {
            InitializeComponent();
        }
    }
}
