using System;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using OpenTK;
using simtradraw;

namespace simtra_gui
{
    /// <summary>
    /// Moves the checked objects together: each is shifted by (dx, dy, dz) and turned with the
    /// group about the z axis through the origin.
    /// </summary>
    [DesignerGenerated()]
    public partial class FormMoveGroup : Form
    {
        public FormMoveGroup()
        {
            Load += FormMoveGroup_Load;
            InitializeComponent();
        }

        private void FormMoveGroup_Load(object sender, EventArgs e)
        {
            foreach (SimtraObject obj in UtilityMod.listOfAllSimtraObjects)
                CLBoxObjects.Items.Add(obj.Name);
        }

        private void ButtonMove_Click(object sender, EventArgs e)
        {
            double dx, dy, dz, angle;
            if (!(double.TryParse(TBoxDx.Text, out dx) & double.TryParse(TBoxDy.Text, out dy) & double.TryParse(TBoxDz.Text, out dz) & double.TryParse(TBoxAngle.Text, out angle)))
            {
                Interaction.MsgBox("Non numeric value entered.", MsgBoxStyle.OkOnly, "Move group");
                return;
            }

            // A turn about the global z axis after the object's own z-y-z rotation only adds to
            // phi; the position turns with it, then the shift is added.
            Matrix4d rotation = Matrix4d.CreateRotationZ(Utility.deg2rad(angle));
            foreach (int index in CLBoxObjects.CheckedIndices)
            {
                SimtraObject obj = UtilityMod.listOfAllSimtraObjects[index];
                Vector3d position = Vector3d.TransformPosition(obj.Position, rotation);
                obj.X = position.X + dx;
                obj.Y = position.Y + dy;
                obj.Z = position.Z + dz;
                obj.Phi += angle;
                obj.updateVertices();
            }

            UtilityMod.frmConfig.UpdateForm();
            UtilityMod.frmOverview.UpdateForm();
            UtilityMod.frmGLSetup.UpdateForm();
            Close();
        }
    }
}
