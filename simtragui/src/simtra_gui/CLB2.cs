using System;
using System.Windows.Forms;

namespace simtra_gui
{
    /// <summary>
    /// A CheckedListBox whose SelectedIndexChanged is raised once after each check box the user
    /// toggles (mouse or space bar), when the new check state is already set, also when the row
    /// was selected before. Selection changes without a toggle, and SetItemChecked from code,
    /// raise nothing.
    /// </summary>
    public class CLB2 : CheckedListBox
    {
        private bool userInput;

        protected override void OnMouseDown(MouseEventArgs e)
        {
            userInput = true;
            base.OnMouseDown(e);
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            userInput = false;
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            userInput = e.KeyCode == Keys.Space;
            base.OnKeyDown(e);
        }

        protected override void OnKeyUp(KeyEventArgs e)
        {
            base.OnKeyUp(e);
            userInput = false;
        }

        protected override void OnSelectedIndexChanged(EventArgs e)
        {
        }

        protected override void OnItemCheck(ItemCheckEventArgs ice)
        {
            base.OnItemCheck(ice);
            // ItemCheck comes before the new state is stored, so the event is posted to run after.
            if (userInput)
            {
                userInput = false;
                BeginInvoke(new MethodInvoker(() => base.OnSelectedIndexChanged(EventArgs.Empty)));
            }
        }
    }
}
