using System;
using System.Collections.Generic;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using simtradraw;

namespace simtra_gui
{
    public partial class FormConfig
    {
        /// <summary>
        /// UtilityMod creates this form in its static initialiser, so the constructor must not
        /// read UtilityMod; the lists are shown by the first UpdateForm.
        /// </summary>
        public FormConfig()
        {
            InitializeComponent();
        }

        private bool CloseAllowed;

        protected override void OnFormClosing(FormClosingEventArgs e)
        {
            // A user close only hides the window; the View menu shows it again.
            if (!CloseAllowed & e.CloseReason == CloseReason.UserClosing)
            {
                this.Hide();
                e.Cancel = true;
            }

            base.OnFormClosing(e);
        }

        /// <summary>
        /// Splits listOfAllSimtraObjects into the chamber, the magnetrons and the dummy objects,
        /// sets their counters and the magnetron's index, and refills LBoxObjects in list order.
        /// The tree is left alone: the delete routines remove its node themselves.
        /// </summary>
        internal void UpdateObjectList()
        {
            UtilityMod.vacuumChamber = null;
            UtilityMod.listOfMagnetrons.Clear();
            UtilityMod.listOfDummyObjects.Clear();
            LBoxObjects.Items.Clear();

            foreach (SimtraObject obj in UtilityMod.listOfAllSimtraObjects)
            {
                // Types are compared exactly, as EditSelectedObject does. With more than one
                // chamber in the list the last one counts, as the chamber menu makes the newest
                // chamber the current one.
                if (obj.GetType() == typeof(VacuumChamber))
                {
                    UtilityMod.vacuumChamber = (VacuumChamber)obj;
                }
                else if (obj.GetType() == typeof(Magnetron))
                {
                    UtilityMod.listOfMagnetrons.Add((Magnetron)obj);
                }
                else
                {
                    UtilityMod.listOfDummyObjects.Add(obj);
                }
                LBoxObjects.Items.Add(obj.Name);
            }

            UtilityMod.numberOfActiveMagnetrons = UtilityMod.listOfMagnetrons.Count;
            UtilityMod.numberOfDummyObjects = UtilityMod.listOfDummyObjects.Count;
            // The overview selects listOfMagnetrons[0] through LBoxObjects, whose rows follow
            // listOfAllSimtraObjects; -1 when there is no magnetron.
            UtilityMod.magnetronIndex = UtilityMod.listOfMagnetrons.Count == 0 ? -1 : UtilityMod.listOfAllSimtraObjects.IndexOf(UtilityMod.listOfMagnetrons[0]);
        }

        /// <summary>
        /// Rebuilds the object list and the tree (one node per object in list order, one child
        /// per surface) and clears the selection, since the list may hold other objects now.
        /// </summary>
        internal void UpdateForm()
        {
            UpdateObjectList();

            TreeView1.BeginUpdate();
            // Clearing moves the selection from node to node, which would select objects of the
            // former list; the selection is cleared below anyway.
            TreeView1.AfterSelect -= TreeView1_AfterSelect;
            TreeView1.Nodes.Clear();
            TreeView1.AfterSelect += TreeView1_AfterSelect;
            foreach (SimtraObject obj in UtilityMod.listOfAllSimtraObjects)
            {
                TreeNode node = TreeView1.Nodes.Add(obj.Name);
                foreach (Surface surf in obj.getSurfaces)
                {
                    node.Nodes.Add(surf.Name);
                }
            }
            TreeView1.EndUpdate();

            SelectObject(-1, -1);
        }

        private void TreeView1_AfterSelect(object sender, TreeViewEventArgs e)
        {
            // A top node is an object, a child node one of its surfaces.
            if (e.Node.Level == 0)
            {
                SelectObject(e.Node.Index, -1);
            }
            else
            {
                SelectObject(e.Node.Parent.Index, e.Node.Index);
            }
        }

        /// <summary>
        /// Rows follow listOfAllSimtraObjects. A row chosen from outside (the overview picks the
        /// magnetron this way) selects that object's node; the row set by SelectObject itself
        /// holds the selected object already and is passed over.
        /// </summary>
        private void LBoxObjects_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (LBoxObjects.SelectedIndex != -1 && UtilityMod.listOfAllSimtraObjects[LBoxObjects.SelectedIndex] != UtilityMod.selectedObject)
            {
                TreeView1.SelectedNode = TreeView1.Nodes[LBoxObjects.SelectedIndex];
            }
        }

        /// <summary>
        /// Makes the object (and surface, or -1 for the whole object) the selection, keeping the
        /// former one in the previous* fields. The former object goes back to its default colours;
        /// the selected surface, or every surface of a selected object, gets its highlight
        /// colours. An object index of -1 clears the selection.
        /// </summary>
        private void SelectObject(int objectIndex, int surfaceIndex)
        {
            UtilityMod.previousObject = UtilityMod.selectedObject;
            UtilityMod.previousObjectIndex = UtilityMod.selectedObjectIndex;
            UtilityMod.previousSelectedSurface = UtilityMod.selectedSurface;
            UtilityMod.previousSelectedSurfaceIndex = UtilityMod.selectedSurfaceIndex;

            if (UtilityMod.previousObject != null)
            {
                foreach (Surface surf in UtilityMod.previousObject.getSurfaces)
                {
                    surf.Color = surf.DefaultColor;
                    surf.WireFrameColor = surf.WireFrameDefaultColor;
                }
            }

            UtilityMod.selectedObjectIndex = objectIndex;
            UtilityMod.selectedSurfaceIndex = surfaceIndex;
            UtilityMod.selectedObject = objectIndex == -1 ? null : UtilityMod.listOfAllSimtraObjects[objectIndex];
            UtilityMod.selectedObjectSurfaces = objectIndex == -1 ? null : UtilityMod.selectedObject.getSurfaces;
            UtilityMod.selectedSurface = surfaceIndex == -1 ? null : UtilityMod.selectedObjectSurfaces[surfaceIndex];

            GBoxObject.Enabled = UtilityMod.selectedObject != null;
            if (UtilityMod.selectedObject == null)
            {
                TBoxPosX.Text = string.Empty;
                TBoxPosY.Text = string.Empty;
                TboxPosZ.Text = string.Empty;
            }
            else
            {
                foreach (Surface surf in UtilityMod.selectedObjectSurfaces)
                {
                    if (UtilityMod.selectedSurface == null || surf == UtilityMod.selectedSurface)
                    {
                        surf.Color = surf.HighlightColor;
                        surf.WireFrameColor = surf.WireFrameHighlightColor;
                    }
                }

                LBoxObjects.SelectedIndex = objectIndex;
                // FormMain2 writes these back into the selected object when the input file is saved.
                TBoxPosX.Text = Conversions.ToString(UtilityMod.selectedObject.X);
                TBoxPosY.Text = Conversions.ToString(UtilityMod.selectedObject.Y);
                TboxPosZ.Text = Conversions.ToString(UtilityMod.selectedObject.Z);
                CheckBoxObjVisible.Checked = UtilityMod.selectedObject.visible;
                CheckBoxObjRefFrame.Checked = UtilityMod.selectedObject.showRefFrame;
            }

            if (UtilityMod.selectedSurface == null)
            {
                GBoxSurfaces.Hide();
            }
            else
            {
                CheckBoxSurfVisible.Checked = UtilityMod.selectedSurface.visible;
                CheckBoxSaveDep.Checked = UtilityMod.selectedSurface.saveDep;
                TBoxN1.Text = Conversions.ToString(UtilityMod.selectedSurface.N1);
                TBoxN2.Text = Conversions.ToString(UtilityMod.selectedSurface.N2);
                CheckBoxIndividualData.Checked = UtilityMod.selectedSurface.saveIndividualParticalData;
                GBoxSurfaces.Show();
            }

            UtilityMod.frmGLSetup.UpdateForm();
        }

        /// <summary>
        /// hideSurfaces and showSurfaces switch the object and all its surfaces, which is what the
        /// 3D view checks. The box is also set when a selection is shown; the object is only
        /// switched when the box differs from it.
        /// </summary>
        private void CheckBoxObjVisible_CheckedChanged(object sender, EventArgs e)
        {
            if (CheckBoxObjVisible.Checked != UtilityMod.selectedObject.visible)
            {
                if (CheckBoxObjVisible.Checked)
                {
                    UtilityMod.selectedObject.showSurfaces();
                }
                else
                {
                    UtilityMod.selectedObject.hideSurfaces();
                }

                if (UtilityMod.selectedSurface != null)
                {
                    CheckBoxSurfVisible.Checked = UtilityMod.selectedSurface.visible;
                }
                UtilityMod.frmGLSetup.UpdateForm();
            }
        }

        private void CheckBoxObjRefFrame_CheckedChanged(object sender, EventArgs e)
        {
            UtilityMod.selectedObject.showRefFrame = CheckBoxObjRefFrame.Checked;
            UtilityMod.frmGLSetup.UpdateForm();
        }

        private void CheckBoxSurfVisible_CheckedChanged(object sender, EventArgs e)
        {
            UtilityMod.selectedSurface.visible = CheckBoxSurfVisible.Checked;
            UtilityMod.frmGLSetup.UpdateForm();
        }

        /// <summary>
        /// Deposition is written with the surface's N1 x N2 grid (Surface.ToString).
        /// </summary>
        private void CheckBoxSaveDep_CheckedChanged(object sender, EventArgs e)
        {
            UtilityMod.selectedSurface.saveDep = CheckBoxSaveDep.Checked;
        }

        private void CheckBoxIndividualData_CheckedChanged(object sender, EventArgs e)
        {
            UtilityMod.selectedSurface.saveIndividualParticalData = CheckBoxIndividualData.Checked;
        }

        /// <summary>
        /// Read on focus loss; text that does not parse leaves the surface unchanged. The surface
        /// turns values below 1 into 1. Focus also leaves the box when a cleared selection hides
        /// it, hence the null check.
        /// </summary>
        private void TBoxN1_Leave(object sender, EventArgs e)
        {
            if (UtilityMod.selectedSurface != null)
            {
                int value;
                if (int.TryParse(TBoxN1.Text, out value))
                {
                    UtilityMod.selectedSurface.N1 = value;
                }
                else
                {
                    Interaction.MsgBox("N1 value is non numeric", MsgBoxStyle.OkOnly, null);
                }
            }
        }

        private void TBoxN2_Leave(object sender, EventArgs e)
        {
            if (UtilityMod.selectedSurface != null)
            {
                int value;
                if (int.TryParse(TBoxN2.Text, out value))
                {
                    UtilityMod.selectedSurface.N2 = value;
                }
                else
                {
                    Interaction.MsgBox("N2 value is non numeric", MsgBoxStyle.OkOnly, null);
                }
            }
        }

        /// <summary>
        /// DeleteSelectedSurface leaves the chamber's and the magnetron's surfaces alone and
        /// removes the tree node itself. The box is hidden first; a node the tree selects next
        /// shows it again.
        /// </summary>
        private void ButtonDelSurf_Click(object sender, EventArgs e)
        {
            GBoxSurfaces.Hide();
            UtilityMod.DeleteSelectedSurface();
            UtilityMod.frmGLSetup.UpdateForm();
        }
    }
}
