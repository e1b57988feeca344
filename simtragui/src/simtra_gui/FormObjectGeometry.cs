/*
 * Lets the user build and edit the list of surfaces that make up a simulation object, then hands
 * the finished object to the main form. New surfaces come from the context menu under the New
 * surface button with default sizes. Each surface is appended to the designer's shared `surfaces`
 * list, and the list box is rebuilt and the new entry selected. Selecting an entry loads that
 * surface into the parameter panel. The Leave, TextChanged and spin-box handlers then write edits
 * straight back into that surface and redraw the 3D view through `frmGLObject.UpdateForm`. The Add
 * object button validates the result and passes it to the main form.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using simtradraw;

namespace simtra_gui
{
	public partial class FormObjectGeometry : System.Windows.Forms.Form
	{

		/// <summary>
		/// `currentSurf` is the surface loaded in the panel, and every edit handler writes into it.
		/// `previousSurf` remembers the last highlighted surface so its colours can be restored
		/// when the selection moves.
		/// </summary>
		Surface currentSurf;
		Surface previousSurf;
		/// <summary>
		/// Control groups that are shown, hidden and reset together. They start empty here and are
		/// filled in the Load handler, once `InitializeComponent` has created the controls.
		/// </summary>
		private List<Label> listOfParameterLabels;
		private List<Label> listOfPosVecLabels;

		private List<TextBox> listOfParameterTBox;
		private List<TextBox> listOfPosVecTBox;

		/// <summary>
		/// Phi, theta and psi spin boxes, in that order.
		/// </summary>
		private List<NumericUpDown> listOfNUDs;

		/// <summary>
		/// When true, the panel edits the surface at `editSurfIndex` instead of describing a new
		/// one. The Add surface handler uses both fields to replace that entry in place.
		/// </summary>
		internal bool isEditSurf;
		internal int editSurfIndex;
		/// <summary>
		/// Never set to true in this class, so a user close is always turned into a hide in
		/// `OnFormClosing`.
		/// </summary>
		private bool closeAllowed;

		/// <summary>
		/// Set only after the object has been handed to the main form, so callers can tell a
		/// successful add apart from a cancelled dialog.
		/// </summary>
		internal bool addButtonPressed;

		/// <summary>
		/// Subscribes to Load and creates empty groups before `InitializeComponent`. The property
		/// setters in the designer code attach each control's event handlers as the controls are
		/// assigned.
		/// </summary>
		public FormObjectGeometry()
		{
			Load += FormObjectGeometry_Load;

            listOfParameterLabels = new List<Label>();
            listOfPosVecLabels = new List<Label>();
            listOfParameterTBox = new List<TextBox>();
            listOfPosVecTBox = new List<TextBox>();
            listOfNUDs = new List<NumericUpDown>();

			isEditSurf = false;
		    closeAllowed = false;
            addButtonPressed = false;
			// This call is required by the designer.
			InitializeComponent();

		}


		/// <summary>
		/// The groups hold references to the designer controls, so they can only be built after
		/// `InitializeComponent`. `Initialize` then hides the parameter panel until a surface is
		/// selected.
		/// </summary>
		private void FormObjectGeometry_Load(object sender, EventArgs e)
		{
			listOfParameterLabels = new List<Label> { LabelOuterType, LabelOuterP1, LabelOuterP2, LabelInnerType, LabelInnerP1, LabelInnerP2 };
            listOfPosVecLabels = new List<Label> { LabelPosX, LabelPosY, LabelPosZ, LabelPhi, LabelTheta, LabelPsi };

            listOfParameterTBox = new List<TextBox> { TBoxOuterP1, TBoxOuterP2, TBoxInnerP1, TBoxInnerP2 };
            listOfPosVecTBox = new List<TextBox> { TBoxPosX, TBoxPosY, TboxPosZ };

            listOfNUDs = new List<NumericUpDown> { NUDphi, NUDtheta, NUDpsi };

			Initialize();
		}

        /// <summary>
        /// A close started by the user hides the form and cancels the close, so the instance keeps
        /// its state and can be shown again. Closes for other reasons, such as application exit, go
        /// through normally.
        /// </summary>
        protected override void OnFormClosing(FormClosingEventArgs e)
        {

            //allows MyModale (caller) to know if OK was pressed...
            if (!closeAllowed & e.CloseReason == CloseReason.UserClosing)
            {
                //This will tell the parent form
                //if the form has been cancelled
                this.Hide();
                // Cancelling keeps the form object alive, and its lists and `currentSurf` remain
                // valid for the next time it is shown.
                e.Cancel = true;
            }

            base.OnFormClosing(e);
        }

		#region Menu Events
        //menu events add object right click
        private void RectangleToolStripMenuItem_Click(System.Object sender, System.EventArgs e)
		{
            // Every menu handler follows the same pattern. It creates the shape at the origin with
            // zero angles and default dimensions (here dx 0.1 m, dy 0.05 m). The name comes from
            // whatever `TBoxSurfName` holds at click time, which `ButtonNewSurf_Click` has just
            // prefilled.
            Rectangle rectangle = new Rectangle(0, 0, 0, 0, 0, 0, 0.1, 0.05, TBoxSurfName.Text);


			UtilityMod.frmObjectDesigner.surfaces.Add(rectangle);
            updateLBoxSurfaces();
			// Selecting the last entry fires `ListBoxSurfaces_SelectedIndexChanged`. That loads
			// the new surface into the panel and switches to edit mode for it.
			ListBoxSurfaces.SelectedIndex = UtilityMod.frmObjectDesigner.surfaces.Count - 1;
		}


		private void CircleToolStripMenuItem_Click(System.Object sender, System.EventArgs e)
		{
            Circle circle = new Circle(0, 0, 0, 0, 0, 0, 0.05, 180, TBoxSurfName.Text);


			UtilityMod.frmObjectDesigner.surfaces.Add(circle);
            updateLBoxSurfaces();
			ListBoxSurfaces.SelectedIndex = UtilityMod.frmObjectDesigner.surfaces.Count - 1;
		}

		private void CylinderToolStripMenuItem_Click(System.Object sender, System.EventArgs e)
		{
			Cylinder cylinder = new Cylinder(0, 0, 0, 0, 0, 0, 0.05, 0.2, 180, TBoxSurfName.Text);


			UtilityMod.frmObjectDesigner.surfaces.Add(cylinder);
            updateLBoxSurfaces();
			ListBoxSurfaces.SelectedIndex = UtilityMod.frmObjectDesigner.surfaces.Count - 1;
		}

		private void ConeToolStripMenuItem_Click(System.Object sender, System.EventArgs e)
		{
			Cone cone = new Cone(0, 0, 0, 0, 0, 0, 0.02, 0.04, 0.1, 180, TBoxSurfName.Text);


			UtilityMod.frmObjectDesigner.surfaces.Add(cone);
            updateLBoxSurfaces();
			ListBoxSurfaces.SelectedIndex = UtilityMod.frmObjectDesigner.surfaces.Count - 1;
		}

		private void SphereToolStripMenuItem_Click(System.Object sender, System.EventArgs e)
		{
			Sphere sphere = new Sphere(0, 0, 0, 0, 0, 0, 0.1, 180, 180, TBoxSurfName.Text);


			UtilityMod.frmObjectDesigner.surfaces.Add(sphere);
            updateLBoxSurfaces();
			ListBoxSurfaces.SelectedIndex = UtilityMod.frmObjectDesigner.surfaces.Count - 1;
		}

		private void CircWithRectHoleToolStripMenuItem1_Click(System.Object sender, System.EventArgs e)
		{

            // The perforated parameter array is laid out as outer type, inner type, outer P1,
            // outer P2, inner P1, inner P2, with 1 for rectangle and 2 for circle. This default is
            // therefore a circle of radius 0.05 m over 180° with a 0.01 m by 0.01 m rectangular
            // hole.
            OtherPerforatedPlane newSurf = new OtherPerforatedPlane(0, 0, 0, 0, 0, 0, new double[] { 2, 1, 0.05, 180, 0.01, 0.01 }, TBoxSurfName.Text);

			UtilityMod.frmObjectDesigner.surfaces.Add(newSurf);
            updateLBoxSurfaces();
			ListBoxSurfaces.SelectedIndex = UtilityMod.frmObjectDesigner.surfaces.Count - 1;
		}

		private void CircWithCircHoleToolStripMenuItem1_Click(System.Object sender, System.EventArgs e)
		{
			// Both boundaries are circles: outer radius 0.05 m and hole radius 0.01 m, both
			// spanning 180°.
			Ring newSurf = new Ring(0, 0, 0, 0, 0, 0, new double[] { 2, 2, 0.05, 180, 0.01, 180 }, TBoxSurfName.Text);


			UtilityMod.frmObjectDesigner.surfaces.Add(newSurf);
            updateLBoxSurfaces();
			ListBoxSurfaces.SelectedIndex = UtilityMod.frmObjectDesigner.surfaces.Count - 1;
		}

		private void RectWithRectHoleToolStripMenuItem_Click(System.Object sender, System.EventArgs e)
		{
			// Both boundaries are rectangles: a 0.05 m by 0.05 m plate with a 0.01 m by 0.01 m
			// hole.
			Frame frame = new Frame(0, 0, 0, 0, 0, 0, new double[] { 1, 1, 0.05, 0.05, 0.01, 0.01 }, TBoxSurfName.Text);

			UtilityMod.frmObjectDesigner.surfaces.Add(frame);
            updateLBoxSurfaces();
			ListBoxSurfaces.SelectedIndex = UtilityMod.frmObjectDesigner.surfaces.Count - 1;
		}

		private void RectWithCircHoleToolStripMenuItem_Click(System.Object sender, System.EventArgs e)
		{

            // A rectangular outer boundary (0.05 m by 0.05 m) with a circular hole of radius 0.01
            // m over 180°.
            OtherPerforatedPlane newSurf = new OtherPerforatedPlane(0, 0, 0, 0, 0, 0, new double[] { 1, 2, 0.05, 0.05, 0.01, 180 }, TBoxSurfName.Text);

			UtilityMod.frmObjectDesigner.surfaces.Add(newSurf);
            updateLBoxSurfaces();
			ListBoxSurfaces.SelectedIndex = UtilityMod.frmObjectDesigner.surfaces.Count - 1;
		}

        /// <summary>
        /// Validates the object, asks the designer to build it according to `objectType`, and
        /// passes it to the main form, replacing the existing object when the designer is in edit
        /// mode. The designer is closed only when the build left no errors.
        /// </summary>
        private void ButtonAddObject_Click(System.Object sender, System.EventArgs e)
        {

            // A case-insensitive comparison with the empty string, so only a truly empty name is
            // rejected; a name of spaces passes.
            if (string.Compare(TBoxObjectName.Text, string.Empty, true) == 0)
            {
                Interaction.MsgBox("Enter a name for the object.", MsgBoxStyle.OkOnly, "What's in a name? I still need one though.");
                return;
            }

            if (UtilityMod.frmObjectDesigner.surfaces.Count < 1)
            {
                Interaction.MsgBox("Define at least one surface.", MsgBoxStyle.OkOnly, "Nope.");
                return;
            }

            // A fresh log and `inputOK` flag mean that only problems reported during this build
            // decide whether the object is accepted.
            UtilityMod.log = new StringBuilder();

            UtilityMod.inputOK = true;
            string objType = UtilityMod.frmObjectDesigner.objectType;
            SimtraObject newObj;

            // `objectType` is matched case-insensitively against "active" and "dummy". Any other
            // value stops here without building anything.
            if (string.Compare(objType, "active", true) == 0)
            {
                UtilityMod.frmObjectDesigner.magnetron = UtilityMod.frmObjectDesigner.createMagnetron();
                newObj = UtilityMod.frmObjectDesigner.magnetron;
            }
            else if (string.Compare(objType, "dummy", true) == 0)
            {
                UtilityMod.frmObjectDesigner.dummyObject = UtilityMod.frmObjectDesigner.createDummyObject();
                newObj = UtilityMod.frmObjectDesigner.dummyObject;
            }
            else
            {
                Interaction.MsgBox("no type (active/dummy) defined", MsgBoxStyle.OkOnly, null);
                return;
            }

            // Acceptance needs both the flag still true and the log still empty. A message
            // appended to the log during creation blocks the add even if `inputOK` stayed true.
            if (UtilityMod.inputOK & (string.Compare(UtilityMod.log.ToString(), string.Empty, true) == 0))
            {
                UtilityMod.frmObjectDesigner.result = true;
                if (UtilityMod.frmObjectDesigner.isEditObject)
                {
                    simtra_gui.My.MyProject.Forms.FormMain2.ReplaceSimtraObject(newObj);
                }
                else
                {
                    simtra_gui.My.MyProject.Forms.FormMain2.AddSimtraObject(newObj);
                }
                addButtonPressed = true;
                // Closes the designer form held in `UtilityMod`, not this form. `addButtonPressed`
                // is set just before, so it is already true when the close runs.
                UtilityMod.frmObjectDesigner.Close();
            }
            else
            {
                Interaction.MsgBox("Errors encountered during object creation. Check log.", MsgBoxStyle.OkOnly, "Uh oh...");
                UtilityMod.ShowErrors(UtilityMod.log);
            }


        }

        private void ButtonNewSurf_Click(System.Object sender, System.EventArgs e)
		{
			// The suggested name counts the existing surfaces: with two surfaces already defined
			// it becomes "surface3".
			TBoxSurfName.Text = "surface" + (UtilityMod.frmObjectDesigner.surfaces.Count + 1).ToString();
			// Opens the shape menu directly below the button. The menu item handlers then create
			// the surface using the name set above.
			ContextMenuStripSurfType.Show(ButtonNewSurf, 0, ButtonNewSurf.Height);
		}
		private void ButtonDelSurf_Click(System.Object sender, System.EventArgs e)
		{
			// With nothing selected the click does nothing.
			if (ListBoxSurfaces.SelectedIndex != -1) {
				int selecIndex = ListBoxSurfaces.SelectedIndex;
				UtilityMod.frmObjectDesigner.surfaces.RemoveAt(ListBoxSurfaces.SelectedIndex);
				updateLBoxSurfaces();
				// A property cannot be passed by `ref`, so the list box goes through a local and
				// is assigned back. The setter unhooks and rehooks `SelectedIndexChanged` on the
				// same instance.
				ListBox listBox = ListBoxSurfaces;
				UtilityMod.SetBackIndex(ref listBox, selecIndex);
				ListBoxSurfaces = listBox;
				// Leaving edit mode lets the reset below also clear the type and name fields.
				isEditSurf = false;
				// `currentSurf` is nulled during the reset because `resetSurfPara` sets the spin
				// boxes to 0. Their `ValueChanged` handlers would otherwise write zero angles into
				// that surface.
				Surface selectedSurf = currentSurf;
				currentSurf = null;
				resetGBoxSurfPara();
				currentSurf = selectedSurf;
			}
		}

        /// <summary>
        /// Mirrors the check box into the selected surface's `showRefFrame` flag and redraws the 3D
        /// view.
        /// </summary>
        private void CheckBoxSurfRefFrame_CheckedChanged(System.Object sender, System.EventArgs e)
        {
            if (CheckBoxSurfRefFrame.Checked)
            {
                currentSurf.showRefFrame = true;
            }
            else
            {
                currentSurf.showRefFrame = false;
            }

            UtilityMod.frmObjectDesigner.frmGLObject.UpdateForm();
        }
        /// <summary>
        /// Builds a surface from the panel fields using the type chosen in `CBoxSurfType`. It
        /// either replaces the entry being edited at `editSurfIndex` or appends a new one.
        /// </summary>
        private void ButtonAddSurf_Click(System.Object sender, System.EventArgs e)
		{

			UtilityMod.inputOK = true;
			UtilityMod.log = new StringBuilder();

			// With no type chosen, no surface can be built, so the handler stops before reading
			// any fields.
			if (CBoxSurfType.SelectedIndex == -1) {
				//No surface type has been specified
				Interaction.MsgBox("No surface type specified.", MsgBoxStyle.OkOnly, null);
				return;
			}
			if (!UtilityMod.inputOK) {
				UtilityMod.ShowErrors();
				return;
			}

			// Position and angles are common to every shape. The meaning of the four parameter
			// boxes depends on the type, matching the labels set in
			// `ListBoxSurfaces_SelectedIndexChanged`.
			double posX = UtilityMod.str2num(TBoxPosX.Text);
			double posY = UtilityMod.str2num(TBoxPosY.Text);
			double posZ = UtilityMod.str2num(TboxPosZ.Text);

            double phi = Convert.ToDouble(NUDphi.Value);
            double theta = Convert.ToDouble(NUDtheta.Value);
            double psi = Convert.ToDouble(NUDpsi.Value);

			Surface surf = null;
			string surfType = Conversions.ToString(CBoxSurfType.SelectedItem);


			// Type names are compared case-insensitively with the combo box items. For a
			// rectangle, outer P1 and P2 are dx and dy; for a circle, they are the radius and
			// dtheta.
			if (string.Compare(surfType, "Rectangle", true) == 0) {
				surf = new Rectangle(posX, posY, posZ, phi, theta, psi, UtilityMod.str2num(TBoxOuterP1.Text), UtilityMod.str2num(TBoxOuterP2.Text), TBoxSurfName.Text);

			} else if (string.Compare(surfType, "Circle", true) == 0) {
				surf = new Circle(posX, posY, posZ, phi, theta, psi, UtilityMod.str2num(TBoxOuterP1.Text), UtilityMod.str2num(TBoxOuterP2.Text), TBoxSurfName.Text);

			} else if (string.Compare(surfType, "Perforated plane", true) == 0) {
				double outerP1 = UtilityMod.str2num(TBoxOuterP1.Text);
				double outerP2 = UtilityMod.str2num(TBoxOuterP2.Text);
				double innerP1 = UtilityMod.str2num(TBoxInnerP1.Text);
				double innerP2 = UtilityMod.str2num(TBoxInnerP2.Text);

				// Boundary types are encoded as 1 for rectangle and 2 for circle. An unselected
				// combo leaves 0, which is passed on to `CheckPerforatedDimensions`.
				string outerCondition = Conversions.ToString(CBoxOuter.SelectedItem);
				int outerType = 0;
				if (string.Compare(outerCondition, "Rectangle", true) == 0) {
					outerType = 1;
				} else if (string.Compare(outerCondition, "Circle", true) == 0) {
					outerType = 2;
				}

				string innerCondition = Conversions.ToString(CBoxInner.SelectedItem);
				int innerType = 0;
				if (string.Compare(innerCondition, "Rectangle", true) == 0) {
					innerType = 1;
				} else if (string.Compare(innerCondition, "Circle", true) == 0) {
					innerType = 2;
				}

				// The class is chosen from the boundary pair. Rectangle in rectangle gives a
				// `Frame`. Circle in circle with inner P2 of exactly 180 gives a `Ring`, for
				// example radius 0.05 and hole 0.01 both at 180°. Circle in circle with any other
				// inner P2, say 90, gives a `RingSector`. Mixed pairs give an
				// `OtherPerforatedPlane`.
				if (UtilityMod.CheckPerforatedDimensions(outerType, innerType, outerP1, outerP2, innerP1, innerP2)) {
					if (innerType == 1 & outerType == 1) {
						surf = new Frame(posX, posY, posZ, phi, theta, psi, new double[] { outerType, innerType, outerP1, outerP2, innerP1, innerP2 }, TBoxSurfName.Text);

					} else if (innerType == 2 & outerType == 2 & innerP2 == 180) {
						surf = new Ring(posX, posY, posZ, phi, theta, psi, new double[] { outerType, innerType, outerP1, outerP2, innerP1, innerP2 }, TBoxSurfName.Text);

					} else if (innerType == 2 & outerType == 2 & !(innerP2 == 180)) {
						surf = new RingSector(posX, posY, posZ, phi, theta, psi, new double[] { outerType, innerType, outerP1, outerP2, innerP1, innerP2 }, TBoxSurfName.Text);
					} else {
						surf = new OtherPerforatedPlane(posX, posY, posZ, phi, theta, psi, new double[] { outerType, innerType, outerP1, outerP2, innerP1, innerP2 }, TBoxSurfName.Text);
					}
				} else {
					// When the dimension check fails, `surf` stays null. The handler then leaves
					// through the `inputOK` test below without touching the list.
					UtilityMod.inputOK = false;
					UtilityMod.log.AppendLine("Invalid boundary dimensions for perforated plane: inner dimensions should be smaller than outer dimensions.");
				}

			} else if (string.Compare(surfType, "Cylinder", true) == 0) {
				// For a cylinder the boxes hold radius, height and dtheta. For a cone they hold
				// small radius, large radius, height and dtheta. For a sphere they hold radius,
				// dtheta and dphi.
				surf = new Cylinder(posX, posY, posZ, phi, theta, psi, UtilityMod.str2num(TBoxOuterP1.Text), UtilityMod.str2num(TBoxOuterP2.Text), UtilityMod.str2num(TBoxInnerP1.Text), TBoxSurfName.Text);

			} else if (string.Compare(surfType, "Cone", true) == 0) {
				surf = new Cone(posX, posY, posZ, phi, theta, psi, UtilityMod.str2num(TBoxOuterP1.Text), UtilityMod.str2num(TBoxOuterP2.Text), UtilityMod.str2num(TBoxInnerP1.Text), UtilityMod.str2num(TBoxInnerP2.Text), TBoxSurfName.Text);

			} else if (string.Compare(surfType, "Sphere", true) == 0) {
				surf = new Sphere(posX, posY, posZ, phi, theta, psi, UtilityMod.str2num(TBoxOuterP1.Text), UtilityMod.str2num(TBoxOuterP2.Text), UtilityMod.str2num(TBoxInnerP1.Text), TBoxSurfName.Text);
			}

			// Failures recorded while building, such as invalid perforated dimensions, are
			// reported here and nothing is added.
			if (!UtilityMod.inputOK) {
				UtilityMod.ShowErrors();
				return;
			}

			// Removing and inserting at the same index keeps the surface's position in the list.
			// Reselecting it reloads the panel from the new object.
			if (isEditSurf) {
				UtilityMod.frmObjectDesigner.surfaces.RemoveAt(editSurfIndex);
				UtilityMod.frmObjectDesigner.surfaces.Insert(editSurfIndex, surf);
                updateLBoxSurfaces();
				ListBoxSurfaces.SelectedIndex = editSurfIndex;
				return;
			} else {
				// Appended surfaces go to the end, so the last list entry is the new one.
				UtilityMod.frmObjectDesigner.surfaces.Add(surf);
                updateLBoxSurfaces();
				ListBoxSurfaces.SelectedIndex = ListBoxSurfaces.Items.Count - 1;
			}

		}

		/// <summary>
		/// Loads the selected surface into the panel and highlights it in the 3D view. It shows
		/// only the controls that the surface's type uses and fills them from the object's
		/// properties.
		/// </summary>
		private void ListBoxSurfaces_SelectedIndexChanged(object sender, System.EventArgs e)
		{
            // An index of -1 also occurs while `updateLBoxSurfaces` clears the items. The panel is
            // left as it is and only the reference-frame check box is hidden.
            if (ListBoxSurfaces.SelectedIndex == -1)
            {
                CheckBoxSurfRefFrame.Hide();
                return;
            }
            else
            {
                GBoxSurfPara.Show();
            }

            ButtonDelSurf.Enabled = true;

			// From here on, any Add surface action replaces this entry instead of appending.
			isEditSurf = true;
			editSurfIndex = ListBoxSurfaces.SelectedIndex;

            

			currentSurf = UtilityMod.frmObjectDesigner.surfaces[editSurfIndex];
            // The selected surface is drawn in its highlight colours. The previously selected one
            // gets its default colours back before the view is redrawn.
            currentSurf.Color = currentSurf.HighlightColor;
            currentSurf.WireFrameColor = currentSurf.WireFrameHighlightColor;

            CheckBoxSurfRefFrame.Show();
            CheckBoxSurfRefFrame.Checked = currentSurf.showRefFrame;

			if (previousSurf != null) {
				previousSurf.Color = previousSurf.DefaultColor;
                previousSurf.WireFrameColor = previousSurf.WireFrameDefaultColor;
			}

			previousSurf = currentSurf;

			UtilityMod.frmObjectDesigner.frmGLObject.UpdateForm();

            //update numeric up downs and general TBoxes
			TBoxSurfName.Text = currentSurf.Name;
			ButtonAddSurf.Text = "Save changes";

			foreach (Label label in listOfPosVecLabels) {
				label.Show();
			}
			foreach (TextBox tb in listOfPosVecTBox) {
				tb.Show();
			}
			foreach (NumericUpDown nud in listOfNUDs) {
				nud.Show();
			}
			foreach (Label label in listOfParameterLabels) {
				label.Hide();
			}
			// Every parameter box is re-enabled before the type branch. The combo box handlers
			// triggered below can then disable the ones that do not apply to the chosen boundary
			// pair.
			foreach (TextBox tb in listOfParameterTBox) {
				tb.Hide();
				tb.Enabled = true;
			}

			//update surface parameters
			Type type = currentSurf.GetType();
			// Types are compared exactly, so a subclass of one of these shapes matches no branch
			// and only the common position and angle fields are refreshed.
			if (type == typeof(Rectangle)) {
				//particular ComboBox.SelectItem()
				CBoxSurfType.SelectedItem = "Rectangle";

				Rectangle rect = (Rectangle)currentSurf;

				TBoxOuterP1.Text = Conversions.ToString(rect.getdx);
				TBoxOuterP2.Text = Conversions.ToString(rect.getdy);
				//Textboxes
				LabelOuterP1.Text = "dx (m)";
				LabelOuterP2.Text = "dy (m)";
				LabelOuterP1.Show();
				LabelOuterP2.Show();
				TBoxOuterP1.Show();
				TBoxOuterP2.Show();
				CBoxOuter.Hide();
				CBoxInner.Hide();
				LabelInnerType.Hide();
				LabelOuterType.Hide();
			} else if (type == typeof(Circle)) {
				//particular ComboBox.SelectItem()
				Circle circ = (Circle)currentSurf;
				CBoxSurfType.SelectedItem = "Circle";

				TBoxOuterP1.Text = Conversions.ToString(circ.Radius);
				TBoxOuterP2.Text = Conversions.ToString(circ.Dtheta);
				//Textboxes
				LabelOuterP1.Text = "radius (m)";
				LabelOuterP2.Text = "dtheta (°)";
				LabelOuterP1.Show();
				LabelOuterP2.Show();
				TBoxOuterP1.Show();
				TBoxOuterP2.Show();
				CBoxOuter.Hide();
				CBoxInner.Hide();
				LabelInnerType.Hide();
				LabelOuterType.Hide();
			} else if (type == typeof(Frame) | type == typeof(Ring) | type == typeof(RingSector) | type == typeof(OtherPerforatedPlane)) {
				// Setting the outer and inner combos below fires their `SelectedIndexChanged`
				// handlers. Those handlers relabel the boxes and disable the P2 box that does not
				// apply.
				CBoxSurfType.SelectedItem = "Perforated plane";
                PerforatedPlane perfPlane = (PerforatedPlane)currentSurf;

				//particular ComboBox.SelectItem()
				if (perfPlane.parameters[0] == 1) {
					// `parameters[0]` holds the outer boundary type and `parameters[1]` the inner
					// one, using the same 1 and 2 codes as when the surface was built.
					CBoxOuter.SelectedItem = "Rectangle";
					LabelOuterP1.Text = "dx (m)";
					LabelOuterP2.Text = "dy (m)";

				} else if (perfPlane.parameters[0] == 2) {
					CBoxOuter.SelectedItem = "Circle";
					LabelOuterP1.Text = "radius (m)";
					LabelOuterP2.Text = "dtheta (°)";

				} else {
					// Any other code is reported through the shared log, and the combo keeps its
					// previous selection.
					UtilityMod.log.AppendFormat("Error encountered during reading of {0}: Invalid boundary type for perforated plane.", perfPlane.Name);
					UtilityMod.ShowErrors();
				}

				if (perfPlane.parameters[1] == 1) {
					CBoxInner.SelectedItem = "Rectangle";
					LabelInnerP1.Text = "dx (m)";
					LabelInnerP2.Text = "dy (m)";


				} else if (perfPlane.parameters[1] == 2) {
					CBoxInner.SelectedItem = "Circle";
					LabelInnerP1.Text = "radius (m)";
					LabelInnerP2.Text = "dtheta (°)";

				} else {
					UtilityMod.log.AppendFormat("Error encountered during reading of {0}: Invalid boundary type for perforated plane.", perfPlane.Name);
					UtilityMod.ShowErrors();
				}

				// When both boundaries are circles, the `TextChanged` handlers copy each P2 box
				// into the other. After these four assignments both boxes therefore show the value
				// of `parameters[5]`.
				TBoxOuterP1.Text = Conversions.ToString(perfPlane.parameters[2]);
				TBoxOuterP2.Text = Conversions.ToString(perfPlane.parameters[3]);
				TBoxInnerP1.Text = Conversions.ToString(perfPlane.parameters[4]);
				TBoxInnerP2.Text = Conversions.ToString(perfPlane.parameters[5]);

				CBoxOuter.Show();
				CBoxInner.Show();
				LabelInnerType.Show();
				LabelOuterType.Show();
				LabelInnerP1.Show();
				LabelInnerP2.Show();
				LabelOuterP1.Show();
				LabelOuterP2.Show();
				TBoxOuterP1.Show();
				TBoxOuterP2.Show();
				TBoxInnerP1.Show();
				TBoxInnerP2.Show();
			} else if (type == typeof(Cylinder)) {
				//particular ComboBox.SelectItem()
				CBoxSurfType.SelectedItem = "Cylinder";

				Cylinder cyl = (Cylinder)currentSurf;

				TBoxOuterP1.Text = Conversions.ToString(cyl.Radius);
				TBoxOuterP2.Text = Conversions.ToString(cyl.Height);
				TBoxInnerP1.Text = Conversions.ToString(cyl.Dtheta);
				//Textboxes
				LabelOuterP1.Text = "radius (m)";
				LabelOuterP2.Text = "height (m)";
				LabelInnerP1.Text = "dtheta (°)";
				LabelOuterP1.Show();
				LabelOuterP2.Show();
				LabelInnerP1.Show();
				TBoxOuterP1.Show();
				TBoxOuterP2.Show();
				TBoxInnerP1.Show();
				CBoxOuter.Hide();
				CBoxInner.Hide();
				LabelInnerType.Hide();
				LabelOuterType.Hide();
			} else if (type == typeof(Cone)) {
				//particular ComboBox.SelectItem()
				CBoxSurfType.SelectedItem = "Cone";

				Cone cone = (Cone)currentSurf;

				TBoxOuterP1.Text = Conversions.ToString(cone.SmallRadius);
				TBoxOuterP2.Text = Conversions.ToString(cone.LargeRadius);
				TBoxInnerP1.Text = Conversions.ToString(cone.Height);
				TBoxInnerP2.Text = Conversions.ToString(cone.Dtheta);
				//Textboxes
				LabelOuterP1.Text = "small rho (m)";
				LabelOuterP2.Text = "big rho (m)";
				LabelInnerP1.Text = "height (m)";
				LabelInnerP2.Text = "dtheta (°)";
				LabelOuterP1.Show();
				LabelOuterP2.Show();
				LabelInnerP1.Show();
				LabelInnerP2.Show();
				TBoxOuterP1.Show();
				TBoxOuterP2.Show();
				TBoxInnerP1.Show();
				TBoxInnerP2.Show();
				CBoxOuter.Hide();
				CBoxInner.Hide();
				LabelInnerType.Hide();
				LabelOuterType.Hide();
			} else if (type == typeof(Sphere)) {
				//particular ComboBox.SelectItem()
				CBoxSurfType.SelectedItem = "Sphere";

				Sphere sphere = (Sphere)currentSurf;

				TBoxOuterP1.Text = Conversions.ToString(sphere.Radius);
				TBoxOuterP2.Text = Conversions.ToString(sphere.Dtheta);
				TBoxInnerP1.Text = Conversions.ToString(sphere.Dphi);
				//Textboxes
				LabelOuterP1.Text = "radius (m)";
				LabelOuterP2.Text = "dtheta (°)";
				LabelInnerP1.Text = "dphi (°)";
				LabelOuterP1.Show();
				LabelOuterP2.Show();
				LabelInnerP1.Show();
				TBoxOuterP1.Show();
				TBoxOuterP2.Show();
				TBoxInnerP1.Show();
				CBoxOuter.Hide();
				CBoxInner.Hide();
				LabelInnerType.Hide();
				LabelOuterType.Hide();

			}

			//update generic surface parameters
			TBoxPosX.Text = Conversions.ToString(currentSurf.X);
			TBoxPosY.Text = Conversions.ToString(currentSurf.Y);
			TboxPosZ.Text = Conversions.ToString(currentSurf.Z);
			// The designer limits the spin boxes to -180..180. `NumericUpDown` throws for values
			// outside its range, so stored angles must stay within it. Each assignment also fires
			// the matching `ValueChanged` handler, which writes the value back and redraws.
			NUDphi.Value = Convert.ToDecimal(currentSurf.Phi);
            NUDtheta.Value = Convert.ToDecimal(currentSurf.Theta);
            NUDpsi.Value = Convert.ToDecimal(currentSurf.Psi);
		}
		/// <summary>
		/// Renames the loaded surface when the name box loses focus and rebuilds the list so the
		/// new name shows.
		/// </summary>
		private void TBoxSurfName_leave(object sender, System.EventArgs e)
		{
			currentSurf.Name = TBoxSurfName.Text;
            updateLBoxSurfaces();
		}
		/// <summary>
		/// The position boxes are committed on Leave. `double.TryParse` uses the current culture,
		/// and unparsable text leaves the surface unchanged and shows a message.
		/// </summary>
		private void TBoxPosX_Leave(object sender, System.EventArgs e)
		{
			if ((currentSurf != null)) {
				double value = default(double);
				if (double.TryParse(TBoxPosX.Text, out value)) {
					currentSurf.X = value;

					UtilityMod.frmObjectDesigner.frmGLObject.UpdateForm();
				} else {
					Interaction.MsgBox("x value is non numeric", MsgBoxStyle.OkOnly, null);
				}
			}
		}

		private void TBoxPosY_Leave(object sender, System.EventArgs e)
		{
			if ((currentSurf != null)) {
				double value = default(double);
				if (double.TryParse(TBoxPosY.Text, out value)) {
					currentSurf.Y = value; UtilityMod.frmObjectDesigner.frmGLObject.UpdateForm();
				} else {
					Interaction.MsgBox("Y value is non numeric", MsgBoxStyle.OkOnly, null);
				}
			}
		}

		private void TboxPosZ_Leave(object sender, System.EventArgs e)
		{
			if ((currentSurf != null)) {
				double value = default(double);
				if (double.TryParse(TboxPosZ.Text, out value)) {
					currentSurf.Z = value; UtilityMod.frmObjectDesigner.frmGLObject.UpdateForm();
				} else {
					Interaction.MsgBox("Z value is non numeric", MsgBoxStyle.OkOnly, null);
				}
			}
		}


		/// <summary>
		/// The angle handlers write into the loaded surface only when one is set. This null check
		/// is what lets resets change the spin boxes without side effects.
		/// </summary>
		private void NUDphi_ValueChanged(object sender, System.EventArgs e)
		{
            if (currentSurf != null)
            {
                currentSurf.Phi = Convert.ToDouble(NUDphi.Value);
                UtilityMod.frmObjectDesigner.frmGLObject.UpdateForm();
            }
		}

		private void NUDtheta_ValueChanged(object sender, System.EventArgs e)
		{

            if (currentSurf != null)
            {
                currentSurf.Theta = Convert.ToDouble(NUDtheta.Value);
                UtilityMod.frmObjectDesigner.frmGLObject.UpdateForm();
            }
		}




		private void NUDpsi_ValueChanged(object sender, System.EventArgs e)
		{

            if (currentSurf != null)
            {
                currentSurf.Psi = Convert.ToDouble(NUDpsi.Value);
                UtilityMod.frmObjectDesigner.frmGLObject.UpdateForm();
            }
		}

		/// <summary>
		/// Relabels the outer P1 and P2 boxes for the chosen boundary shape. Once both combos have
		/// a selection, it enables or disables P2 boxes for the pair.
		/// </summary>
		private void CBoxOuter_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			string criteria = Conversions.ToString(CBoxOuter.SelectedItem);
			if (string.Compare(criteria, "Rectangle", true) == 0) {
				LabelOuterP1.Text = "dx (m)";
				LabelOuterP2.Text = "dy (m)";
				LabelOuterP1.Show();
				LabelOuterP2.Show();
				TBoxOuterP1.Show();
				TBoxOuterP2.Show();
			} else if (string.Compare(criteria, "Circle", true) == 0) {
				LabelOuterP1.Text = "radius (m)";
				LabelOuterP2.Text = "dtheta (°)";
				LabelOuterP1.Show();
				LabelOuterP2.Show();
				TBoxOuterP1.Show();
				TBoxOuterP2.Show();
			}

			// Until both boundaries are chosen, the enabled state of the boxes is left unchanged.
			if (CBoxInner.SelectedIndex == -1 | CBoxOuter.SelectedIndex == -1) {
				//continue, do not test next conditions
			} else if (Conversions.ToString(CBoxOuter.SelectedItem).Equals("Circle") & Conversions.ToString(CBoxInner.SelectedItem).Equals("Rectangle")) {
				// For a circle with a rectangular hole, the outer dtheta box is disabled.
				TBoxOuterP2.Enabled = false;
			} else if ((string.Compare(Conversions.ToString(CBoxOuter.SelectedItem), "Rectangle", true) == 0) & (string.Compare(Conversions.ToString(CBoxInner.SelectedItem), "Circle", true) == 0)) {
				// For a rectangle with a circular hole, the inner dtheta box is disabled and the
				// outer dy box is enabled again.
				TBoxInnerP2.Enabled = false;
				TBoxOuterP2.Enabled = true;
			} else {
				TBoxOuterP2.Enabled = true;
			}
		}


		private void CBoxInner_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			string criteria = Conversions.ToString(CBoxInner.SelectedItem);
			if (string.Compare(criteria, "Rectangle", true) == 0) {
				LabelInnerP1.Text = "dx (m)";
				LabelInnerP2.Text = "dy (m)";
				LabelInnerP1.Show();
				LabelInnerP2.Show();
				TBoxInnerP1.Show();
				TBoxInnerP2.Show();
			} else if (string.Compare(criteria, "Circle", true) == 0) {
				LabelInnerP1.Text = "radius (m)";
				LabelInnerP2.Text = "dtheta (°)";
				LabelInnerP1.Show();
				LabelInnerP2.Show();
				TBoxInnerP1.Show();
				TBoxInnerP2.Show();
			}
			if (CBoxOuter.SelectedIndex == -1 | CBoxInner.SelectedIndex == -1) {
				//continue, do not test next conditions
			} else if (Conversions.ToString(CBoxInner.SelectedItem).Equals("Circle") & Conversions.ToString(CBoxOuter.SelectedItem).Equals("Rectangle")) {
				TBoxInnerP2.Enabled = false;
			} else if ((string.Compare(Conversions.ToString(CBoxInner.SelectedItem), "Rectangle", true) == 0) & (string.Compare(Conversions.ToString(CBoxOuter.SelectedItem), "Circle", true) == 0)) {
				TBoxOuterP2.Enabled = false;
				TBoxInnerP2.Enabled = true;
			} else {
				TBoxInnerP2.Enabled = true;
			}
		}

		private void TBoxOuterP1_Leave(object sender, System.EventArgs e)
		{
			ChangeSurfaceDimensions();
		}
		private void TBoxOuterP2_Leave(object sender, System.EventArgs e)
		{
			ChangeSurfaceDimensions();
		}

		private void TBoxInnerP1_Leave(object sender, System.EventArgs e)
		{
			ChangeSurfaceDimensions();
		}
		private void TBoxInnerP2_Leave(object sender, System.EventArgs e)
		{
			ChangeSurfaceDimensions();
		}

		/// <summary>
		/// For a perforated plane with two circular boundaries, the two dtheta boxes are kept equal
		/// by copying each edit into the other box. When the text is already equal, assigning it
		/// raises no new `TextChanged`, so the copying does not loop.
		/// </summary>
		private void TBoxOuterP2_TextChanged(object sender, System.EventArgs e)
		{
			if (!(string.Compare(Conversions.ToString(CBoxSurfType.SelectedItem), "Perforated plane", true) != 0 | CBoxInner.SelectedIndex == -1 | CBoxOuter.SelectedIndex == -1)) {
				//already imposed circular symmetry 
				string innerString = Conversions.ToString(CBoxInner.SelectedItem);
				string outerStriing = Conversions.ToString(CBoxOuter.SelectedItem);
				if (innerString.Equals("Circle") & outerStriing.Equals("Circle")) {
					TBoxInnerP2.Text = TBoxOuterP2.Text;
				}
			}
		}

		private void TBoxInnerP2_TextChanged(object sender, System.EventArgs e)
		{
			if (!(string.Compare(Conversions.ToString(CBoxSurfType.SelectedItem), "Perforated plane", true) != 0 | CBoxInner.SelectedIndex == -1 | CBoxOuter.SelectedIndex == -1)) {
				//already imposed circular symmetry 
				string innerString = Conversions.ToString(CBoxInner.SelectedItem);
				string outerStriing = Conversions.ToString(CBoxOuter.SelectedItem);
				if (innerString.Equals("Circle") & outerStriing.Equals("Circle")) {
					TBoxOuterP2.Text = TBoxInnerP2.Text;
				}
			}
		}
		#endregion

		/// <summary>
		/// Puts the form into its empty state: no surface type or parameters, Delete disabled and
		/// the parameter panel hidden. The Load handler calls it.
		/// </summary>
		public void Initialize()
		{
			ButtonDelSurf.Enabled = false;
			resetGBoxSurfPara();
			GBoxSurfPara.Hide();
		}

		/// <summary>
		/// Shows the controls that the type currently chosen in `CBoxSurfType` uses. Unlike the
		/// list box handler, it fills in no values. For a perforated plane it shows only the two
		/// boundary combos; their own handlers reveal the boxes.
		/// </summary>
		private void ShowCurrentSurfParameters(object sender, System.EventArgs e)
		{
			foreach (Label label in listOfPosVecLabels) {
				label.Show();
			}
			foreach (TextBox tb in listOfPosVecTBox) {
				tb.Show();
			}
			foreach (NumericUpDown nud in listOfNUDs) {
				nud.Show();
			}
			foreach (Label label in listOfParameterLabels) {
				label.Hide();
			}
			foreach (TextBox tb in listOfParameterTBox) {
				tb.Hide();
				tb.Enabled = true;
			}

			// Each recognised type returns early, so the message at the end appears only for a
			// type string that matches none of them, including no selection.
			string surfType = Conversions.ToString(CBoxSurfType.SelectedItem);


			if (string.Compare(surfType, "Rectangle", true) == 0) {
				LabelOuterP1.Text = "dx (m)";
				LabelOuterP2.Text = "dy (m)";
				LabelOuterP1.Show();
				LabelOuterP2.Show();
				TBoxOuterP1.Show();
				TBoxOuterP2.Show();
                return;
			} else if (string.Compare(surfType, "Circle", true) == 0) {
				LabelOuterP1.Text = "radius (m)";
				LabelOuterP2.Text = "dtheta (°)";
				LabelOuterP1.Show();
				LabelOuterP2.Show();
				TBoxOuterP1.Show();
				TBoxOuterP2.Show();
                return;
			} else if (string.Compare(surfType, "Perforated plane", true) == 0) {
				CBoxOuter.Show();
				CBoxInner.Show();
				LabelInnerType.Show();
				LabelOuterType.Show();
                return;
			} else if (string.Compare(surfType, "Cylinder", true) == 0) {
				LabelOuterP1.Text = "radius (m)";
				LabelOuterP2.Text = "height (m)";
				LabelInnerP1.Text = "dtheta (°)";
				LabelOuterP1.Show();
				LabelOuterP2.Show();
				LabelInnerP1.Show();
				TBoxOuterP1.Show();
				TBoxOuterP2.Show();
				TBoxInnerP1.Show();
                return;
			} else if (string.Compare(surfType, "Cone", true) == 0) {
				LabelOuterP1.Text = "small rho (m)";
				LabelOuterP2.Text = "big rho (m)";
				LabelInnerP1.Text = "height (m)";
				LabelInnerP2.Text = "dtheta (°)";
				LabelOuterP1.Show();
				LabelOuterP2.Show();
				LabelInnerP1.Show();
				LabelInnerP2.Show();
				TBoxOuterP1.Show();
				TBoxOuterP2.Show();
				TBoxInnerP1.Show();
				TBoxInnerP2.Show();
                return;
			} else if (string.Compare(surfType, "Sphere", true) == 0) {
				LabelOuterP1.Text = "radius (m)";
				LabelOuterP2.Text = "dtheta (°)";
				LabelInnerP1.Text = "dphi (°)";
				LabelOuterP1.Show();
				LabelOuterP2.Show();
				LabelInnerP1.Show();
				TBoxOuterP1.Show();
				TBoxOuterP2.Show();
				TBoxInnerP1.Show();
				return;
			}
            Interaction.MsgBox("unknown surface type selected", MsgBoxStyle.OkOnly, null);
		}

        /// <summary>
        /// Rebuilds the list box from the shared `surfaces` list with 1-based numbers, for example
        /// "1. surface1", and redraws the 3D view. Clearing the items drops the selection to -1, so
        /// callers that want a selection set `SelectedIndex` again afterwards.
        /// </summary>
        internal void updateLBoxSurfaces()
		{
			ListBoxSurfaces.Items.Clear();
			int count = 0;
            foreach (Surface surface in UtilityMod.frmObjectDesigner.surfaces)
			{
				count++;
				ListBoxSurfaces.Items.Add(count + ". " + surface.Name);
			}
			UtilityMod.frmObjectDesigner.frmGLObject.UpdateForm();
		}

		/// <summary>
		/// Outside edit mode it also clears the surface type and name, so a surface being edited
		/// keeps its identity through the reset.
		/// </summary>
		private void resetGBoxSurfPara()
		{
			if ((!isEditSurf)) {
				CBoxSurfType.SelectedIndex = -1;
				TBoxSurfName.Text = string.Empty;
			}
			resetSurfPara();
		}

		/// <summary>
		/// Hides and clears every type-specific control and the position fields. Parameter boxes
		/// are reset to "0" and angles to 0.
		/// </summary>
		private void resetSurfPara()
		{
			foreach (Label label in listOfParameterLabels) {
				label.Hide();
				label.Text = string.Empty;
			}

			foreach (TextBox tb in listOfParameterTBox) {
				tb.Hide();
				// The parameter boxes get "0" rather than empty text, so `ChangeSurfaceDimensions`
				// can still parse boxes that the current shape does not use.
				tb.Text = Conversions.ToString(0);
				tb.Enabled = true;
			}

			foreach (TextBox tb in listOfPosVecTBox) {
				tb.Hide();
				tb.Text = string.Empty;
			}

			foreach (Label label in listOfPosVecLabels) {
				label.Hide();
			}

			// Each zeroing fires `ValueChanged`. It writes into `currentSurf` when that is set,
			// which is why deletion nulls the field first.
			foreach (NumericUpDown nud in listOfNUDs) {
				nud.Value = 0;
				nud.Hide();
			}

			LabelOuterType.Text = "Outer boundary:";
			LabelInnerType.Text = "Inner boundary:";
			// Clearing both combos fires their handlers. With one side already unselected they
			// change no enabled states.
			CBoxInner.SelectedIndex = -1;
			CBoxOuter.SelectedIndex = -1;
			CBoxInner.Hide();
			CBoxOuter.Hide();
		}

		/// <summary>
		/// Pushes all four parameter boxes into the loaded surface through `UpdateDimensions`, then
		/// redraws. It is called when any of the boxes loses focus.
		/// </summary>
		private void ChangeSurfaceDimensions()
		{
			if ((currentSurf != null)) {
				double p1 = default(double);
				double p2 = default(double);
				double p3 = default(double);
				double p4 = default(double);
				// The non-short-circuit `&` tries all four parses, and all of them must succeed
				// even when the shape uses fewer boxes. Hidden boxes are parsed too.
				if ((double.TryParse(TBoxOuterP1.Text, out p1) & double.TryParse(TBoxOuterP2.Text, out p2) & double.TryParse(TBoxInnerP1.Text, out p3) & double.TryParse(TBoxInnerP2.Text, out p4))) {
					Type type = currentSurf.GetType();
					// Only `Frame`, `Ring` and `OtherPerforatedPlane` are checked for the inner
					// boundary fitting inside the outer one. Every other type goes straight to
					// `UpdateDimensions`.
					if (type == typeof(Frame) | type == typeof(Ring) | type == typeof(OtherPerforatedPlane)) {
						// The stored boundary codes are rounded to integers before the check, for
						// example 2.0 becomes 2 for a circle.
						if (UtilityMod.CheckPerforatedDimensions(Convert.ToInt32(Math.Round(currentSurf.parameters[0])), Convert.ToInt32(Math.Round(currentSurf.parameters[1])), p1, p2, p3, p4)) {
							currentSurf.UpdateDimensions(p1, p2, p3, p4);
						} else {
							Interaction.MsgBox("Inner dimensions should be smaller than outer dimensions.", MsgBoxStyle.OkOnly, "Nope.");
						}
					} else {
						currentSurf.UpdateDimensions(p1, p2, p3, p4);
					}

					// The view is redrawn whether or not the dimension check passed.
					UtilityMod.frmObjectDesigner.frmGLObject.UpdateForm();
				} else {
					Interaction.MsgBox("Non numeric value entered", MsgBoxStyle.OkOnly, null);
				}
			}
		}
    }
}
