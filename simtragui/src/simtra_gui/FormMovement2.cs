/*
 * Edits the movements in UtilityMod.listOfMovements, links them to magnetrons and dummy objects,
 * orders the movements each object applies, animates them on the GL setup form and writes a series
 * of step input files. The Update methods rebuild every list box from the shared UtilityMod lists.
 * A selection in the movements list sets currentMovement, and the editor handlers write into it
 * and then redraw frmGLSetup. The movement flagged IsMain supplies the step size and limit, and so
 * the number of files. A System.Threading.Timer ticks from construction, but only while stopwatch2
 * runs does it marshal updateObjectPositions to the UI thread. saveStepFiles checks the main
 * movement and counts the steps; createStepFiles then poses the objects step by step, writes one
 * file per step and restores their poses.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using OpenTK;
using simtra_gui.My;
using simtra_gui.My.Resources;
using simtradraw;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Runtime.InteropServices;
using System.Text;
using System.Windows.Forms;

namespace simtra_gui
{
    public partial class FormMovement2 : Form
    {
        /// <summary>
        /// While false, a close started by the user only hides the form, so the form instance and
        /// its fields survive for the next Show.
        /// </summary>
        private bool CloseAllowed;
        /// <summary>
        /// The object picked in the moving-objects list. The move-up, move-down and remove buttons
        /// edit this object's ListOfMovements, and rebuilding that list box does not clear this
        /// field.
        /// </summary>
        private SimtraObject selectedMovingObject;

        /// <summary>
        /// Runs on load. It gathers the text boxes and labels of the movement-definition group so
        /// ResetMovementParameters and showSelectedMovementParameters can clear and enable them as
        /// a set, then fills every list from the shared state.
        /// </summary>
        private void FormMovement_Load(object sender, EventArgs e)
        {
            IEnumerator enumerator = this.GBoxMovDef.Controls.GetEnumerator();
            try
            {
                while (enumerator.MoveNext())
                {
                    Control control = (Control)enumerator.Current;
                    Type type = control.GetType();
                    // The test is on the exact runtime type, so the CLB2 checklist and any control
                    // derived from TextBox or Label is not collected.
                    if (type == typeof(TextBox))
                    {
                        this.listOfMovementTBoxes.Add((TextBox)control);
                    }
                    else
                    {
                        if (!(type == typeof(Label)))
                            continue;
                        string name = control.Name;
                        // StrCmp with text comparison ignores case and returns 0 on a match, so
                        // only a label with exactly this name, in any casing, is left out.
                        if (!StringType.StrCmp(name, "LabelSelectMovement", true).Equals(0))
                            this.listOfMovementLabels.Add((Label)control);
                    }
                }
            }
            finally
            {
                if (enumerator is IDisposable)
                    (enumerator as IDisposable).Dispose();
            }
            this.UpdateForm();
        }

        protected override void OnFormClosing(FormClosingEventArgs e)
        {
            // Only a close the user starts is turned into a hide; closes for other reasons go
            // through. Cancel is set before the base call, so FormClosing handlers already see the
            // cancelled state.
            if (!this.CloseAllowed && e.CloseReason == CloseReason.UserClosing)
            {
                this.Hide();
                e.Cancel = true;
            }
            base.OnFormClosing(e);
        }

        private void ButtonNewMovement_Click(object sender, EventArgs e)
        {
            // Opens the movement-type menu just below the button's lower-left corner. Its
            // Continuous, Discrete and Translation items create the movement.
            this.ContextMenuStripMovementType.Show((Control)this.ButtonNewMovement, 0, this.ButtonNewMovement.Height);
        }

        private void ButtonDeleteMovement_Click(object sender, EventArgs e)
        {
            // SelectedIndex must be valid here. The delete button is enabled only after
            // LBoxMovements reports a selection, and ResetMovementParameters disables it again.
            Movement movement = UtilityMod.listOfMovements[this.LBoxMovements.SelectedIndex];
            int id = movement.ID;
            List<SimtraObject>.Enumerator enumerator = movement.AppliesTo.GetEnumerator();
            try
            {
                while (enumerator.MoveNext())
                {
                    SimtraObject current = enumerator.Current;
                    List<Movement>.Enumerator enumerator2 = current.ListOfMovements.GetEnumerator();
                    try
                    {
                        while (enumerator2.MoveNext())
                        {
                            Movement current2 = enumerator2.Current;
                            // From each object, only the first entry with the same ID is removed.
                            // The break is required: removing from a List while its enumerator is
                            // live makes the next MoveNext throw InvalidOperationException.
                            if (current2.ID == id)
                            {
                                current.ListOfMovements.Remove(current2);
                                break;
                            }
                        }
                    }
                    finally
                    {
                        enumerator2.Dispose();
                    }
                }
            }
            finally
            {
                enumerator.Dispose();
            }
            // The list box items are built in the same order as listOfMovements, so the selected
            // index addresses the movement unlinked above. The rebuild that follows also clears
            // the editor through ResetMovementParameters.
            UtilityMod.listOfMovements.RemoveAt(this.LBoxMovements.SelectedIndex);
            this.UpdateLBoxMovements();
        }

        private void ButtonPlay_Click(object sender, EventArgs e)
        {
            this.StartStopAnimation();
        }

        private void ButtonCreateFiles_Click(object sender, EventArgs e)
        {
            // A null list means createStepFiles collects no paths. outputdir is passed by
            // reference, so a folder chosen in the browse dialog is stored back into the shared
            // setting.
            List<string> inputfiles = null;
            this.saveStepFiles(ref UtilityMod.outputdir, ref inputfiles);
        }

        private void CheckBoxMain_CheckedChanged(object sender, EventArgs e)
        {
            // Nothing happens unless both a main and a current movement exist and they differ, so
            // Checked changes made while the main movement itself is current are ignored.
            if (this.mainMovement == null || this.currentMovement == null || !(this.currentMovement.ID != this.mainMovement.ID))
                return;
            if (this.CheckBoxMain.Checked)
            {
                // Promotion moves the main flag to the current movement, unlocks its limit and
                // step-size boxes and pushes the form's time step to every movement. The list
                // rebuild below then redraws the new main entry in bold.
                this.setAsMainMovement();
                this.TBoxLimit.Enabled = true;
                this.TBoxFileStepSize.Enabled = true;
                this.SetTimeStep();
            }
            else
            {
                // Unticking only locks the two boxes; IsMain is not changed on any movement.
                this.TBoxLimit.Enabled = false;
                this.TBoxFileStepSize.Enabled = false;
            }
            this.UpdateLBoxMovements();
        }

        private void CheckBoxShowMovAxis_CheckedChanged(object sender, EventArgs e)
        {
            if (this.currentMovement == null)
                return;
            // The GL setup form is redrawn after the flag changes, so the axis appears or
            // disappears at once.
            this.currentMovement.isVisible = this.CheckBoxShowMovAxis.Checked;
            UtilityMod.frmGLSetup.UpdateForm();
        }

        private void ButtonMoveUp_Click(object sender, EventArgs e)
        {
            // One check rejects both SelectedIndex 0, which is already first, and -1, where
            // nothing is selected.
            if (this.LBoxAppliedMovements.SelectedIndex <= 0)
                return;
            int selectedIndex = this.LBoxAppliedMovements.SelectedIndex;
            int index = checked(selectedIndex - 1);
            // The entry is inserted before it is removed. A copy placed at i-1 shifts the original
            // to i+1, which is then removed. Example: [A,B,C] with C selected (2) becomes
            // [A,C,B,C], then [A,C,B].
            Movement movement = this.selectedMovingObject.ListOfMovements[selectedIndex];
            this.selectedMovingObject.ListOfMovements.Insert(index, movement);
            this.selectedMovingObject.ListOfMovements.RemoveAt(checked(selectedIndex + 1));
            // Both rebuilds drop the selection, so the order buttons stay disabled until the user
            // picks a row again.
            this.UpdateLBoxAppliedMovements();
            this.UpdateLBoxMovements();
        }

        private void ButtonMoveDown_Click(object sender, EventArgs e)
        {
            // Rejects the last row, which has no row below it to swap with.
            if (this.LBoxAppliedMovements.SelectedIndex >= checked(this.LBoxAppliedMovements.Items.Count - 1))
                return;
            int selectedIndex = this.LBoxAppliedMovements.SelectedIndex;
            // The copy goes to i+2 so it lands after the next item; the original stays at i and is
            // removed. Example: [A,B,C] with A selected (0) becomes [A,B,A,C], then [B,A,C].
            int index = checked(selectedIndex + 2);
            Movement movement = this.selectedMovingObject.ListOfMovements[selectedIndex];
            this.selectedMovingObject.ListOfMovements.Insert(index, movement);
            this.selectedMovingObject.ListOfMovements.RemoveAt(selectedIndex);
            this.UpdateLBoxAppliedMovements();
            this.UpdateLBoxMovements();
        }

        private void ButtonRemove_Click(object sender, EventArgs e)
        {
            int selectedIndex = this.LBoxAppliedMovements.SelectedIndex;
            Movement movement = this.selectedMovingObject.ListOfMovements[selectedIndex];
            // Only the selected object's list loses this entry; the movement stays in the shared
            // list and on any other object that holds it.
            this.selectedMovingObject.ListOfMovements.RemoveAt(selectedIndex);
            this.UpdateLBoxAppliedMovements();
            this.UpdateLBoxMovements();
        }

        private void ContinuousToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // The counter only grows and is checked, so a deleted movement's ID is not handed out
            // again and int overflow throws. Example: after M3, the next continuous rotation gets
            // ID 4 and the name "M4: rotation".
            movementID = checked(movementID + 1);
            string name = "M" + Conversions.ToString(movementID) + ": rotation";
            Rotation rotation = new Rotation(name, movementID);
            UtilityMod.listOfMovements.Add((Movement)rotation);
            this.UpdateLBoxMovements();
            // Selecting the new last row fires LBoxMovements_SelectedIndexChanged, which makes it
            // current and fills the editor. SetTimeStep then gives it the form's time step.
            this.LBoxMovements.SelectedIndex = checked(UtilityMod.listOfMovements.Count - 1);
            this.SetTimeStep();
        }

        private void DiscreteToolStripMenuItem_Click(object sender, EventArgs e)
        {
            movementID = checked(movementID + 1);
            string name = "M" + Conversions.ToString(movementID) + ": disc. rot.";
            // Element 0 of listOfMovements is read before the new movement is added. At least one
            // movement must already exist, or the List indexer throws ArgumentOutOfRangeException.
            DiscreteRotation discreteRotation = new DiscreteRotation(name, movementID, UtilityMod.listOfMovements[0]);
            UtilityMod.listOfMovements.Add((Movement)discreteRotation);
            this.UpdateLBoxMovements();
            this.LBoxMovements.SelectedIndex = checked(UtilityMod.listOfMovements.Count - 1);
            this.SetTimeStep();
        }

        private void TranslationToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Follows the same sequence as the rotation items: bump the ID, add the movement,
            // rebuild the list, select the new row and set its time step.
            movementID = checked(movementID + 1);
            string name = "M" + Conversions.ToString(movementID) + ": translation";
            Translation translation = new Translation(name, movementID);
            UtilityMod.listOfMovements.Add((Movement)translation);
            this.UpdateLBoxMovements();
            this.LBoxMovements.SelectedIndex = checked(UtilityMod.listOfMovements.Count - 1);
            this.SetTimeStep();
        }

        private void LBoxMovements_SelectedIndexChanged(object sender, EventArgs e)
        {
            // -1 arrives while the list is cleared and refilled. Returning leaves currentMovement
            // as ResetMovementParameters set it.
            if (this.LBoxMovements.SelectedIndex == -1)
                return;
            // The applies-to checklist finds the movement through currentMovementIndex, so that
            // index is set here together with currentMovement.
            this.currentMovementIndex = this.LBoxMovements.SelectedIndex;
            this.currentMovement = UtilityMod.listOfMovements[this.LBoxMovements.SelectedIndex];
            this.ButtonDeleteMovement.Enabled = true;
            this.showSelectedMovementParameters();
        }

        /// <summary>
        /// Maps a checklist row to an object. When m magnetrons exist, row n below m is
        /// listOfMagnetrons[n] and row n from m on is listOfDummyObjects[n - m]. Otherwise rows map
        /// directly to dummy objects.
        /// The mapping depends on the order UpdateCLBoxAppliesTo adds the items.
        /// </summary>
        private void CheckLBoxAppliesTo_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (this.CLBoxAppliesToObjects.SelectedIndex == -1)
                return;
            SimtraObject simtraObject;
            if (UtilityMod.listOfMagnetrons.Count != 0)
            {
                simtraObject = this.CLBoxAppliesToObjects.SelectedIndex >= UtilityMod.listOfMagnetrons.Count ? UtilityMod.listOfDummyObjects[checked(this.CLBoxAppliesToObjects.SelectedIndex - UtilityMod.listOfMagnetrons.Count)] : UtilityMod.listOfMagnetrons[this.CLBoxAppliesToObjects.SelectedIndex];
            }
            else
            {
                List<SimtraObject> dummyObjects = UtilityMod.listOfDummyObjects;
                int selectedIndex = this.CLBoxAppliesToObjects.SelectedIndex;
                simtraObject = dummyObjects[selectedIndex];
            }
            Movement movement = UtilityMod.listOfMovements[this.currentMovementIndex];
            // Checking links both sides: the object gets the movement in its own list, and the
            // movement records the object in AppliesTo.
            if (this.CLBoxAppliesToObjects.GetItemChecked(this.CLBoxAppliesToObjects.SelectedIndex))
            {
                simtraObject.AddMovement(movement);
                movement.AppliesTo.Add(simtraObject);
            }
            else if (simtraObject.RemoveMovement(movement))
            {
                // AppliesTo changes only when RemoveMovement reports that the object really held
                // the movement, so the two sides stay in step.
                movement.AppliesTo.Remove(simtraObject);
            }
            else
            {
                // RemoveMovement returned false because the object has no entry with this
                // movement's ID, so only a message is shown and nothing changes.
                int num = (int)Interaction.MsgBox((object)("Error: No movement with matching ID (" + Conversions.ToString(movement.ID) + ") found for object " + simtraObject.Name), MsgBoxStyle.OkOnly, (object)null);
            }
            // Adding an object's first movement or removing its last one changes which objects
            // count as moving, so that list is rebuilt.
            this.UpdateLBoxMovingObjects();
        }

        private void LBoxMovements_DrawItem(object sender, DrawItemEventArgs e)
        {
            // The list box is owner-drawn at a fixed height. An index of -1 means there is no item
            // to draw, and the empty-list check guards the lookup below.
            if (e.Index < 0 || UtilityMod.listOfMovements.Count == 0)
                return;
            e.DrawBackground();
            // Items are indexed in step with listOfMovements because UpdateLBoxMovements adds them
            // in the same order. The main movement is drawn in bold; the others use the list box
            // font.
            if (UtilityMod.listOfMovements[e.Index].IsMain)
                e.Graphics.DrawString(this.LBoxMovements.Items[e.Index].ToString(), new Font("Sans Serif", 7.8f, FontStyle.Bold), Brushes.Black, (RectangleF)e.Bounds);
            else
                e.Graphics.DrawString(this.LBoxMovements.Items[e.Index].ToString(), e.Font, Brushes.Black, (RectangleF)e.Bounds);
        }

        private void LBoxMovingObjects_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (this.LBoxMovingObjects.SelectedIndex == -1)
                return;
            this.LBoxAppliedMovements.Items.Clear();
            // UpdateLBoxMovingObjects fills listOfMovingObjects and these rows in the same order,
            // so the row index picks the object directly.
            this.selectedMovingObject = UtilityMod.listOfMovingObjects[this.LBoxMovingObjects.SelectedIndex];
            List<Movement>.Enumerator enumerator = this.selectedMovingObject.ListOfMovements.GetEnumerator();
            try
            {
                while (enumerator.MoveNext())
                {
                    Movement current = enumerator.Current;
                    this.LBoxAppliedMovements.Items.Add((object)current.Name);
                }
            }
            finally
            {
                enumerator.Dispose();
            }
        }

        private void LBoxAppliedMovements_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (this.LBoxAppliedMovements.SelectedIndex == -1)
                return;
            // All three buttons start enabled, then the ends are restricted. Example: with one
            // row, index 0 is both first and last; only move-up is disabled, and
            // ButtonMoveDown_Click rejects that row through its own bound check.
            this.ButtonMoveUp.Enabled = true;
            this.ButtonRemove.Enabled = true;
            this.ButtonMoveDown.Enabled = true;
            int selectedIndex = this.LBoxAppliedMovements.SelectedIndex;
            if (selectedIndex == 0)
                this.ButtonMoveUp.Enabled = false;
            else
            {
                // For a middle row the method returns here, and all three buttons stay enabled.
                if (selectedIndex != checked(this.LBoxAppliedMovements.Items.Count - 1))
                    return;
                this.ButtonMoveDown.Enabled = false;
            }
        }

        /// <summary>
        /// Runs when focus leaves the box. TryParse uses the current culture. On failure the
        /// movement keeps its old value while the box keeps the invalid text.
        /// </summary>
        private void TBoxRotAxX_Leave(object sender, EventArgs e)
        {
            if (this.currentMovement == null)
                return;
            double result;
            if (double.TryParse(this.TBoxAxisX.Text, out result))
            {
                this.currentMovement.axis.X = result;
                // Redraws at once so the changed axis is visible.
                UtilityMod.frmGLSetup.UpdateForm();
            }
            else
                Interaction.MsgBox((object)"Axis x value is non numeric", MsgBoxStyle.OkOnly, (object)null);
        }

        private void TBoxRotAxY_Leave(object sender, EventArgs e)
        {
            if (this.currentMovement == null)
                return;
            double result;
            if (double.TryParse(this.TBoxAxisY.Text, out result))
            {
                this.currentMovement.axis.Y = result;
                UtilityMod.frmGLSetup.UpdateForm();
            }
            else
                Interaction.MsgBox((object)"Axis y value is non numeric", MsgBoxStyle.OkOnly, (object)null);
        }

        private void TBoxRotAxZ_Leave(object sender, EventArgs e)
        {
            if (this.currentMovement == null)
                return;
            double result;
            if (double.TryParse(this.TBoxAxisZ.Text, out result))
            {
                this.currentMovement.axis.Z = result;
                UtilityMod.frmGLSetup.UpdateForm();
            }
            else
                Interaction.MsgBox((object)"Axis z value is non numeric", MsgBoxStyle.OkOnly, (object)null);
        }

        /// <summary>
        /// The three anchor handlers follow the axis handlers, each writing one coordinate of the
        /// movement's anchor and redrawing.
        /// </summary>
        private void TBoxRotPx_Leave(object sender, EventArgs e)
        {
            if (this.currentMovement == null)
                return;
            double result;
            if (double.TryParse(this.TBoxAnchorX.Text, out result))
            {
                this.currentMovement.anchor.X = result;
                UtilityMod.frmGLSetup.UpdateForm();
            }
            else
                Interaction.MsgBox((object)"Point x value is non numeric", MsgBoxStyle.OkOnly, (object)null);
        }

        private void TBoxRotPy_Leave(object sender, EventArgs e)
        {
            if (this.currentMovement == null)
                return;
            double result;
            if (double.TryParse(this.TBoxAnchorY.Text, out result))
            {
                this.currentMovement.anchor.Y = result;
                UtilityMod.frmGLSetup.UpdateForm();
            }
            else
                Interaction.MsgBox((object)"Point y value is non numeric", MsgBoxStyle.OkOnly, (object)null);
        }

        private void TBoxRotPz_Leave(object sender, EventArgs e)
        {
            if (this.currentMovement == null)
                return;
            double result;
            if (double.TryParse(this.TBoxAnchorZ.Text, out result))
            {
                this.currentMovement.anchor.Z = result;
                UtilityMod.frmGLSetup.UpdateForm();
            }
            else
                Interaction.MsgBox((object)"Point z value is non numeric", MsgBoxStyle.OkOnly, (object)null);
        }

        private void TBoxMovementName_Leave(object sender, EventArgs e)
        {
            if (this.currentMovement == null)
                return;
            // Names appear in the list boxes by value, so the movement list is rebuilt. That
            // rebuild also runs ResetMovementParameters, which clears the editor.
            this.currentMovement.Name = this.TBoxMovementName.Text;
            this.UpdateLBoxMovements();
        }

        private void TBoxRotationSpeed_Leave(object sender, EventArgs e)
        {
            if (this.currentMovement == null)
                return;
            double result;
            // Speed is the divisor of the time step in createStepFiles. Unlike the axis handlers,
            // this one does not redraw.
            if (double.TryParse(this.TBoxSpeed.Text, out result))
                this.currentMovement.Speed = result;
            else
                Interaction.MsgBox((object)"Speed value is non numeric", MsgBoxStyle.OkOnly, (object)null);
        }

        /// <summary>
        /// TextChanged fires on every keystroke, so emptying the box to retype shows the
        /// non-numeric message. Text set while currentMovement is null, as in
        /// ResetMovementParameters, stops at the guard.
        /// </summary>
        private void TBoxStepSize_textchanged(object sender, EventArgs e)
        {
            if (this.currentMovement == null)
                return;
            double result;
            if (double.TryParse(this.TBoxFileStepSize.Text, out result))
                this.currentMovement.FileStepSize = result;
            else
                Interaction.MsgBox((object)"Step size value is non numeric", MsgBoxStyle.OkOnly, (object)null);
        }

        /// <summary>
        /// In saveStepFiles, the main movement's limit divided by its file step size gives the
        /// number of steps.
        /// </summary>
        private void TBoxLimit_textchanged(object sender, EventArgs e)
        {
            if (this.currentMovement == null)
                return;
            double result;
            if (double.TryParse(this.TBoxLimit.Text, out result))
                this.currentMovement.Limit = result;
            else
                Interaction.MsgBox((object)"Limit value is non numeric", MsgBoxStyle.OkOnly, (object)null);
        }

        public void UpdateForm()
        {
            // New movements are enabled only when at least one dummy object or active magnetron is
            // counted; only then are all movements given the form's time step.
            if (UtilityMod.numberOfDummyObjects != 0 || UtilityMod.numberOfActiveMagnetrons != 0)
            {
                this.ButtonNewMovement.Enabled = true;
                this.SetTimeStep();
            }
            else
                this.ButtonNewMovement.Enabled = false;
            // The lists are rebuilt in this order: movements, the applies-to checklist, the moving
            // objects derived from the links, then the applied movements of the selected object.
            this.UpdateLBoxMovements();
            this.UpdateCLBoxAppliesTo();
            this.UpdateLBoxMovingObjects();
            this.UpdateLBoxAppliedMovements();
        }

        public void UpdateLBoxMovements()
        {
            // The selection is saved first because clearing the items resets it to -1.
            int selectedIndex = this.LBoxMovements.SelectedIndex;
            this.LBoxMovements.Items.Clear();
            // Reset clears currentMovement and the editor and disables Play and Create files; the
            // count check below turns those two buttons back on.
            this.ResetMovementParameters();
            List<Movement>.Enumerator enumerator = UtilityMod.listOfMovements.GetEnumerator();
            try
            {
                while (enumerator.MoveNext())
                {
                    Movement current = enumerator.Current;
                    this.LBoxMovements.Items.Add((object)current.Name);
                }
            }
            finally
            {
                enumerator.Dispose();
            }
            // SetBackIndex takes the list box by reference. Writing it back goes through the
            // property setter, which unhooks and rehooks the same handlers on the same control, so
            // the event wiring ends as it was.
            ListBox Listbox = this.LBoxMovements;
            UtilityMod.SetBackIndex(ref Listbox, selectedIndex);
            this.LBoxMovements = Listbox;
            if (UtilityMod.listOfMovements.Count == 0)
            {
                this.ButtonCreateFiles.Enabled = false;
                this.ButtonPlay.Enabled = false;
            }
            else
            {
                this.ButtonCreateFiles.Enabled = true;
                this.ButtonPlay.Enabled = true;
            }
            // A sole movement is always made main and its checkbox locked, so with one movement
            // the user never has to choose a main.
            if (UtilityMod.listOfMovements.Count == 1)
            {
                this.currentMovement = UtilityMod.listOfMovements[0];
                this.currentMovement.IsMain = true;
                this.mainMovement = this.currentMovement;
                this.CheckBoxMain.Enabled = false;
            }
            else
            {
                // Otherwise the first movement flagged main is taken. If none is flagged,
                // mainMovement keeps the reference it held before.
                List<Movement>.Enumerator enumerator2 = UtilityMod.listOfMovements.GetEnumerator();
                try
                {
                    while (enumerator2.MoveNext())
                    {
                        Movement current = enumerator2.Current;
                        if (current.IsMain)
                        {
                            this.mainMovement = current;
                            break;
                        }
                    }
                }
                finally
                {
                    enumerator2.Dispose();
                }
            }
        }

        private void UpdateCLBoxAppliesTo()
        {
            // Magnetrons are added before dummy objects, the order the checklist handler maps rows
            // back by. Rows carry names only; showSelectedMovementParameters finds them with
            // FindStringExact, so objects sharing a name share the first matching row.
            this.CLBoxAppliesToObjects.Items.Clear();
            List<Magnetron>.Enumerator enumerator1 = UtilityMod.listOfMagnetrons.GetEnumerator();
            try
            {
                while (enumerator1.MoveNext())
                {
                    Magnetron current = enumerator1.Current;
                    this.CLBoxAppliesToObjects.Items.Add((object)current.Name);
                }
            }
            finally
            {
                enumerator1.Dispose();
            }
            List<SimtraObject>.Enumerator enumerator2 = UtilityMod.listOfDummyObjects.GetEnumerator();
            try
            {
                while (enumerator2.MoveNext())
                {
                    SimtraObject current = enumerator2.Current;
                    this.CLBoxAppliesToObjects.Items.Add((object)current.Name);
                }
            }
            finally
            {
                enumerator2.Dispose();
            }
        }

        private void UpdateLBoxMovingObjects()
        {
            // The shared moving-object list is rebuilt from scratch: every magnetron, then every
            // dummy object, that has at least one movement. Objects without movements drop out, so
            // row numbers refer to this new order.
            UtilityMod.listOfMovingObjects.Clear();
            List<Magnetron>.Enumerator enumerator1 = UtilityMod.listOfMagnetrons.GetEnumerator();
            try
            {
                while (enumerator1.MoveNext())
                {
                    Magnetron current = enumerator1.Current;
                    if (current.ListOfMovements.Count != 0)
                        UtilityMod.listOfMovingObjects.Add((SimtraObject)current);
                }
            }
            finally
            {
                enumerator1.Dispose();
            }
            List<SimtraObject>.Enumerator enumerator2 = UtilityMod.listOfDummyObjects.GetEnumerator();
            try
            {
                while (enumerator2.MoveNext())
                {
                    SimtraObject current = enumerator2.Current;
                    if (current.ListOfMovements.Count != 0)
                        UtilityMod.listOfMovingObjects.Add(current);
                }
            }
            finally
            {
                enumerator2.Dispose();
            }
            // Rows follow the order of listOfMovingObjects, so
            // LBoxMovingObjects_SelectedIndexChanged can index that list directly.
            this.LBoxMovingObjects.Items.Clear();
            List<SimtraObject>.Enumerator enumerator3 = UtilityMod.listOfMovingObjects.GetEnumerator();
            try
            {
                while (enumerator3.MoveNext())
                {
                    SimtraObject current = enumerator3.Current;
                    this.LBoxMovingObjects.Items.Add((object)current.Name);
                }
            }
            finally
            {
                enumerator3.Dispose();
            }
        }

        private void UpdateLBoxAppliedMovements()
        {
            // Clearing the items drops the selection, so the order buttons stay disabled until a
            // row is picked again.
            this.ButtonMoveDown.Enabled = false;
            this.ButtonMoveUp.Enabled = false;
            this.ButtonRemove.Enabled = false;
            this.LBoxAppliedMovements.Items.Clear();
            // With no object selected yet, the list stays empty.
            if (this.selectedMovingObject == null)
                return;
            List<Movement>.Enumerator enumerator = this.selectedMovingObject.ListOfMovements.GetEnumerator();
            try
            {
                while (enumerator.MoveNext())
                {
                    Movement current = enumerator.Current;
                    this.LBoxAppliedMovements.Items.Add((object)current.Name);
                }
            }
            finally
            {
                enumerator.Dispose();
            }
        }

        private void ResetMovementParameters()
        {
            // currentMovement is cleared before the boxes are emptied. The TextChanged handlers of
            // the limit and step-size boxes, fired by the empty Text, then stop at their null
            // guard, and no movement is overwritten.
            this.currentMovement = (Movement)null;
            List<TextBox>.Enumerator enumerator = this.listOfMovementTBoxes.GetEnumerator();
            try
            {
                while (enumerator.MoveNext())
                {
                    TextBox current = enumerator.Current;
                    // This covers every text box collected from the definition group at load;
                    // before FormMovement_Load runs, the list is empty and no box is touched.
                    current.Enabled = false;
                    current.Text = "";
                }
            }
            finally
            {
                enumerator.Dispose();
            }
            this.CheckBoxShowMovAxis.Checked = false;
            this.CheckBoxShowMovAxis.Enabled = false;
            this.CheckBoxMain.Checked = false;
            this.CheckBoxMain.Enabled = false;
            this.ButtonPlay.Enabled = false;
            this.ButtonDeleteMovement.Enabled = false;
            this.ButtonCreateFiles.Enabled = false;
            this.CLBoxAppliesToObjects.Enabled = false;
        }

        internal void StartStopAnimation()
        {
            // The stopwatch doubles as the animation state: tickRotation does work only while it
            // runs.
            if (this.stopwatch2.IsRunning)
            {
                this.ButtonPlay.Image = (Image)Resources.playbutton;
                this.stopwatch2.Stop();
                // Stopping first returns every movement's delta to its start and redraws. It then
                // re-enables the main form's tool and menu strips, the other forms and the
                // top-level controls of frmMovement.
                this.resetObjectPositions();
                FormMain2 formMain2 = MyProject.Forms.FormMain2;
                ToolStrip toolStrip1 = formMain2.ToolStrip1;
                ToolStrip toolStrip = toolStrip1;
                toolStrip1.Enabled = true;
                toolStrip.Enabled = true;
                MenuStrip menuStrip1 = formMain2.MenuStrip1;
                MenuStrip menuStrip = menuStrip1;
                menuStrip1.Enabled = true;
                menuStrip.Enabled = true;
                UtilityMod.frmConfig.Enabled = true;
                UtilityMod.frmOverview.Enabled = true;
                UtilityMod.frmSimulations.Enabled = true;
                IEnumerator enumerator = UtilityMod.frmMovement.Controls.GetEnumerator();
                try
                {
                    while (enumerator.MoveNext())
                        ((Control)enumerator.Current).Enabled = true;
                }
                finally
                {
                    if (enumerator is IDisposable)
                        (enumerator as IDisposable).Dispose();
                }
            }
            else
            {
                // Starting locks the main form's strips and the other forms and disables each
                // top-level control of frmMovement; in WinForms, disabling a group box also
                // disables the controls inside it.
                this.stopwatch2.Start();
                this.ButtonPlay.Image = (Image)Resources.stopbutton;
                FormMain2 formMain2 = MyProject.Forms.FormMain2;
                ToolStrip toolStrip1 = formMain2.ToolStrip1;
                ToolStrip toolStrip = toolStrip1;
                toolStrip1.Enabled = false;
                toolStrip.Enabled = false;
                MenuStrip menuStrip1 = formMain2.MenuStrip1;
                MenuStrip menuStrip = menuStrip1;
                menuStrip1.Enabled = false;
                menuStrip.Enabled = false;
                UtilityMod.frmConfig.Enabled = false;
                UtilityMod.frmOverview.Enabled = false;
                UtilityMod.frmSimulations.Enabled = false;
                IEnumerator enumerator = UtilityMod.frmMovement.Controls.GetEnumerator();
                try
                {
                    while (enumerator.MoveNext())
                        ((Control)enumerator.Current).Enabled = false;
                }
                finally
                {
                    if (enumerator is IDisposable)
                        (enumerator as IDisposable).Dispose();
                }
                // Play is enabled again last, so the same button can stop the animation.
                this.ButtonPlay.Enabled = true;
            }
        }

        /// <summary>
        /// The System.Threading.Timer calls this on a thread-pool thread every movementTimerPeriod
        /// milliseconds, starting at construction. Controls must be updated on the UI thread, so
        /// the work goes through Invoke, which waits until it is done.
        /// </summary>
        private void tickRotation(object state)
        {
            if (!this.stopwatch2.IsRunning)
                return;
            try
            {
                this.Invoke((Delegate)new UpdatePositionsCallback(this.updateObjectPositions));
            }
            catch (Exception ex)
            {
                Exception exception = ex;
                // Any exception from Invoke or from the update stops the stopwatch, so later ticks
                // return early; one example is the form having no window handle.
                this.stopwatch2.Stop();
            }
        }

        private void updateObjectPositions()
        {
            // Each tick calls IncreaseDelta once on every defined movement, including movements
            // applied to no object, then redraws the GL setup form.
            List<Movement>.Enumerator enumerator = UtilityMod.listOfMovements.GetEnumerator();
            try
            {
                while (enumerator.MoveNext())
                    enumerator.Current.IncreaseDelta();
            }
            finally
            {
                enumerator.Dispose();
            }
            UtilityMod.frmGLSetup.UpdateForm();
        }

        private void resetObjectPositions()
        {
            // Deltas are reset through the objects' own movement lists. A movement shared by
            // several objects is reset once per object, and a movement applied to none is not
            // reset here.
            List<SimtraObject>.Enumerator enumerator1 = UtilityMod.listOfDummyObjects.GetEnumerator();
            try
            {
                while (enumerator1.MoveNext())
                {
                    SimtraObject current = enumerator1.Current;
                    List<Movement>.Enumerator enumerator2 = current.ListOfMovements.GetEnumerator();
                    try
                    {
                        while (enumerator2.MoveNext())
                            enumerator2.Current.ResetDelta();
                    }
                    finally
                    {
                        enumerator2.Dispose();
                    }
                }
            }
            finally
            {
                enumerator1.Dispose();
            }
            List<Magnetron>.Enumerator enumerator3 = UtilityMod.listOfMagnetrons.GetEnumerator();
            try
            {
                while (enumerator3.MoveNext())
                {
                    Magnetron current = enumerator3.Current;
                    List<Movement>.Enumerator enumerator2 = current.ListOfMovements.GetEnumerator();
                    try
                    {
                        while (enumerator2.MoveNext())
                            enumerator2.Current.ResetDelta();
                    }
                    finally
                    {
                        enumerator2.Dispose();
                    }
                }
            }
            finally
            {
                enumerator3.Dispose();
            }
            UtilityMod.frmGLSetup.UpdateForm();
        }

        private void showSelectedMovementParameters()
        {
            // Enables every collected box, the limit and step-size boxes included; the
            // main-movement branch below disables those two again for a non-main movement.
            List<TextBox>.Enumerator enumerator = this.listOfMovementTBoxes.GetEnumerator();
            try
            {
                while (enumerator.MoveNext())
                    enumerator.Current.Enabled = true;
            }
            finally
            {
                enumerator.Dispose();
            }
            // Setting Text does not fire the Leave handlers, so these values are not written back.
            // The limit and step-size boxes below use TextChanged, so assigning them can write the
            // shown value back into the movement.
            this.TBoxAxisX.Text = Conversions.ToString(this.currentMovement.axis.X);
            this.TBoxAxisY.Text = Conversions.ToString(this.currentMovement.axis.Y);
            this.TBoxAxisZ.Text = Conversions.ToString(this.currentMovement.axis.Z);
            this.TBoxAnchorX.Text = Conversions.ToString(this.currentMovement.anchor.X);
            this.TBoxAnchorY.Text = Conversions.ToString(this.currentMovement.anchor.Y);
            this.TBoxAnchorZ.Text = Conversions.ToString(this.currentMovement.anchor.Z);
            this.TBoxSpeed.Text = Conversions.ToString(this.currentMovement.Speed);
            this.TBoxMovementName.Text = this.currentMovement.Name;
            this.CLBoxAppliesToObjects.Enabled = true;
            // Every row is unchecked first, then the rows of the movement's objects are checked by
            // exact name.
            int num1 = checked(this.CLBoxAppliesToObjects.Items.Count - 1);
            int index1 = 0;
            while (true)
            {
                if (index1 <= num1)
                {
                    this.CLBoxAppliesToObjects.SetItemChecked(index1, false);
                    checked { ++index1; }
                }
                else
                    break;
            }
            List<SimtraObject>.Enumerator enumerator1 = this.currentMovement.AppliesTo.GetEnumerator();
            try
            {
                while (enumerator1.MoveNext())
                {
                    SimtraObject current = enumerator1.Current;
                    // FindStringExact returns -1 when no row has the name, and SetItemChecked then
                    // throws ArgumentOutOfRangeException. Every object in AppliesTo must therefore
                    // have a row in the checklist.
                    int index2 = this.CLBoxAppliesToObjects.FindStringExact(current.Name);
                    this.CLBoxAppliesToObjects.SetItemChecked(index2, true);
                }
            }
            finally
            {
                enumerator1.Dispose();
            }
            // For the main movement the box is ticked and locked, because the flag only moves
            // through setAsMainMovement when another movement is promoted. Every other movement
            // gets an unticked, enabled box.
            if (this.currentMovement.IsMain)
            {
                this.TBoxFileStepSize.Text = Conversions.ToString(this.currentMovement.FileStepSize);
                this.TBoxLimit.Text = Conversions.ToString(this.currentMovement.Limit);
                this.CheckBoxMain.Checked = true;
                this.TBoxLimit.Enabled = true;
                this.TBoxFileStepSize.Enabled = true;
                this.CheckBoxMain.Enabled = false;
            }
            else
            {
                this.CheckBoxMain.Checked = false;
                this.TBoxLimit.Enabled = false;
                this.TBoxFileStepSize.Enabled = false;
                this.CheckBoxMain.Enabled = true;
            }
            this.CheckBoxShowMovAxis.Enabled = true;
            if (this.currentMovement.isVisible)
                this.CheckBoxShowMovAxis.Checked = true;
            else
                this.CheckBoxShowMovAxis.Checked = false;
        }

        /// <summary>
        /// Requires mainMovement not to be null, which the caller checks. The old main loses its
        /// flag before the new one gets it, so the flag moves rather than being copied; the console
        /// lines only trace the change.
        /// </summary>
        private void setAsMainMovement()
        {
            Console.WriteLine("setting " + this.mainMovement.Name + " to not main");
            this.mainMovement.IsMain = false;
            Console.WriteLine("setting " + this.currentMovement.Name + " to main");
            this.currentMovement.IsMain = true;
            Console.WriteLine("setting " + this.currentMovement.Name + " as mainmovemnt");
            this.mainMovement = this.currentMovement;
        }

        /// <summary>
        /// Copies the form's timeStep field to every defined movement. The constructor sets the
        /// field to 0.1 s (100 ms × 0.001). createStepFiles overwrites it, and later calls push
        /// that value instead.
        /// </summary>
        private void SetTimeStep()
        {
            List<Movement>.Enumerator enumerator = UtilityMod.listOfMovements.GetEnumerator();
            try
            {
                while (enumerator.MoveNext())
                    enumerator.Current.TimeStep = this.timeStep;
            }
            finally
            {
                enumerator.Dispose();
            }
        }

        /// <summary>
        /// Writes step0000 for the current configuration, then one file per step, moving the
        /// objects for each step and restoring them afterwards. Needs mainMovement and
        /// numberOfSteps, which saveStepFiles sets. Returns false when the folder can't be made or
        /// checkInput refuses a configuration.
        /// </summary>
        public bool createStepFiles(string savedir, [Optional][DefaultParameterValue(null)] ref List<string> inputfiles)
        {
            // Only objects with at least one movement are moved and restored below, magnetrons
            // first.
            List<SimtraObject> simtraObjectList = new List<SimtraObject>();
            List<Magnetron>.Enumerator enumerator1 = UtilityMod.listOfMagnetrons.GetEnumerator();
            try
            {
                while (enumerator1.MoveNext())
                {
                    Magnetron current = enumerator1.Current;
                    if (current.ListOfMovements.Count != 0)
                        simtraObjectList.Add((SimtraObject)current);
                }
            }
            finally
            {
                enumerator1.Dispose();
            }
            List<SimtraObject>.Enumerator enumerator2 = UtilityMod.listOfDummyObjects.GetEnumerator();
            try
            {
                while (enumerator2.MoveNext())
                {
                    SimtraObject current = enumerator2.Current;
                    if (current.ListOfMovements.Count != 0)
                        simtraObjectList.Add(current);
                }
            }
            finally
            {
                enumerator2.Dispose();
            }
            // The time step is chosen so each IncreaseDelta advances the main movement by one file
            // step: speed × TimeStep = FileStepSize. Example: a step of 10° at 5°/s gives 2 s.
            // saveStepFiles refuses a speed of zero.
            this.timeStep = this.mainMovement.FileStepSize / this.mainMovement.Speed;
            // Every movement on a moving object gets the same time step, so each IncreaseDelta
            // call advances all of them by the same time.
            List<SimtraObject>.Enumerator enumerator3 = simtraObjectList.GetEnumerator();
            try
            {
                while (enumerator3.MoveNext())
                {
                    SimtraObject current = enumerator3.Current;
                    List<Movement>.Enumerator enumerator4 = current.ListOfMovements.GetEnumerator();
                    try
                    {
                        while (enumerator4.MoveNext())
                            enumerator4.Current.TimeStep = this.timeStep;
                    }
                    finally
                    {
                        enumerator4.Dispose();
                    }
                }
            }
            finally
            {
                enumerator3.Dispose();
            }
            // The folder checked and created is the shared outputdir, not savedir; saveStepFiles
            // passes outputdir as savedir, so on that path both are the same.
            if (!MyProject.Computer.FileSystem.DirectoryExists(UtilityMod.outputdir))
            {
                try
                {
                    MyProject.Computer.FileSystem.CreateDirectory(UtilityMod.outputdir);
                }
                catch (Exception ex)
                {
                    Exception exception = ex;
                    int num = (int)Interaction.MsgBox((object)"The provided outputfolder does not exist and could not be created", MsgBoxStyle.OkOnly, (object)null);
                    return false;
                }
            }
            string str1 = UtilityMod.checkInput(UtilityMod.vacuumChamber, UtilityMod.listOfMagnetrons, UtilityMod.listOfDummyObjects);
            // checkInput returns an empty string for a refused configuration; in that case no file
            // is written at all.
            if (StringType.StrCmp(str1, string.Empty, true) == 0)
                return false;
            string str2 = Path.Combine(savedir, "step0000");
            // Each file starts with a line naming its output folder: "outputfolder" padded to 30
            // characters (its 12 letters plus 18 spaces), then the path from
            // UtilityMod.RelativePath, CRLF, and the text from checkInput.
            string str3 = "outputfolder".PadRight(30) + UtilityMod.RelativePath(str2) + "\r\n" + str1;
            string str4 = string.Empty;
            // The log starts empty for this run; write errors are appended and then shown.
            UtilityMod.log = new StringBuilder();
            try
            {
                string str5 = "step0000.sin";
                string path = Path.Combine(savedir, str5);
                // The path is recorded before the write, so it stays in the list even when the
                // write fails.
                inputfiles?.Add(path);
                StreamWriter streamWriter = MyProject.Computer.FileSystem.OpenTextFileWriter(path, false);
                try
                {
                    streamWriter.Write(str3);
                }
                finally
                {
                    if (streamWriter != null)
                        ((IDisposable)streamWriter).Dispose();
                }
            }
            catch (Exception ex)
            {
                // A failed write of step0000 is reported, but the step loop below still runs.
                Exception exception = ex;
                UtilityMod.log.AppendLine(exception.ToString());
                int num = (int)Interaction.MsgBox((object)"Simulation input file could not be saved. Check log.", MsgBoxStyle.OkOnly, (object)null);
                UtilityMod.ShowErrors(UtilityMod.log);
            }
            // Per-object pose backups, indexed in simtraObjectList order: numArray1 holds Phi,
            // numArray2 Psi, numArray3 Theta, and vector3dArray the position.
            double[] numArray1 = new double[simtraObjectList.Count];
            double[] numArray2 = new double[simtraObjectList.Count];
            double[] numArray3 = new double[simtraObjectList.Count];
            Vector3d[] vector3dArray = new Vector3d[simtraObjectList.Count];
            // Runs numberOfSteps times. Step 0 was written above, so the total is numberOfSteps +
            // 1 files.
            int numberOfSteps = this.numberOfSteps;
            for (int index1 = 1; index1 <= numberOfSteps; index1 = checked(index1 + 1))
            {
                // All movements advance one step before any object is posed, so every object sees
                // the same elapsed time.
                List<Movement>.Enumerator enumerator4 = UtilityMod.listOfMovements.GetEnumerator();
                try
                {
                    while (enumerator4.MoveNext())
                        enumerator4.Current.IncreaseDelta();
                }
                finally
                {
                    enumerator4.Dispose();
                }
                Matrix4d model = Matrix4d.Identity;
                int num2 = 0;
                List<SimtraObject>.Enumerator enumerator5 = simtraObjectList.GetEnumerator();
                try
                {
                    while (enumerator5.MoveNext())
                    {
                        SimtraObject current = enumerator5.Current;
                        // The pose is saved before it is overwritten, so it can be restored once
                        // the file is written.
                        numArray3[num2] = current.Theta;
                        numArray1[num2] = current.Phi;
                        numArray2[num2] = current.Psi;
                        vector3dArray[num2] = current.Position;
                        checked { ++num2; }
                        // The object's model matrix is multiplied by its movement matrix; the
                        // translation and the ZYZ Euler angles are read back from the product and
                        // become the object's pose for this step.
                        model = current.ModelMatrix * current.MovementMatrix;
                        Matrix4d.CreateFromQuaternion(model.ExtractRotation(false));
                        Vector3d vector3d = model.ExtractTranslation();
                        double[] eulerAnglesZyz = this.ExtractEulerAnglesZYZ(model);
                        // ExtractEulerAnglesZYZ returns the angles in degrees as [Psi, Theta,
                        // Phi].
                        current.Psi = eulerAnglesZyz[0];
                        current.Theta = eulerAnglesZyz[1];
                        current.Phi = eulerAnglesZyz[2];
                        current.X = vector3d.X;
                        current.Y = vector3d.Y;
                        current.Z = vector3d.Z;
                    }
                }
                finally
                {
                    enumerator5.Dispose();
                }
                // checkInput runs on the moved configuration and returns the text to write, or an
                // empty string when it refuses it.
                str1 = UtilityMod.checkInput(UtilityMod.vacuumChamber, UtilityMod.listOfMagnetrons, UtilityMod.listOfDummyObjects);
                // A refused step writes no file; its poses are still restored below before the
                // method returns false.
                bool stepRefused = StringType.StrCmp(str1, string.Empty, true) == 0;
                if (!stepRefused)
                try
                {
                    // File numbers are padded to four digits: step 7 gives step0007.sin, 42 gives
                    // step0042.sin, 512 gives step0512.sin. From 1000 on the number is used as is,
                    // so 12345 gives step12345.sin.
                    str4 = index1 >= 10 ? (index1 >= 100 ? (index1 >= 1000 ? "step" + Conversions.ToString(index1) + ".sin" : "step0" + Conversions.ToString(index1) + ".sin") : "step00" + Conversions.ToString(index1) + ".sin") : "step000" + Conversions.ToString(index1) + ".sin";
                    // The step's output folder is its file name without the extension, inside
                    // savedir; for step 7 that is savedir\step0007.
                    str2 = Path.Combine(savedir, Path.GetFileNameWithoutExtension(str4));
                    str3 = "outputfolder".PadRight(30) + UtilityMod.RelativePath(str2) + "\r\n" + str1;
                    string path = Path.Combine(savedir, str4);
                    inputfiles?.Add(path);
                    StreamWriter streamWriter = MyProject.Computer.FileSystem.OpenTextFileWriter(path, false);
                    try
                    {
                        streamWriter.Write(str3);
                    }
                    finally
                    {
                        if (streamWriter != null)
                            ((IDisposable)streamWriter).Dispose();
                    }
                }
                catch (Exception ex)
                {
                    Exception exception = ex;
                    UtilityMod.log.AppendLine(exception.ToString());
                    int num3 = (int)Interaction.MsgBox((object)"Simulation input file could not be saved. Check log.", MsgBoxStyle.OkOnly, (object)null);
                    UtilityMod.ShowErrors(UtilityMod.log);
                }
                // Every object gets back the pose saved before this step, so each step starts from
                // the original pose while the movements keep their accumulated deltas.
                for (int index2 = 0; index2 <= checked(simtraObjectList.Count - 1); index2 = checked(index2 + 1))
                {
                    simtraObjectList[index2].Psi = numArray2[index2];
                    simtraObjectList[index2].Theta = numArray3[index2];
                    simtraObjectList[index2].Phi = numArray1[index2];
                    simtraObjectList[index2].X = vector3dArray[index2].X;
                    simtraObjectList[index2].Y = vector3dArray[index2].Y;
                    simtraObjectList[index2].Z = vector3dArray[index2].Z;
                }
                if (stepRefused)
                {
                    this.resetObjectPositions();
                    return false;
                }
            }
            // The movements start from the objects' own poses again, as after Stop.
            this.resetObjectPositions();
            return true;
        }

        /// <summary>
        /// When exactly one movement exists, it is made main before validation. A limit, step size
        /// or speed of zero is rejected before the division.
        /// </summary>
        internal bool saveStepFiles(ref string dir, [Optional][DefaultParameterValue(null)] ref List<string> inputfiles)
        {
            if (UtilityMod.listOfMovements.Count == 1)
            {
                UtilityMod.listOfMovements[0].IsMain = true;
                this.mainMovement = UtilityMod.listOfMovements[0];
            }
            if (!this.MainDefined())
            {
                int num = (int)Interaction.MsgBox((object)"Set one of the defined movements as Main movement.", MsgBoxStyle.OkOnly, (object)null);
            }
            else if (this.mainMovement.Limit == 0.0 | this.mainMovement.FileStepSize == 0.0 | this.mainMovement.Speed == 0.0)
            {
                int num = (int)Interaction.MsgBox((object)"No valid limit, speed and/or stepsize given for main movement.", MsgBoxStyle.OkOnly, (object)null);
            }
            else
            {
                // The step count is how many whole file steps fit in the limit. Example: a limit
                // of 90 with a step of 10 gives 9 steps and 10 files, and a limit of 95 also gives
                // 9. A negative ratio gives no steps after step0000.
                this.numberOfSteps = checked((int)Math.Round(Math.Floor(this.mainMovement.Limit / this.mainMovement.FileStepSize)));
                // Only Yes goes on; No and Cancel both end with the cancelled message.
                if (Interaction.MsgBox((object)("One or more movements have been defined. " + Conversions.ToString(checked(this.numberOfSteps + 1)) + " input files will be created. Do you wish to continue?"), MsgBoxStyle.YesNoCancel, (object)"Configuration with movement") == MsgBoxResult.Yes)
                {
                    // An empty output folder makes the user pick one; if the dialog is declined,
                    // nothing is written.
                    if (StringType.StrCmp(UtilityMod.outputdir, string.Empty, true) == 0 && !UtilityMod.BrowseToDir("Select the folder where the input files should be saved", ref UtilityMod.outputdir))
                    {
                        int num = (int)Interaction.MsgBox((object)"Cancelled. No input files were created.", MsgBoxStyle.OkOnly, (object)null);
                        return false;
                    }
                    // On success the message counts numberOfSteps plus step0000, which matches the
                    // files the loop writes.
                    if (this.createStepFiles(UtilityMod.outputdir, ref inputfiles))
                    {
                        int num = (int)Interaction.MsgBox((object)(Conversions.ToString(checked(this.numberOfSteps + 1)) + " inputfiles have been succesfully created."), MsgBoxStyle.OkOnly, (object)null);
                        return true;
                    }
                    int num1 = (int)Interaction.MsgBox((object)"Error during creation of stepfiles. Check log.", MsgBoxStyle.OkOnly, (object)"Uh oh...");
                    UtilityMod.ShowErrors();
                    return false;
                }
                int num2 = (int)Interaction.MsgBox((object)"Cancelled. No input files were created.", MsgBoxStyle.OkOnly, (object)null);
            }
            return false;
        }

        /// <summary>
        /// Returns true as soon as one movement is flagged main; an empty list gives false.
        /// </summary>
        internal bool MainDefined()
        {
            List<Movement>.Enumerator enumerator = UtilityMod.listOfMovements.GetEnumerator();
            try
            {
                while (enumerator.MoveNext())
                {
                    if (enumerator.Current.IsMain)
                        return true;
                }
            }
            finally
            {
                enumerator.Dispose();
            }
            return false;
        }

        /// <summary>
        /// Splits the rotation part of R into ZYZ Euler angles in degrees, returned as first,
        /// middle and last, which the caller stores as Psi, Theta and Phi.
        /// </summary>
        private double[] ExtractEulerAnglesZYZ(Matrix4d R)
        {
            double[] numArray = new double[3];
            // R[2,2] is the cosine of the middle angle. Away from 0 and 180° the general formulas
            // apply. The threshold 0.9999999 covers middle angles within about 0.0256° of either
            // end.
            if (Math.Abs(R[2, 2]) < 0.9999999)
            {
                // Acos gives a middle angle in (0, π), where its sine is positive. Dividing both
                // atan2 arguments by that sine changes their size but not the angle.
                double x1 = Math.Acos(R[2, 2]);
                double x2 = Math.Atan2(R[1, 2] / Math.Sin(x1), -(R[0, 2] / Math.Sin(x1)));
                double x3 = Math.Atan2(R[2, 1] / Math.Sin(x1), R[2, 0] / Math.Sin(x1));
                numArray[0] = Utility.rad2deg(x2);
                numArray[1] = Utility.rad2deg(x1);
                numArray[2] = Utility.rad2deg(x3);
            }
            else
            {
                // At either end the first and last angles can't be told apart, so the last is
                // fixed at 0 and the first carries the whole turn about z.
                double x = 0.0;
                if (R[2, 2] >= 0.9999999)
                {
                    double x1 = 0.0;
                    // Middle angle 0: the first angle comes from the upper-left 2×2 block.
                    // Example: the identity matrix gives atan2(0, 1) = 0, so all three angles are
                    // 0.
                    double x2 = Math.Atan2(R[0, 1], R[0, 0]);
                    numArray[0] = Utility.rad2deg(x2);
                    numArray[1] = Utility.rad2deg(x1);
                    numArray[2] = Utility.rad2deg(x);
                }
                else
                {
                    // Middle angle 180°: the first angle is read from the second row instead.
                    double x1 = Math.PI;
                    double x2 = Math.Atan2(R[1, 0], R[1, 1]);
                    numArray[0] = Utility.rad2deg(x2);
                    numArray[1] = Utility.rad2deg(x1);
                    numArray[2] = Utility.rad2deg(x);
                }
            }
            return numArray;
        }

        /// <summary>
        /// The signature Invoke uses to run updateObjectPositions on the UI thread.
        /// </summary>
        private delegate void UpdatePositionsCallback();
    }
}
