using System.Collections.Generic;
using simtra_gui;
using simtradraw;
using Xunit;

namespace simtra_gui.Tests
{
    /// <summary>
    /// FormConfig splits UtilityMod's object list and sets UtilityMod's selection globals, so
    /// these tests share that state with any other test touching UtilityMod (same collection).
    /// The form is shown (DISPLAY needed): the tree only raises AfterSelect once it has a handle.
    /// </summary>
    [Collection("UtilityMod")]
    public class FormConfigTests
    {
        private static List<Surface> Plates(int count)
        {
            List<Surface> surfaces = new List<Surface>();
            for (int i = 0; i < count; i++)
                surfaces.Add(new Rectangle(0, 0, i, 0, 0, 0, 0.1, 0.1, "plate" + i));
            return surfaces;
        }

        // In list order: dummy, magnetron, chamber, dummy.
        private static SimtraObject dummyA, dummyB;
        private static Magnetron magnetron;
        private static VacuumChamber chamber;

        private static void FillObjectList()
        {
            dummyA = new SimtraObject("dummyA", 0, 0, 0, 0, 0, 0, Plates(1));
            magnetron = new Magnetron("magnetron", 0, 0, -0.1, 0, 0, 0, Plates(2));
            chamber = new VacuumChamber("chamber", 0, 0, 0, 0, 0, 0, Utility.createCuboidSurfaces(0.5, 0.5, 0.5),
                "cuboid", new double[] { 0.5, 0.5, 0.5 }, 300, 0.5, default(simtracalc.Elementfields));
            dummyB = new SimtraObject("dummyB", 0.25, -0.5, 0.125, 0, 0, 0, Plates(3));
            UtilityMod.listOfAllSimtraObjects.Clear();
            UtilityMod.listOfAllSimtraObjects.AddRange(new SimtraObject[] { dummyA, magnetron, chamber, dummyB });
        }

        [Fact]
        public void UpdateForm_SplitsObjectListAndFillsTree()
        {
            using (FormConfig form = new FormConfig())
            {
                // Left over from an earlier document: must not survive the split.
                UtilityMod.listOfDummyObjects.Add(new SimtraObject("stale", 0, 0, 0, 0, 0, 0, Plates(1)));
                FillObjectList();

                form.UpdateForm();

                Assert.Same(chamber, UtilityMod.vacuumChamber);
                Assert.Equal(new[] { magnetron }, UtilityMod.listOfMagnetrons);
                Assert.Equal(new[] { dummyA, dummyB }, UtilityMod.listOfDummyObjects);
                Assert.Equal(1, UtilityMod.numberOfActiveMagnetrons);
                Assert.Equal(2, UtilityMod.numberOfDummyObjects);
                Assert.Equal(1, UtilityMod.magnetronIndex);
                Assert.Equal(4, form.LBoxObjects.Items.Count);
                Assert.Equal(4, form.TreeView1.Nodes.Count);
                Assert.Equal("magnetron", form.TreeView1.Nodes[1].Text);
                Assert.Equal(new[] { 1, 2, chamber.getSurfaces.Count, 3 },
                    new[] { form.TreeView1.Nodes[0].Nodes.Count, form.TreeView1.Nodes[1].Nodes.Count, form.TreeView1.Nodes[2].Nodes.Count, form.TreeView1.Nodes[3].Nodes.Count });

                // Removing the chamber and the magnetron empties their slots on the next split.
                UtilityMod.listOfAllSimtraObjects.Remove(chamber);
                UtilityMod.listOfAllSimtraObjects.Remove(magnetron);
                form.UpdateObjectList();
                Assert.Null(UtilityMod.vacuumChamber);
                Assert.Empty(UtilityMod.listOfMagnetrons);
                Assert.Equal(0, UtilityMod.numberOfActiveMagnetrons);
                Assert.Equal(2, UtilityMod.numberOfDummyObjects);
            }
        }

        [Fact]
        public void SelectingNodes_SetsSelectionGlobalsPositionAndHighlight()
        {
            using (FormConfig form = new FormConfig())
            {
                form.Show();
                FillObjectList();
                form.UpdateForm();

                // An object node: the object, its surfaces, no surface; its position in the boxes
                // FormMain2 reads back on save.
                form.TreeView1.SelectedNode = form.TreeView1.Nodes[3];
                Assert.Same(dummyB, UtilityMod.selectedObject);
                Assert.Equal(3, UtilityMod.selectedObjectIndex);
                Assert.Same(dummyB.getSurfaces, UtilityMod.selectedObjectSurfaces);
                Assert.Null(UtilityMod.selectedSurface);
                Assert.Equal(-1, UtilityMod.selectedSurfaceIndex);
                Assert.Equal(new[] { 0.25, -0.5, 0.125 },
                    new[] { double.Parse(form.TBoxPosX.Text), double.Parse(form.TBoxPosY.Text), double.Parse(form.TboxPosZ.Text) });
                Assert.All(dummyB.getSurfaces, s => Assert.Equal(s.HighlightColor, s.Color));

                // A surface node: its object and that surface; the former object is kept as
                // previous and loses its highlight.
                form.TreeView1.SelectedNode = form.TreeView1.Nodes[1].Nodes[1];
                Assert.Same(magnetron, UtilityMod.selectedObject);
                Assert.Equal(1, UtilityMod.selectedObjectIndex);
                Assert.Same(magnetron.getSurfaces[1], UtilityMod.selectedSurface);
                Assert.Equal(1, UtilityMod.selectedSurfaceIndex);
                Assert.Same(dummyB, UtilityMod.previousObject);
                Assert.Equal(3, UtilityMod.previousObjectIndex);
                Assert.Equal(-0.1, double.Parse(form.TboxPosZ.Text));
                Assert.True(form.GBoxSurfaces.Visible);
                Assert.Equal(magnetron.getSurfaces[1].HighlightColor, magnetron.getSurfaces[1].Color);
                Assert.Equal(magnetron.getSurfaces[0].DefaultColor, magnetron.getSurfaces[0].Color);
                Assert.All(dummyB.getSurfaces, s => Assert.Equal(s.DefaultColor, s.Color));

                // The overview selects the magnetron through LBoxObjects, also after the tree
                // has selected another object since its last use.
                form.LBoxObjects.SelectedIndex = UtilityMod.magnetronIndex;
                form.TreeView1.SelectedNode = form.TreeView1.Nodes[2];
                form.LBoxObjects.SelectedIndex = UtilityMod.magnetronIndex;
                Assert.Same(magnetron, UtilityMod.selectedObject);
                Assert.Equal(1, UtilityMod.selectedObjectIndex);
                Assert.Same(chamber, UtilityMod.previousObject);
                Assert.False(form.GBoxSurfaces.Visible);
            }
        }
    }
}
