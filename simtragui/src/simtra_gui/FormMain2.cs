/*
 * Runs the main MDI window of the simulation program. It lays out the shared child windows
 * (configuration, overview, 3D setup and movement), handles the File, Object, View, Simulation,
 * Options and Help menus and the tool strip, and reads and writes input files. Nearly all document
 * state lives in static UtilityMod fields: the object and movement lists, currentSimtraFilename,
 * outputdir, log, vacuumChamber and selectedObject. The handlers here change those fields and then
 * push them to the views through UpdateForm calls. The Shown handler must run first, because it
 * lays out the children, resets the document, checks the number format, settles the code folder
 * and sets basepath and the recent-files path. A single run is saved by SaveInputFile, executed by
 * BackgroundWorker1 on a worker thread and timed by stopwatch1, and a thread-pool timer copies the
 * elapsed time to the tool strip each second; runs with movements go to a multiple-simulations
 * window instead.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

using System.IO;
using System.Text;
using simtracalc;
using simtra_gui.My;
using simtradraw;

namespace simtra_gui
{
    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public class FormMain2 : System.Windows.Forms.Form
    {

        /// <summary>
        /// Path of the XML file that MRUList reads and writes for the Recent menu. Every MRUList
        /// built in this form uses its value at that moment, so it must point into the final code
        /// folder before the File menu is first opened or a file is first saved.
        /// </summary>
        private string xmlfilepath;
        /// <summary>
        /// Times one single-simulation run. It is reset and started on the worker thread in DoWork,
        /// stopped on the UI thread in RunWorkerCompleted, and polled once a second by tick. While
        /// it is stopped, the runtime label keeps the last value written to it.
        /// </summary>
        private Stopwatch stopwatch1;
        /// <summary>
        /// Kept in a field so the timer stays referenced for the life of the form. A
        /// System.Threading.Timer that nothing refers to can be collected by the garbage collector,
        /// and then it stops ticking.
        /// </summary>
        private System.Threading.Timer elapTimer;

        /// <summary>
        /// The form's own events are attached first, then InitializeComponent builds every control.
        /// Each control's handlers are attached by its property setter at the moment
        /// InitializeComponent assigns it, not by explicit lines in this constructor.
        /// </summary>
        public FormMain2()
        {
            Load += FormMain2_Load;
            // Shown fires once, after the window is first displayed and after the Load handler's
            // sleep has ended. All startup work (child layout, the culture check, the folder
            // search and command-line input) therefore happens only once the main window is
            // visible.
            Shown += new EventHandler(FormMain2_shown);
            // FormClosing is raised from inside base.OnFormClosing in the override below.
            // FormMain2_FormClosing therefore runs before the quit confirmation, and it stops a
            // running animation even when the user then answers No.
            FormClosing += new FormClosingEventHandler(FormMain2_FormClosing);
            // The recent-files list path follows the code folder once the Shown handler has fixed
            // it.
            xmlfilepath = System.IO.Path.Combine(My.MySettings.Default.codefolder, "_recentfiles.xml");

            // Created before the timer below, because the first tick can fire immediately and
            // reads stopwatch1.IsRunning.
            stopwatch1 = new Stopwatch();
            // Ticks start at once and repeat every 1000 ms on a thread-pool thread. A tick does
            // nothing until stopwatch1 is running, so the label only moves while a simulation
            // runs.
            elapTimer = new System.Threading.Timer(tick, null, 0, 1000);
            // The controls exist only after this call. The timer started above cannot reach them
            // earlier, because tick does nothing until stopwatch1 runs, and stopwatch1 is started
            // only by the worker.
            InitializeComponent();
        }


        //Form overrides dispose to clean up the component list.
        [DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                // components is null when no designer component was put into the container, so the
                // check lets Dispose run in that case without an exception.
                if (disposing && components != null)
                {
                    components.Dispose();
                }
            }
            finally
            {
                // Called in finally so the form's own window resources are released even if
                // disposing the component container throws.
                base.Dispose(disposing);
            }
        }

        //Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;

        //NOTE: The following procedure is required by the Windows Form Designer
        //It can be modified using the Windows Form Designer.  
        //Do not modify it using the code editor.
        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(FormMain2));
            this.MenuStrip1 = new System.Windows.Forms.MenuStrip();
            this.FileToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.NewToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.OpenToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ToolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            this.SaveToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.SaveAsToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ToolStripSeparator2 = new System.Windows.Forms.ToolStripSeparator();
            this.RecentToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ExitToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ObjectToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.AddToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.VacuumChamberToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.MagnetronToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.DummyObjectToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ImportToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.DummyToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.MagnetronToolStripMenuItem1 = new System.Windows.Forms.ToolStripMenuItem();
            this.EditToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.DeleteToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.MoveGroupToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ViewToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ObjectConfigurationToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.OverviewToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.SetupToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.MovementToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.LogToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.SimulationToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.StartCurrentToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.TerminateCurrentToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.StartBatchToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.OptionsToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.HelpToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.AboutToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ManualsomeDayMaybeToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ToolStrip1 = new System.Windows.Forms.ToolStrip();
            this.ToolStripButtonNewFile = new System.Windows.Forms.ToolStripButton();
            this.ToolStripButtonOpenFile = new System.Windows.Forms.ToolStripButton();
            this.ToolStripSeparator3 = new System.Windows.Forms.ToolStripSeparator();
            this.ToolStripButtonSaveFile = new System.Windows.Forms.ToolStripButton();
            this.ToolStripButtonSaveFileAs = new System.Windows.Forms.ToolStripButton();
            this.ToolStripSeparator4 = new System.Windows.Forms.ToolStripSeparator();
            this.ToolStripButtonStartSim = new System.Windows.Forms.ToolStripButton();
            this.ToolStripProgressBar1 = new System.Windows.Forms.ToolStripProgressBar();
            this.ToolStripButtonCancelSim = new System.Windows.Forms.ToolStripButton();
            this.ToolStripLabelRuntime = new System.Windows.Forms.ToolStripLabel();
            this.ToolStripLabelStatus = new System.Windows.Forms.ToolStripLabel();
            this.ToolStripSeparator5 = new System.Windows.Forms.ToolStripSeparator();
            this.ToolStripLabel1 = new System.Windows.Forms.ToolStripLabel();
            this.TboxOutputFolder = new System.Windows.Forms.ToolStripTextBox();
            this.ToolStripButton1 = new System.Windows.Forms.ToolStripButton();
            this.BackgroundWorker1 = new System.ComponentModel.BackgroundWorker();
            this.DataCollectionToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.MenuStrip1.SuspendLayout();
            this.ToolStrip1.SuspendLayout();
            this.SuspendLayout();
            // 
            // MenuStrip1
            // 
            this.MenuStrip1.ImageScalingSize = new System.Drawing.Size(20, 20);
            this.MenuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.FileToolStripMenuItem,
            this.ObjectToolStripMenuItem,
            this.ViewToolStripMenuItem,
            this.SimulationToolStripMenuItem,
            this.OptionsToolStripMenuItem,
            this.HelpToolStripMenuItem});
            this.MenuStrip1.Location = new System.Drawing.Point(0, 0);
            this.MenuStrip1.Name = "MenuStrip1";
            this.MenuStrip1.Size = new System.Drawing.Size(1228, 28);
            this.MenuStrip1.TabIndex = 1;
            this.MenuStrip1.Text = "MenuStrip1";
            // 
            // FileToolStripMenuItem
            // 
            this.FileToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.NewToolStripMenuItem,
            this.OpenToolStripMenuItem,
            this.ToolStripSeparator1,
            this.SaveToolStripMenuItem,
            this.SaveAsToolStripMenuItem,
            this.ToolStripSeparator2,
            this.RecentToolStripMenuItem,
            this.ExitToolStripMenuItem});
            this.FileToolStripMenuItem.Name = "FileToolStripMenuItem";
            this.FileToolStripMenuItem.Size = new System.Drawing.Size(44, 24);
            this.FileToolStripMenuItem.Text = "File";
            // 
            // NewToolStripMenuItem
            // 
            this.NewToolStripMenuItem.Name = "NewToolStripMenuItem";
            this.NewToolStripMenuItem.ShortcutKeys = ((System.Windows.Forms.Keys)((System.Windows.Forms.Keys.Control | System.Windows.Forms.Keys.N)));
            this.NewToolStripMenuItem.Size = new System.Drawing.Size(208, 24);
            this.NewToolStripMenuItem.Text = "New";
            // 
            // OpenToolStripMenuItem
            // 
            this.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem";
            this.OpenToolStripMenuItem.ShortcutKeyDisplayString = "";
            this.OpenToolStripMenuItem.ShortcutKeys = ((System.Windows.Forms.Keys)((System.Windows.Forms.Keys.Control | System.Windows.Forms.Keys.O)));
            this.OpenToolStripMenuItem.Size = new System.Drawing.Size(208, 24);
            this.OpenToolStripMenuItem.Text = "Open";
            // 
            // ToolStripSeparator1
            // 
            this.ToolStripSeparator1.Name = "ToolStripSeparator1";
            this.ToolStripSeparator1.Size = new System.Drawing.Size(205, 6);
            // 
            // SaveToolStripMenuItem
            // 
            this.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem";
            this.SaveToolStripMenuItem.ShortcutKeys = ((System.Windows.Forms.Keys)((System.Windows.Forms.Keys.Control | System.Windows.Forms.Keys.S)));
            this.SaveToolStripMenuItem.Size = new System.Drawing.Size(208, 24);
            this.SaveToolStripMenuItem.Text = "Save";
            // 
            // SaveAsToolStripMenuItem
            // 
            this.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem";
            this.SaveAsToolStripMenuItem.Size = new System.Drawing.Size(208, 24);
            this.SaveAsToolStripMenuItem.Text = "Save as ...";
            // 
            // ToolStripSeparator2
            // 
            this.ToolStripSeparator2.Name = "ToolStripSeparator2";
            this.ToolStripSeparator2.Size = new System.Drawing.Size(205, 6);
            // 
            // RecentToolStripMenuItem
            // 
            this.RecentToolStripMenuItem.Name = "RecentToolStripMenuItem";
            this.RecentToolStripMenuItem.Size = new System.Drawing.Size(208, 24);
            this.RecentToolStripMenuItem.Text = "Recent";
            // 
            // ExitToolStripMenuItem
            // 
            this.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem";
            this.ExitToolStripMenuItem.ShortcutKeys = ((System.Windows.Forms.Keys)((System.Windows.Forms.Keys.Control | System.Windows.Forms.Keys.E)));
            this.ExitToolStripMenuItem.Size = new System.Drawing.Size(208, 24);
            this.ExitToolStripMenuItem.Text = "Exit SIMTRA";
            // 
            // ObjectToolStripMenuItem
            // 
            this.ObjectToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.AddToolStripMenuItem,
            this.ImportToolStripMenuItem,
            this.EditToolStripMenuItem,
            this.DeleteToolStripMenuItem,
            this.MoveGroupToolStripMenuItem});
            this.ObjectToolStripMenuItem.Name = "ObjectToolStripMenuItem";
            this.ObjectToolStripMenuItem.Size = new System.Drawing.Size(65, 24);
            this.ObjectToolStripMenuItem.Text = "Object";
            // 
            // AddToolStripMenuItem
            // 
            this.AddToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.VacuumChamberToolStripMenuItem,
            this.MagnetronToolStripMenuItem,
            this.DummyObjectToolStripMenuItem});
            this.AddToolStripMenuItem.Name = "AddToolStripMenuItem";
            this.AddToolStripMenuItem.Size = new System.Drawing.Size(181, 24);
            this.AddToolStripMenuItem.Text = "New";
            // 
            // VacuumChamberToolStripMenuItem
            // 
            this.VacuumChamberToolStripMenuItem.Name = "VacuumChamberToolStripMenuItem";
            this.VacuumChamberToolStripMenuItem.Size = new System.Drawing.Size(193, 24);
            this.VacuumChamberToolStripMenuItem.Text = "Vacuum chamber";
            // 
            // MagnetronToolStripMenuItem
            // 
            this.MagnetronToolStripMenuItem.Name = "MagnetronToolStripMenuItem";
            this.MagnetronToolStripMenuItem.Size = new System.Drawing.Size(193, 24);
            this.MagnetronToolStripMenuItem.Text = "Magnetron";
            // 
            // DummyObjectToolStripMenuItem
            // 
            this.DummyObjectToolStripMenuItem.Name = "DummyObjectToolStripMenuItem";
            this.DummyObjectToolStripMenuItem.Size = new System.Drawing.Size(193, 24);
            this.DummyObjectToolStripMenuItem.Text = "Dummy object";
            // 
            // ImportToolStripMenuItem
            // 
            this.ImportToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.DummyToolStripMenuItem,
            this.MagnetronToolStripMenuItem1});
            this.ImportToolStripMenuItem.Name = "ImportToolStripMenuItem";
            this.ImportToolStripMenuItem.Size = new System.Drawing.Size(181, 24);
            this.ImportToolStripMenuItem.Text = "Import";
            // 
            // DummyToolStripMenuItem
            // 
            this.DummyToolStripMenuItem.Name = "DummyToolStripMenuItem";
            this.DummyToolStripMenuItem.Size = new System.Drawing.Size(151, 24);
            this.DummyToolStripMenuItem.Text = "Dummy";
            // 
            // MagnetronToolStripMenuItem1
            // 
            this.MagnetronToolStripMenuItem1.Name = "MagnetronToolStripMenuItem1";
            this.MagnetronToolStripMenuItem1.Size = new System.Drawing.Size(151, 24);
            this.MagnetronToolStripMenuItem1.Text = "Magnetron";
            // 
            // EditToolStripMenuItem
            // 
            this.EditToolStripMenuItem.Name = "EditToolStripMenuItem";
            this.EditToolStripMenuItem.Size = new System.Drawing.Size(181, 24);
            this.EditToolStripMenuItem.Text = "Edit selected";
            // 
            // DeleteToolStripMenuItem
            // 
            this.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem";
            this.DeleteToolStripMenuItem.Size = new System.Drawing.Size(181, 24);
            this.DeleteToolStripMenuItem.Text = "Delete selected";
            // 
            // MoveGroupToolStripMenuItem
            // 
            this.MoveGroupToolStripMenuItem.Name = "MoveGroupToolStripMenuItem";
            this.MoveGroupToolStripMenuItem.Size = new System.Drawing.Size(181, 24);
            this.MoveGroupToolStripMenuItem.Text = "Move group";
            // 
            // ViewToolStripMenuItem
            // 
            this.ViewToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.ObjectConfigurationToolStripMenuItem,
            this.OverviewToolStripMenuItem,
            this.SetupToolStripMenuItem,
            this.MovementToolStripMenuItem,
            this.LogToolStripMenuItem});
            this.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem";
            this.ViewToolStripMenuItem.Size = new System.Drawing.Size(53, 24);
            this.ViewToolStripMenuItem.Text = "View";
            // 
            // ObjectConfigurationToolStripMenuItem
            // 
            this.ObjectConfigurationToolStripMenuItem.Name = "ObjectConfigurationToolStripMenuItem";
            this.ObjectConfigurationToolStripMenuItem.Size = new System.Drawing.Size(215, 24);
            this.ObjectConfigurationToolStripMenuItem.Text = "Object configuration";
            // 
            // OverviewToolStripMenuItem
            // 
            this.OverviewToolStripMenuItem.Name = "OverviewToolStripMenuItem";
            this.OverviewToolStripMenuItem.Size = new System.Drawing.Size(215, 24);
            this.OverviewToolStripMenuItem.Text = "Overview";
            // 
            // SetupToolStripMenuItem
            // 
            this.SetupToolStripMenuItem.Name = "SetupToolStripMenuItem";
            this.SetupToolStripMenuItem.Size = new System.Drawing.Size(215, 24);
            this.SetupToolStripMenuItem.Text = "Setup";
            // 
            // MovementToolStripMenuItem
            // 
            this.MovementToolStripMenuItem.Name = "MovementToolStripMenuItem";
            this.MovementToolStripMenuItem.Size = new System.Drawing.Size(215, 24);
            this.MovementToolStripMenuItem.Text = "Movement";
            this.MovementToolStripMenuItem.Visible = false;
            // 
            // LogToolStripMenuItem
            // 
            this.LogToolStripMenuItem.Name = "LogToolStripMenuItem";
            this.LogToolStripMenuItem.Size = new System.Drawing.Size(215, 24);
            this.LogToolStripMenuItem.Text = "Log";
            // 
            // SimulationToolStripMenuItem
            // 
            this.SimulationToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.StartCurrentToolStripMenuItem,
            this.TerminateCurrentToolStripMenuItem,
            this.StartBatchToolStripMenuItem});
            this.SimulationToolStripMenuItem.Name = "SimulationToolStripMenuItem";
            this.SimulationToolStripMenuItem.Size = new System.Drawing.Size(92, 24);
            this.SimulationToolStripMenuItem.Text = "Simulation";
            // 
            // StartCurrentToolStripMenuItem
            // 
            this.StartCurrentToolStripMenuItem.Name = "StartCurrentToolStripMenuItem";
            this.StartCurrentToolStripMenuItem.ShortcutKeys = ((System.Windows.Forms.Keys)((System.Windows.Forms.Keys.Control | System.Windows.Forms.Keys.R)));
            this.StartCurrentToolStripMenuItem.Size = new System.Drawing.Size(245, 24);
            this.StartCurrentToolStripMenuItem.Text = "Start current";
            // 
            // TerminateCurrentToolStripMenuItem
            // 
            this.TerminateCurrentToolStripMenuItem.Name = "TerminateCurrentToolStripMenuItem";
            this.TerminateCurrentToolStripMenuItem.ShortcutKeys = ((System.Windows.Forms.Keys)((System.Windows.Forms.Keys.Control | System.Windows.Forms.Keys.T)));
            this.TerminateCurrentToolStripMenuItem.Size = new System.Drawing.Size(245, 24);
            this.TerminateCurrentToolStripMenuItem.Text = "Terminate current";
            // 
            // StartBatchToolStripMenuItem
            // 
            this.StartBatchToolStripMenuItem.Name = "StartBatchToolStripMenuItem";
            this.StartBatchToolStripMenuItem.Size = new System.Drawing.Size(245, 24);
            this.StartBatchToolStripMenuItem.Text = "Start multiple";
            // 
            // OptionsToolStripMenuItem
            // 
            this.OptionsToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.DataCollectionToolStripMenuItem});
            this.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem";
            this.OptionsToolStripMenuItem.Size = new System.Drawing.Size(73, 24);
            this.OptionsToolStripMenuItem.Text = "Options";
            // 
            // HelpToolStripMenuItem
            // 
            this.HelpToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.AboutToolStripMenuItem,
            this.ManualsomeDayMaybeToolStripMenuItem});
            this.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem";
            this.HelpToolStripMenuItem.Size = new System.Drawing.Size(57, 24);
            this.HelpToolStripMenuItem.Text = "Help!";
            // 
            // AboutToolStripMenuItem
            // 
            this.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem";
            this.AboutToolStripMenuItem.Size = new System.Drawing.Size(127, 24);
            this.AboutToolStripMenuItem.Text = "About";
            // 
            // ManualsomeDayMaybeToolStripMenuItem
            // 
            this.ManualsomeDayMaybeToolStripMenuItem.Name = "ManualsomeDayMaybeToolStripMenuItem";
            this.ManualsomeDayMaybeToolStripMenuItem.Size = new System.Drawing.Size(127, 24);
            this.ManualsomeDayMaybeToolStripMenuItem.Text = "Manual";
            // 
            // ToolStrip1
            // 
            this.ToolStrip1.ImageScalingSize = new System.Drawing.Size(20, 20);
            this.ToolStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.ToolStripButtonNewFile,
            this.ToolStripButtonOpenFile,
            this.ToolStripSeparator3,
            this.ToolStripButtonSaveFile,
            this.ToolStripButtonSaveFileAs,
            this.ToolStripSeparator4,
            this.ToolStripButtonStartSim,
            this.ToolStripProgressBar1,
            this.ToolStripButtonCancelSim,
            this.ToolStripLabelRuntime,
            this.ToolStripLabelStatus,
            this.ToolStripSeparator5,
            this.ToolStripLabel1,
            this.TboxOutputFolder,
            this.ToolStripButton1});
            this.ToolStrip1.Location = new System.Drawing.Point(0, 28);
            this.ToolStrip1.Name = "ToolStrip1";
            this.ToolStrip1.Size = new System.Drawing.Size(1228, 27);
            this.ToolStrip1.TabIndex = 3;
            this.ToolStrip1.Text = "ToolStrip1";
            // 
            // ToolStripButtonNewFile
            // 
            this.ToolStripButtonNewFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.ToolStripButtonNewFile.Image = ((System.Drawing.Image)(resources.GetObject("ToolStripButtonNewFile.Image")));
            this.ToolStripButtonNewFile.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.ToolStripButtonNewFile.Name = "ToolStripButtonNewFile";
            this.ToolStripButtonNewFile.Size = new System.Drawing.Size(24, 24);
            this.ToolStripButtonNewFile.Text = "New file";
            this.ToolStripButtonNewFile.ToolTipText = "New file (ctrl + N)";
            // 
            // ToolStripButtonOpenFile
            // 
            this.ToolStripButtonOpenFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.ToolStripButtonOpenFile.Image = ((System.Drawing.Image)(resources.GetObject("ToolStripButtonOpenFile.Image")));
            this.ToolStripButtonOpenFile.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.ToolStripButtonOpenFile.Name = "ToolStripButtonOpenFile";
            this.ToolStripButtonOpenFile.Size = new System.Drawing.Size(24, 24);
            this.ToolStripButtonOpenFile.Text = "ToolStripButton2";
            this.ToolStripButtonOpenFile.ToolTipText = "Open file (Ctrl + O)";
            // 
            // ToolStripSeparator3
            // 
            this.ToolStripSeparator3.Name = "ToolStripSeparator3";
            this.ToolStripSeparator3.Size = new System.Drawing.Size(6, 27);
            // 
            // ToolStripButtonSaveFile
            // 
            this.ToolStripButtonSaveFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.ToolStripButtonSaveFile.Image = ((System.Drawing.Image)(resources.GetObject("ToolStripButtonSaveFile.Image")));
            this.ToolStripButtonSaveFile.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.ToolStripButtonSaveFile.Name = "ToolStripButtonSaveFile";
            this.ToolStripButtonSaveFile.Size = new System.Drawing.Size(24, 24);
            this.ToolStripButtonSaveFile.Text = "Save file";
            this.ToolStripButtonSaveFile.ToolTipText = "Save file (ctrl + S)";
            // 
            // ToolStripButtonSaveFileAs
            // 
            this.ToolStripButtonSaveFileAs.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.ToolStripButtonSaveFileAs.Image = ((System.Drawing.Image)(resources.GetObject("ToolStripButtonSaveFileAs.Image")));
            this.ToolStripButtonSaveFileAs.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.ToolStripButtonSaveFileAs.Name = "ToolStripButtonSaveFileAs";
            this.ToolStripButtonSaveFileAs.Size = new System.Drawing.Size(24, 24);
            this.ToolStripButtonSaveFileAs.Text = "Save file as...";
            // 
            // ToolStripSeparator4
            // 
            this.ToolStripSeparator4.Name = "ToolStripSeparator4";
            this.ToolStripSeparator4.Size = new System.Drawing.Size(6, 27);
            // 
            // ToolStripButtonStartSim
            // 
            this.ToolStripButtonStartSim.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.ToolStripButtonStartSim.Image = ((System.Drawing.Image)(resources.GetObject("ToolStripButtonStartSim.Image")));
            this.ToolStripButtonStartSim.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.ToolStripButtonStartSim.Name = "ToolStripButtonStartSim";
            this.ToolStripButtonStartSim.Size = new System.Drawing.Size(24, 24);
            this.ToolStripButtonStartSim.Text = "Start current simulation";
            this.ToolStripButtonStartSim.ToolTipText = "Start current simulation (ctrl + R)";
            // 
            // ToolStripProgressBar1
            // 
            this.ToolStripProgressBar1.Name = "ToolStripProgressBar1";
            this.ToolStripProgressBar1.Size = new System.Drawing.Size(200, 24);
            // 
            // ToolStripButtonCancelSim
            // 
            this.ToolStripButtonCancelSim.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.ToolStripButtonCancelSim.Image = ((System.Drawing.Image)(resources.GetObject("ToolStripButtonCancelSim.Image")));
            this.ToolStripButtonCancelSim.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.ToolStripButtonCancelSim.Name = "ToolStripButtonCancelSim";
            this.ToolStripButtonCancelSim.Size = new System.Drawing.Size(24, 24);
            this.ToolStripButtonCancelSim.Text = "Terminate current simulation (ctrl + T)";
            // 
            // ToolStripLabelRuntime
            // 
            this.ToolStripLabelRuntime.Name = "ToolStripLabelRuntime";
            this.ToolStripLabelRuntime.Size = new System.Drawing.Size(118, 24);
            this.ToolStripLabelRuntime.Text = "00d:00h:00m:00s";
            // 
            // ToolStripLabelStatus
            // 
            this.ToolStripLabelStatus.Name = "ToolStripLabelStatus";
            this.ToolStripLabelStatus.Size = new System.Drawing.Size(77, 24);
            this.ToolStripLabelStatus.Text = "< Status >";
            // 
            // ToolStripSeparator5
            // 
            this.ToolStripSeparator5.Name = "ToolStripSeparator5";
            this.ToolStripSeparator5.Size = new System.Drawing.Size(6, 27);
            // 
            // ToolStripLabel1
            // 
            this.ToolStripLabel1.Name = "ToolStripLabel1";
            this.ToolStripLabel1.Size = new System.Drawing.Size(102, 24);
            this.ToolStripLabel1.Text = "Output folder:";
            // 
            // TboxOutputFolder
            // 
            this.TboxOutputFolder.Name = "TboxOutputFolder";
            this.TboxOutputFolder.Size = new System.Drawing.Size(500, 27);
            // 
            // ToolStripButton1
            // 
            this.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.ToolStripButton1.Image = global::simtra_gui.My.Resources.Resources.folder_search;
            this.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.ToolStripButton1.Name = "ToolStripButton1";
            this.ToolStripButton1.Size = new System.Drawing.Size(24, 24);
            this.ToolStripButton1.Text = "Browse to output folder";
            // 
            // BackgroundWorker1
            // 
            this.BackgroundWorker1.WorkerReportsProgress = true;
            this.BackgroundWorker1.WorkerSupportsCancellation = true;
            // 
            // DataCollectionToolStripMenuItem
            // 
            this.DataCollectionToolStripMenuItem.Name = "DataCollectionToolStripMenuItem";
            this.DataCollectionToolStripMenuItem.Size = new System.Drawing.Size(179, 24);
            this.DataCollectionToolStripMenuItem.Text = "Data collection";
            // 
            // FormMain2
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(8.0F, 16.0F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(1228, 485);
            this.Controls.Add(this.ToolStrip1);
            this.Controls.Add(this.MenuStrip1);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.IsMdiContainer = true;
            this.MainMenuStrip = this.MenuStrip1;
            this.Name = "FormMain2";
            this.Text = "SIMTRA: Simulation of Metal Transport";
            this.MenuStrip1.ResumeLayout(false);
            this.MenuStrip1.PerformLayout();
            this.ToolStrip1.ResumeLayout(false);
            this.ToolStrip1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }
        internal virtual MenuStrip MenuStrip1
        {
            get
            {
                return _MenuStrip1;
            }
            // Synchronized makes each setter lock on the form instance. Two threads that assign
            // the same control property cannot interleave the detach and attach steps, though
            // normally only InitializeComponent on the UI thread assigns these properties.
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _MenuStrip1 = value;
            }
        }
        private MenuStrip _MenuStrip1;
        internal virtual ToolStripMenuItem FileToolStripMenuItem
        {
            get
            {
                return _FileToolStripMenuItem;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // Every event-wired property follows this pattern. Handlers come off the old
                // control before the field is replaced and go onto the new one after, so a control
                // is never wired twice. A null value leaves the field with no handlers.
                var eventHandler1 = new EventHandler(FileToolStripMenuItem_DropDownOpening);
                // The two handlers work as a pair. DropDownOpening fills the Recent submenu and
                // DropDownClosed empties it again, so wiring only one would leave items piling up
                // on every opening or never appearing.
                var eventHandler2 = new EventHandler(FileToolStripMenuItem_DropDownClosed);

                var ToolStripMenuItem1 = _FileToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                {
                    // Removing with a newly built delegate still detaches the one added earlier,
                    // because delegates compare equal when they name the same method on the same
                    // target object.
                    ToolStripMenuItem1.DropDownOpening -= eventHandler1;
                    ToolStripMenuItem1.DropDownClosed -= eventHandler2;
                }

                _FileToolStripMenuItem = value;

                ToolStripMenuItem1 = _FileToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                {
                    ToolStripMenuItem1.DropDownOpening += eventHandler1;
                    ToolStripMenuItem1.DropDownClosed += eventHandler2;
                }
            }
        }
        private ToolStripMenuItem _FileToolStripMenuItem;
        internal virtual ToolStripMenuItem NewToolStripMenuItem
        {
            get
            {
                return _NewToolStripMenuItem;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // Ctrl+N, set in InitializeComponent, fires this item. The New tool strip button
                // reaches the same confirmation and reset through its own handler.
                var eventHandler = new EventHandler(NewToolStripMenuItem_Click);

                var ToolStripMenuItem1 = _NewToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click -= eventHandler;

                _NewToolStripMenuItem = value;

                ToolStripMenuItem1 = _NewToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click += eventHandler;
            }
        }
        private ToolStripMenuItem _NewToolStripMenuItem;
        internal virtual ToolStripMenuItem OpenToolStripMenuItem
        {
            get
            {
                return _OpenToolStripMenuItem;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(OpenToolStripMenuItem_Click);

                var ToolStripMenuItem1 = _OpenToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click -= eventHandler;

                _OpenToolStripMenuItem = value;

                ToolStripMenuItem1 = _OpenToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click += eventHandler;
            }
        }
        private ToolStripMenuItem _OpenToolStripMenuItem;
        internal virtual ToolStripMenuItem SaveToolStripMenuItem
        {
            get
            {
                return _SaveToolStripMenuItem;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(SaveToolStripMenuItem_Click);

                var ToolStripMenuItem1 = _SaveToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click -= eventHandler;

                _SaveToolStripMenuItem = value;

                ToolStripMenuItem1 = _SaveToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click += eventHandler;
            }
        }
        private ToolStripMenuItem _SaveToolStripMenuItem;
        internal virtual ToolStripMenuItem SaveAsToolStripMenuItem
        {
            get
            {
                return _SaveAsToolStripMenuItem;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(SaveAsToolStripMenuItem_Click);

                var ToolStripMenuItem1 = _SaveAsToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click -= eventHandler;

                _SaveAsToolStripMenuItem = value;

                ToolStripMenuItem1 = _SaveAsToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click += eventHandler;
            }
        }
        private ToolStripMenuItem _SaveAsToolStripMenuItem;
        internal virtual ToolStripMenuItem ExitToolStripMenuItem
        {
            get
            {
                return _ExitToolStripMenuItem;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(ExitToolStripMenuItem_Click);

                var ToolStripMenuItem1 = _ExitToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click -= eventHandler;

                _ExitToolStripMenuItem = value;

                ToolStripMenuItem1 = _ExitToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click += eventHandler;
            }
        }
        private ToolStripMenuItem _ExitToolStripMenuItem;
        internal virtual ToolStripMenuItem ObjectToolStripMenuItem
        {
            get
            {
                return _ObjectToolStripMenuItem;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // The top-level Object menu has no handler of its own. Its sub-items carry the
                // actions, so this setter only stores the item.
                _ObjectToolStripMenuItem = value;
            }
        }
        private ToolStripMenuItem _ObjectToolStripMenuItem;
        internal virtual ToolStripMenuItem AddToolStripMenuItem
        {
            get
            {
                return _AddToolStripMenuItem;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _AddToolStripMenuItem = value;
            }
        }
        private ToolStripMenuItem _AddToolStripMenuItem;
        internal virtual ToolStripMenuItem VacuumChamberToolStripMenuItem
        {
            get
            {
                return _VacuumChamberToolStripMenuItem;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // The vacuum chamber item opens a modal dialog. The dummy object and magnetron
                // items below open the object designer without blocking instead, and they disable
                // the rest of the window themselves.
                var eventHandler = new EventHandler(VacuumChamberToolStripMenuItem_Click);

                var ToolStripMenuItem1 = _VacuumChamberToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click -= eventHandler;

                _VacuumChamberToolStripMenuItem = value;

                ToolStripMenuItem1 = _VacuumChamberToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click += eventHandler;
            }
        }
        private ToolStripMenuItem _VacuumChamberToolStripMenuItem;
        internal virtual ToolStripMenuItem MagnetronToolStripMenuItem
        {
            get
            {
                return _MagnetronToolStripMenuItem;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(MagnetronToolStripMenuItem_Click);

                var ToolStripMenuItem1 = _MagnetronToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click -= eventHandler;

                _MagnetronToolStripMenuItem = value;

                ToolStripMenuItem1 = _MagnetronToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click += eventHandler;
            }
        }
        private ToolStripMenuItem _MagnetronToolStripMenuItem;
        internal virtual ToolStripMenuItem DummyObjectToolStripMenuItem
        {
            get
            {
                return _DummyObjectToolStripMenuItem;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(DummyObjectToolStripMenuItem_Click);

                var ToolStripMenuItem1 = _DummyObjectToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click -= eventHandler;

                _DummyObjectToolStripMenuItem = value;

                ToolStripMenuItem1 = _DummyObjectToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click += eventHandler;
            }
        }
        private ToolStripMenuItem _DummyObjectToolStripMenuItem;
        internal virtual ToolStripMenuItem EditToolStripMenuItem
        {
            get
            {
                return _EditToolStripMenuItem;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(EditToolStripMenuItem_Click);

                var ToolStripMenuItem1 = _EditToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click -= eventHandler;

                _EditToolStripMenuItem = value;

                ToolStripMenuItem1 = _EditToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click += eventHandler;
            }
        }
        private ToolStripMenuItem _EditToolStripMenuItem;
        internal virtual ToolStripMenuItem DeleteToolStripMenuItem
        {
            get
            {
                return _DeleteToolStripMenuItem;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(DeleteToolStripMenuItem_Click);

                var ToolStripMenuItem1 = _DeleteToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click -= eventHandler;

                _DeleteToolStripMenuItem = value;

                ToolStripMenuItem1 = _DeleteToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click += eventHandler;
            }
        }
        private ToolStripMenuItem _DeleteToolStripMenuItem;
        internal virtual ToolStripMenuItem ViewToolStripMenuItem
        {
            get
            {
                return _ViewToolStripMenuItem;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _ViewToolStripMenuItem = value;
            }
        }
        private ToolStripMenuItem _ViewToolStripMenuItem;
        internal virtual ToolStripMenuItem ObjectConfigurationToolStripMenuItem
        {
            get
            {
                return _ObjectConfigurationToolStripMenuItem;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(ObjectConfigurationToolStripMenuItem_Click);

                var ToolStripMenuItem1 = _ObjectConfigurationToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click -= eventHandler;

                _ObjectConfigurationToolStripMenuItem = value;

                ToolStripMenuItem1 = _ObjectConfigurationToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click += eventHandler;
            }
        }
        private ToolStripMenuItem _ObjectConfigurationToolStripMenuItem;
        internal virtual ToolStripMenuItem OverviewToolStripMenuItem
        {
            get
            {
                return _OverviewToolStripMenuItem;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(OverviewToolStripMenuItem_Click);

                var ToolStripMenuItem1 = _OverviewToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click -= eventHandler;

                _OverviewToolStripMenuItem = value;

                ToolStripMenuItem1 = _OverviewToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click += eventHandler;
            }
        }
        private ToolStripMenuItem _OverviewToolStripMenuItem;
        internal virtual ToolStripSeparator ToolStripSeparator1
        {
            get
            {
                return _ToolStripSeparator1;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _ToolStripSeparator1 = value;
            }
        }
        private ToolStripSeparator _ToolStripSeparator1;
        internal virtual ToolStripSeparator ToolStripSeparator2
        {
            get
            {
                return _ToolStripSeparator2;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _ToolStripSeparator2 = value;
            }
        }
        private ToolStripSeparator _ToolStripSeparator2;
        internal virtual ToolStripMenuItem SetupToolStripMenuItem
        {
            get
            {
                return _SetupToolStripMenuItem;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(SetupToolStripMenuItem_Click);

                var ToolStripMenuItem1 = _SetupToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click -= eventHandler;

                _SetupToolStripMenuItem = value;

                ToolStripMenuItem1 = _SetupToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click += eventHandler;
            }
        }
        private ToolStripMenuItem _SetupToolStripMenuItem;
        internal virtual ToolStripMenuItem MovementToolStripMenuItem
        {
            get
            {
                return _MovementToolStripMenuItem;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // This item is hidden in InitializeComponent and made visible only at the end of
                // the Shown handler. Its Click handler therefore cannot fire before the movement
                // window has been sized and placed.
                var eventHandler = new EventHandler(MovementToolStripMenuItem_Click);

                var ToolStripMenuItem1 = _MovementToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click -= eventHandler;

                _MovementToolStripMenuItem = value;

                ToolStripMenuItem1 = _MovementToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click += eventHandler;
            }
        }
        private ToolStripMenuItem _MovementToolStripMenuItem;
        internal virtual ToolStripMenuItem SimulationToolStripMenuItem
        {
            get
            {
                return _SimulationToolStripMenuItem;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _SimulationToolStripMenuItem = value;
            }
        }
        private ToolStripMenuItem _SimulationToolStripMenuItem;
        internal virtual ToolStripMenuItem StartCurrentToolStripMenuItem
        {
            get
            {
                return _StartCurrentToolStripMenuItem;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(StartCurrentToolStripMenuItem_Click);

                var ToolStripMenuItem1 = _StartCurrentToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click -= eventHandler;

                _StartCurrentToolStripMenuItem = value;

                ToolStripMenuItem1 = _StartCurrentToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click += eventHandler;
            }
        }
        private ToolStripMenuItem _StartCurrentToolStripMenuItem;
        internal virtual ToolStripMenuItem StartBatchToolStripMenuItem
        {
            get
            {
                return _StartBatchToolStripMenuItem;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // Start multiple opens an empty batch window. Starting the current setup when it
                // has movements takes a different path, which passes step files to a new batch
                // window and starts it.
                var eventHandler = new EventHandler(StartBatchToolStripMenuItem_Click);

                var ToolStripMenuItem1 = _StartBatchToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click -= eventHandler;

                _StartBatchToolStripMenuItem = value;

                ToolStripMenuItem1 = _StartBatchToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click += eventHandler;
            }
        }
        private ToolStripMenuItem _StartBatchToolStripMenuItem;
        internal virtual ToolStripMenuItem HelpToolStripMenuItem
        {
            get
            {
                return _HelpToolStripMenuItem;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _HelpToolStripMenuItem = value;
            }
        }
        private ToolStripMenuItem _HelpToolStripMenuItem;
        internal virtual ToolStripMenuItem AboutToolStripMenuItem
        {
            get
            {
                return _AboutToolStripMenuItem;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(AboutToolStripMenuItem_Click);

                var ToolStripMenuItem1 = _AboutToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click -= eventHandler;

                _AboutToolStripMenuItem = value;

                ToolStripMenuItem1 = _AboutToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click += eventHandler;
            }
        }
        private ToolStripMenuItem _AboutToolStripMenuItem;
        internal virtual ToolStripMenuItem ManualsomeDayMaybeToolStripMenuItem
        {
            get
            {
                return _ManualsomeDayMaybeToolStripMenuItem;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(ManualsomeDayMaybeToolStripMenuItem_Click);

                var ToolStripMenuItem1 = _ManualsomeDayMaybeToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click -= eventHandler;

                _ManualsomeDayMaybeToolStripMenuItem = value;

                ToolStripMenuItem1 = _ManualsomeDayMaybeToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click += eventHandler;
            }
        }
        private ToolStripMenuItem _ManualsomeDayMaybeToolStripMenuItem;
        internal virtual ToolStrip ToolStrip1
        {
            get
            {
                return _ToolStrip1;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _ToolStrip1 = value;
            }
        }
        private ToolStrip _ToolStrip1;
        internal virtual ToolStripButton ToolStripButtonNewFile
        {
            get
            {
                return _ToolStripButtonNewFile;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(ToolStripButtonNewFile_Click);

                var ToolStripButton1 = _ToolStripButtonNewFile;

                if (ToolStripButton1 != null)
                    ToolStripButton1.Click -= eventHandler;

                _ToolStripButtonNewFile = value;

                ToolStripButton1 = _ToolStripButtonNewFile;

                if (ToolStripButton1 != null)
                    ToolStripButton1.Click += eventHandler;
            }
        }
        private ToolStripButton _ToolStripButtonNewFile;
        internal virtual ToolStripButton ToolStripButtonOpenFile
        {
            get
            {
                return _ToolStripButtonOpenFile;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(ToolStripButtonOpenFile_Click);

                var ToolStripButton1 = _ToolStripButtonOpenFile;

                if (ToolStripButton1 != null)
                    ToolStripButton1.Click -= eventHandler;

                _ToolStripButtonOpenFile = value;

                ToolStripButton1 = _ToolStripButtonOpenFile;

                if (ToolStripButton1 != null)
                    ToolStripButton1.Click += eventHandler;
            }
        }
        private ToolStripButton _ToolStripButtonOpenFile;
        internal virtual ToolStripSeparator ToolStripSeparator3
        {
            get
            {
                return _ToolStripSeparator3;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _ToolStripSeparator3 = value;
            }
        }
        private ToolStripSeparator _ToolStripSeparator3;
        internal virtual ToolStripButton ToolStripButtonSaveFile
        {
            get
            {
                return _ToolStripButtonSaveFile;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(ToolStripButtonSaveFile_Click);

                var ToolStripButton1 = _ToolStripButtonSaveFile;

                if (ToolStripButton1 != null)
                    ToolStripButton1.Click -= eventHandler;

                _ToolStripButtonSaveFile = value;

                ToolStripButton1 = _ToolStripButtonSaveFile;

                if (ToolStripButton1 != null)
                    ToolStripButton1.Click += eventHandler;
            }
        }
        private ToolStripButton _ToolStripButtonSaveFile;
        internal virtual ToolStripButton ToolStripButtonSaveFileAs
        {
            get
            {
                return _ToolStripButtonSaveFileAs;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(ToolStripButtonSaveFileAs_Click);

                var ToolStripButton1 = _ToolStripButtonSaveFileAs;

                if (ToolStripButton1 != null)
                    ToolStripButton1.Click -= eventHandler;

                _ToolStripButtonSaveFileAs = value;

                ToolStripButton1 = _ToolStripButtonSaveFileAs;

                if (ToolStripButton1 != null)
                    ToolStripButton1.Click += eventHandler;
            }
        }
        private ToolStripButton _ToolStripButtonSaveFileAs;
        internal virtual ToolStripSeparator ToolStripSeparator4
        {
            get
            {
                return _ToolStripSeparator4;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _ToolStripSeparator4 = value;
            }
        }
        private ToolStripSeparator _ToolStripSeparator4;
        internal virtual ToolStripButton ToolStripButtonStartSim
        {
            get
            {
                return _ToolStripButtonStartSim;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(ToolStripButtonStartSim_Click);

                var ToolStripButton1 = _ToolStripButtonStartSim;

                if (ToolStripButton1 != null)
                    ToolStripButton1.Click -= eventHandler;

                _ToolStripButtonStartSim = value;

                ToolStripButton1 = _ToolStripButtonStartSim;

                if (ToolStripButton1 != null)
                    ToolStripButton1.Click += eventHandler;
            }
        }
        private ToolStripButton _ToolStripButtonStartSim;
        internal virtual ToolStripProgressBar ToolStripProgressBar1
        {
            get
            {
                return _ToolStripProgressBar1;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _ToolStripProgressBar1 = value;
            }
        }
        private ToolStripProgressBar _ToolStripProgressBar1;
        internal virtual ToolStripButton ToolStripButtonCancelSim
        {
            get
            {
                return _ToolStripButtonCancelSim;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(ToolStripButtonCancelSim_Click);

                var ToolStripButton1 = _ToolStripButtonCancelSim;

                if (ToolStripButton1 != null)
                    ToolStripButton1.Click -= eventHandler;

                _ToolStripButtonCancelSim = value;

                ToolStripButton1 = _ToolStripButtonCancelSim;

                if (ToolStripButton1 != null)
                    ToolStripButton1.Click += eventHandler;
            }
        }
        private ToolStripButton _ToolStripButtonCancelSim;
        internal virtual ToolStripLabel ToolStripLabelRuntime
        {
            get
            {
                return _ToolStripLabelRuntime;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _ToolStripLabelRuntime = value;
            }
        }
        private ToolStripLabel _ToolStripLabelRuntime;
        internal virtual ToolStripLabel ToolStripLabelStatus
        {
            get
            {
                return _ToolStripLabelStatus;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _ToolStripLabelStatus = value;
            }
        }
        private ToolStripLabel _ToolStripLabelStatus;
        internal virtual BackgroundWorker BackgroundWorker1
        {
            get
            {
                return _BackgroundWorker1;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // DoWork, ProgressChanged and RunWorkerCompleted must all move together to the new
                // worker. A worker with only DoWork wired would run, but it would never update the
                // status or re-enable the start button.
                var eventHandler1 = new DoWorkEventHandler(BackgroundWorker1_DoWork);
                var eventHandler2 = new ProgressChangedEventHandler(BackgroundWorker1_ProgressChanged);
                var eventHandler3 = new RunWorkerCompletedEventHandler(BackgroundWorker1_RunWorkerCompleted);

                var BackgroundWorker1 = _BackgroundWorker1;

                if (BackgroundWorker1 != null)
                {
                    BackgroundWorker1.DoWork -= eventHandler1;
                    BackgroundWorker1.ProgressChanged -= eventHandler2;
                    BackgroundWorker1.RunWorkerCompleted -= eventHandler3;
                }

                _BackgroundWorker1 = value;

                BackgroundWorker1 = _BackgroundWorker1;

                if (BackgroundWorker1 != null)
                {
                    BackgroundWorker1.DoWork += eventHandler1;
                    BackgroundWorker1.ProgressChanged += eventHandler2;
                    BackgroundWorker1.RunWorkerCompleted += eventHandler3;
                }
            }
        }
        private BackgroundWorker _BackgroundWorker1;
        internal virtual ToolStripMenuItem MoveGroupToolStripMenuItem
        {
            get
            {
                return _MoveGroupToolStripMenuItem;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(MoveGroupToolStripMenuItem_Click);

                var ToolStripMenuItem1 = _MoveGroupToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click -= eventHandler;

                _MoveGroupToolStripMenuItem = value;

                ToolStripMenuItem1 = _MoveGroupToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click += eventHandler;
            }
        }
        private ToolStripMenuItem _MoveGroupToolStripMenuItem;
        internal virtual ToolStripMenuItem LogToolStripMenuItem
        {
            get
            {
                return _LogToolStripMenuItem;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(LogToolStripMenuItem_Click);

                var ToolStripMenuItem1 = _LogToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click -= eventHandler;

                _LogToolStripMenuItem = value;

                ToolStripMenuItem1 = _LogToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click += eventHandler;
            }
        }
        private ToolStripMenuItem _LogToolStripMenuItem;
        internal virtual ToolStripMenuItem RecentToolStripMenuItem
        {
            get
            {
                return _RecentToolStripMenuItem;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // No handler is attached to the Recent item itself. Its children are created on
                // each File menu opening, and each one has OpenRecentFile attached.
                _RecentToolStripMenuItem = value;
            }
        }
        private ToolStripMenuItem _RecentToolStripMenuItem;
        internal virtual ToolStripMenuItem ImportToolStripMenuItem
        {
            get
            {
                return _ImportToolStripMenuItem;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _ImportToolStripMenuItem = value;
            }
        }
        private ToolStripMenuItem _ImportToolStripMenuItem;
        internal virtual ToolStripMenuItem DummyToolStripMenuItem
        {
            get
            {
                return _DummyToolStripMenuItem;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(DummyToolStripMenuItem_Click);

                var ToolStripMenuItem1 = _DummyToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click -= eventHandler;

                _DummyToolStripMenuItem = value;

                ToolStripMenuItem1 = _DummyToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click += eventHandler;
            }
        }
        private ToolStripMenuItem _DummyToolStripMenuItem;
        internal virtual ToolStripMenuItem MagnetronToolStripMenuItem1
        {
            get
            {
                return _MagnetronToolStripMenuItem1;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(MagnetronToolStripMenuItem1_Click);

                var ToolStripMenuItem1 = _MagnetronToolStripMenuItem1;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click -= eventHandler;

                _MagnetronToolStripMenuItem1 = value;

                ToolStripMenuItem1 = _MagnetronToolStripMenuItem1;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click += eventHandler;
            }
        }
        private ToolStripMenuItem _MagnetronToolStripMenuItem1;
        internal virtual ToolStripMenuItem TerminateCurrentToolStripMenuItem
        {
            get
            {
                return _TerminateCurrentToolStripMenuItem;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // The Terminate menu item (Ctrl+T) gets the cancel button's handler. Both
                // therefore ask the same question, and both do nothing while no run is busy.
                var eventHandler = new EventHandler(ToolStripButtonCancelSim_Click);

                if (_TerminateCurrentToolStripMenuItem != null)
                    _TerminateCurrentToolStripMenuItem.Click -= eventHandler;

                _TerminateCurrentToolStripMenuItem = value;

                if (_TerminateCurrentToolStripMenuItem != null)
                    _TerminateCurrentToolStripMenuItem.Click += eventHandler;
            }
        }
        private ToolStripMenuItem _TerminateCurrentToolStripMenuItem;
        internal virtual ToolStripSeparator ToolStripSeparator5
        {
            get
            {
                return _ToolStripSeparator5;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _ToolStripSeparator5 = value;
            }
        }
        private ToolStripSeparator _ToolStripSeparator5;
        internal virtual ToolStripLabel ToolStripLabel1
        {
            get
            {
                return _ToolStripLabel1;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _ToolStripLabel1 = value;
            }
        }
        private ToolStripLabel _ToolStripLabel1;
        internal virtual ToolStripTextBox TboxOutputFolder
        {
            get
            {
                return _TboxOutputFolder;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // TextChanged keeps UtilityMod.outputdir in step with the box. Replacing this
                // control without the handler would leave outputdir frozen at its last value while
                // the box shows something else.
                var eventHandler = new EventHandler(TboxOutputFolder_TextChanged);

                var ToolStripTextBox1 = _TboxOutputFolder;

                if (ToolStripTextBox1 != null)
                    ToolStripTextBox1.TextChanged -= eventHandler;

                _TboxOutputFolder = value;

                ToolStripTextBox1 = _TboxOutputFolder;

                if (ToolStripTextBox1 != null)
                    ToolStripTextBox1.TextChanged += eventHandler;
            }
        }
        private ToolStripTextBox _TboxOutputFolder;
        internal virtual ToolStripButton ToolStripButton1
        {
            get
            {
                return _ToolStripButton1;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // The local variable shadows the property of the same name. It refers first to the
                // old browse button and then to the new one.
                var eventHandler = new EventHandler(ToolStripButton1_Click);

                var ToolStripButton1 = _ToolStripButton1;

                if (ToolStripButton1 != null)
                    ToolStripButton1.Click -= eventHandler;

                _ToolStripButton1 = value;

                ToolStripButton1 = _ToolStripButton1;

                if (ToolStripButton1 != null)
                    ToolStripButton1.Click += eventHandler;
            }
        }
        private ToolStripButton _ToolStripButton1;
        internal virtual ToolStripMenuItem OptionsToolStripMenuItem
        {
            get
            {
                return _OptionsToolStripMenuItem;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _OptionsToolStripMenuItem = value;
            }
        }
        private ToolStripMenuItem _OptionsToolStripMenuItem;
        internal virtual ToolStripMenuItem DataCollectionToolStripMenuItem
        {
            get
            {
                return _DataCollectionToolStripMenuItem;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(DataCollectionToolStripMenuItem_Click);

                var ToolStripMenuItem1 = _DataCollectionToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click -= eventHandler;

                _DataCollectionToolStripMenuItem = value;

                ToolStripMenuItem1 = _DataCollectionToolStripMenuItem;

                if (ToolStripMenuItem1 != null)
                    ToolStripMenuItem1.Click += eventHandler;
            }
        }
        private ToolStripMenuItem _DataCollectionToolStripMenuItem;

        private void FormMain2_Load(object sender, EventArgs e)
        {
            // Sleeps on the UI thread, so the window stays unresponsive for 3 s before it is first
            // shown.
            System.Threading.Thread.Sleep(3000);
        }

        private void FormMain2_shown(object sender, EventArgs e)
        {
            // The window is maximized before the child windows are laid out, so the ClientSize
            // used below is the maximized size.
            WindowState = FormWindowState.Maximized;

            // frmConfig is one shared instance held in UtilityMod. It becomes an MDI child in the
            // top-left corner, and StartPosition Manual is set so that the Location given here is
            // used.
            FormConfig config = UtilityMod.frmConfig;
            config.MdiParent = this;
            config.StartPosition = FormStartPosition.Manual;
            config.Location = new Point(0, 0);
            config.Show();
            // Only the upper part of the configuration window is shown at start. The object list
            // and the surfaces group are hidden, and the height is cut to 285.
            config.LBoxObjects.Hide();
            config.GBoxSurfaces.Hide();
            config.Height = 285;

            // The overview is the shared UtilityMod instance as well. It sits directly to the
            // right of the config window, with its x equal to the config width.
            FormOverview overview = UtilityMod.frmOverview;
            overview.MdiParent = this;
            overview.StartPosition = FormStartPosition.Manual;
            overview.Location = new Point(UtilityMod.frmConfig.Width, 0);
            overview.Show();

            // The setup view is the shared 3D window. Its caption is set here rather than in its
            // own form, and its size is derived from what the other two windows leave free.
            FormGLControl glSetup = UtilityMod.frmGLSetup;
            glSetup.Text = "Setup Visualisation";
            glSetup.MdiParent = this;
            // The setup view takes the width left over after the config and overview windows,
            // minus two 3D border widths.
            glSetup.Width = ClientSize.Width - UtilityMod.frmConfig.Width - UtilityMod.frmOverview.Width - SystemInformation.Border3DSize.Width * 2;
            // The height is the client height minus thirty 3D border heights. For example, a
            // client height of 1000 with a border height of 2 gives 1000 - 60 = 940.
            glSetup.Height = ClientSize.Height - SystemInformation.Border3DSize.Height * 30;
            glSetup.StartPosition = FormStartPosition.Manual;
            // The setup view starts where the overview ends. With a config window 400 wide and an
            // overview 500 wide, it is placed at x = 900.
            glSetup.Location = new Point(UtilityMod.frmConfig.Width + UtilityMod.frmOverview.Width, 0);
            glSetup.Show();

            FormMovement2 movement = UtilityMod.frmMovement;
            movement.MdiParent = this;
            // The movement window spans the config and overview column and reaches from the bottom
            // of the overview to the bottom of the setup view. For example, with a setup height of
            // 940 and an overview height of 300, it is 640 high and placed at y = 300.
            movement.Width = UtilityMod.frmConfig.Width + UtilityMod.frmOverview.Width;
            movement.Height = UtilityMod.frmGLSetup.Height - UtilityMod.frmOverview.Height;
            movement.StartPosition = FormStartPosition.Manual;
            // The movement window is positioned here but not shown. It opens only from its menu
            // item, which is made visible at the end of this handler.
            movement.Location = new Point(0, UtilityMod.frmOverview.Height);

            // Runs InitializeForm only after frmConfig, frmOverview, frmGLSetup and frmMovement
            // have been parented and sized, because it updates or resets all four.
            InitializeForm();

            // Numbers typed into the forms are read with double.TryParse under the current
            // culture. The input files are written with '.' as the decimal separator, so any other
            // separator would make them read wrongly. The app quits rather than run with
            // mismatched parsing.
            if (Application.CurrentCulture.NumberFormat.NumberDecimalSeparator != ".")
            {
                Interaction.MsgBox("Please change the decimal separator in your Windows settings to '.'", MsgBoxStyle.OkOnly, "Comma Comma Comma Comma Comma Chameleon");
                // Application.Exit closes the forms with a reason other than UserClosing, so the
                // override below asks no question. The return keeps the folder search and the
                // argument handling from running in the meantime.
                Application.Exit();
                return;
            }

            // The startup folder is tried first on every launch, so a folder picked in an earlier
            // session is not reused.
            My.MySettings.Default.codefolder = Application.StartupPath;
            // The folder must contain a subfolder named scatteringAngleTables. Directory.Exists
            // returns false both for a folder that does not exist and for one that cannot be
            // accessed, so either case starts the dialog.
            if (!Directory.Exists(Path.Combine(My.MySettings.Default.codefolder, "scatteringAngleTables")))
            {
                FolderBrowserDialog browseDialog = new FolderBrowserDialog();
                browseDialog.Description = "Browse to the SIMTRA folder containing the folder scatteringAngleTables";
                // With the new-folder button off and the root set to the computer, the user can
                // only pick a folder that already exists.
                browseDialog.ShowNewFolderButton = false;
                browseDialog.RootFolder = Environment.SpecialFolder.MyComputer;
                if (browseDialog.ShowDialog() == DialogResult.OK)
                {
                    My.MySettings.Default.codefolder = browseDialog.SelectedPath;
                }
                else
                {
                    // Cancelling the folder dialog ends the process, because nothing can run
                    // without ScatteringAngleTables.
                    Environment.Exit(0);
                    // Environment.Exit ends the process at once without raising FormClosing. On
                    // this path neither the quit prompt nor the animation stop runs.
                    return;
                }
                // Reached only after OK; the cancel path has already left through
                // Environment.Exit.
                browseDialog.Dispose();

                // Keeps asking until the chosen folder contains ScatteringAngleTables, or until
                // the user cancels.
                while (!Directory.Exists(Path.Combine(My.MySettings.Default.codefolder, "scatteringAngleTables")))
                {
                    FolderBrowserDialog retryDialog = new FolderBrowserDialog();
                    retryDialog.Description = "Selected folder does not contain the necessary files. Browse to the folder labelled SIMTRA with the correct files";
                    retryDialog.ShowNewFolderButton = false;
                    retryDialog.RootFolder = Environment.SpecialFolder.MyComputer;
                    if (retryDialog.ShowDialog() == DialogResult.OK)
                    {
                        My.MySettings.Default.codefolder = retryDialog.SelectedPath;
                    }
                    else
                    {
                        Environment.Exit(0);
                        return;
                    }
                    retryDialog.Dispose();
                }
            }

            // basepath is set only after codefolder has been checked. The simulation worker passes
            // basepath to runSimulation.
            UtilityMod.basepath = My.MySettings.Default.codefolder;
            // Recomputed because the constructor built it from the codefolder value stored before
            // this handler replaced it. Without this line the Recent menu would use a list file in
            // the previous folder.
            xmlfilepath = Path.Combine(My.MySettings.Default.codefolder, "_recentfiles.xml");

            // GetCommandLineArgs returns the program path as its first element, followed by the
            // arguments. The parsed result is a dictionary from argument key to value.
            Dictionary<string, string> arguments = SIMTRAcalculation.ParseCmdLineArgs(Environment.GetCommandLineArgs());
            foreach (KeyValuePair<string, string> argument in arguments)
            {
                // Only "--input" is accepted, matched without regard to case. Any other key shows
                // a message and asks the application to exit.
                if (string.Equals(argument.Key, "--input", StringComparison.OrdinalIgnoreCase))
                {
                    Interaction.MsgBox("Opening file: " + argument.Value, MsgBoxStyle.OkOnly, null);
                    // Here the filename is set before the import, unlike the File menu paths, so
                    // it stays set even when the import logs errors.
                    UtilityMod.currentSimtraFilename = argument.Value;
                    // The object list, the movement list and the log are passed by ref, so
                    // ImportSimtraFile can fill them or replace them directly.
                    UtilityMod.ImportSimtraFile(UtilityMod.currentSimtraFilename, ref UtilityMod.listOfAllSimtraObjects, ref UtilityMod.listOfMovements, ref UtilityMod.log);
                    // An empty log is the only success signal from ImportSimtraFile. Any text in
                    // it is treated as a failed open.
                    if (UtilityMod.log.ToString() == string.Empty)
                    {
                        // On success the views and the title are refreshed and the file is added
                        // to the recent list. These are the same steps OpenSimtraInputFile takes
                        // after a clean import.
                        UpdateMainWindow();
                        UtilityMod.frmConfig.UpdateForm();
                        UtilityMod.frmOverview.UpdateForm();
                        UtilityMod.frmMovement.UpdateForm();
                        SetMainWindowTitle("SIMTRA: " + UtilityMod.currentSimtraFilename);
                        UpdateRecentFiles();
                    }
                    else
                    {
                        Interaction.MsgBox("Error encountered during opening of file: " + UtilityMod.currentSimtraFilename, MsgBoxStyle.OkOnly, "Uh oh...");
                        UtilityMod.ShowErrors(UtilityMod.log);
                    }
                }
                else
                {
                    Interaction.MsgBox("unknown parameter: " + argument.Key, MsgBoxStyle.OkOnly, null);
                    // Application.Exit does not stop this loop. Any remaining arguments are still
                    // handled, and the Movement item is still made visible, before the window
                    // closes.
                    Application.Exit();
                }
            }

            // Revealed only after layout and the initial reset, which is the point where the
            // movement window has its final size and position.
            MovementToolStripMenuItem.Visible = true;
        }

        /// <summary>
        /// Sees every close of the main window. Only closes started by the user get the prompt;
        /// closes from Application.Exit or from a system shutdown pass through unchanged.
        /// </summary>
        protected override void OnFormClosing(FormClosingEventArgs e)
        {
            base.OnFormClosing(e);
            // User closes are always cancelled here and replaced by Application.Exit on "Yes".
            // Exit raises FormClosing with a reason other than UserClosing, so the confirmation is
            // not shown a second time.
            if (!e.Cancel && e.CloseReason == CloseReason.UserClosing)
            {
                e.Cancel = true;
                // No and Cancel both keep the window open, because Cancel was already set to true
                // above and only Yes leads to Application.Exit.
                if (Interaction.MsgBox("Are you sure you want to quit?", MsgBoxStyle.YesNoCancel, "Exit SIMTRA") == MsgBoxResult.Yes)
                {
                    // The process exit code is set on this path only. Quitting from the Exit menu
                    // item leaves Environment.ExitCode unchanged.
                    Environment.ExitCode = 42;
                    Application.Exit();
                }
            }
        }

        /// <summary>
        /// Runs on every close attempt, including ones the override then cancels, because the event
        /// is raised inside base.OnFormClosing before the prompt appears.
        /// </summary>
        private void FormMain2_FormClosing(object sender, FormClosingEventArgs e)
        {
            // A running movement animation is stopped before the form closes.
            if (UtilityMod.frmMovement.stopwatch2.IsRunning)
            {
                UtilityMod.frmMovement.StartStopAnimation();
            }
        }

        /// <summary>
        /// Confirms before InitializeForm clears the lists and the filename. Unsaved changes are
        /// not checked, so Yes always discards the current setup.
        /// </summary>
        private void NewToolStripMenuItem_Click(object sender, EventArgs e)
        {
            if (Interaction.MsgBox("This will clear all current objects and settings. Are you sure you want to continue?", MsgBoxStyle.YesNoCancel, "Load new file") == MsgBoxResult.Yes)
            {
                InitializeForm();
            }
        }

        private void OpenToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Ctrl+O, this item and the Open tool strip button all go through OpenSimtraInputFile.
            OpenSimtraInputFile();
        }

        private void SaveToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // SaveInputFile writes to currentSimtraFilename when one is set, and asks for a path
            // only when it is empty.
            SaveInputFile();
        }

        private void SaveAsToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Clearing the filename makes SaveInputFile ask for a new path. Clearing the output
            // folder makes it derive a new default from that path.
            UtilityMod.currentSimtraFilename = string.Empty;
            // Both values must be cleared. With only the filename empty, the new file's
            // outputfolder line would still point at the previous output folder.
            UtilityMod.outputdir = string.Empty;
            TboxOutputFolder.Text = string.Empty;
            SaveInputFile();
        }

        private void FileToolStripMenuItem_DropDownOpening(object sender, EventArgs e)
        {
            // The MRU list is reloaded from xmlfilepath every time the menu opens, so entries
            // added since the last opening appear.
            MRUList recentFiles = new MRUList(4, xmlfilepath);
            // An empty list disables the Recent item, so no empty submenu opens.
            if (recentFiles.Count == 0)
            {
                RecentToolStripMenuItem.Enabled = false;
                return;
            }
            RecentToolStripMenuItem.Enabled = true;

            int counter = 0;
            string accessKey = string.Empty;
            foreach (string file in recentFiles.FileList)
            {
                // counter starts at 1 for the first file. The twelfth file, for example, gets the
                // access key C.
                counter++;
                // Access keys are 1 to 9, then letters. The letter is the character at code
                // counter + 55, so 10 gives 'A' and 35 gives 'Z'. Entries past 35 get no menu
                // item.
                if (counter <= 9)
                {
                    accessKey = counter.ToString();
                }
                else
                {
                    if (counter > 35)
                        break;
                    accessKey = Strings.ChrW(counter + 55).ToString();
                }

                // The ampersand makes the character after it the item's access key. For example,
                // the third file C:\sims\a.sin becomes "&3. C:\sims\a.sin", which shows as "3.
                // C:\sims\a.sin" with the 3 underlined.
                ToolStripMenuItem item = new ToolStripMenuItem("&" + accessKey + ". ");
                item.Text += file;
                // The full path is kept in Tag; OpenRecentFile reads it back from there rather
                // than parsing the text.
                item.Tag = file;
                // Every new item gets its own handler. DropDownClosed clears the items, so
                // handlers do not accumulate across openings.
                item.Click += new EventHandler(OpenRecentFile);
                RecentToolStripMenuItem.DropDownItems.Add(item);
            }
        }

        private void FileToolStripMenuItem_DropDownClosed(object sender, EventArgs e)
        {
            // Items are rebuilt on every opening, so they are dropped on close to avoid
            // duplicates.
            RecentToolStripMenuItem.DropDownItems.Clear();
        }

        private void ExitToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Application.Exit raises FormClosing with a reason other than UserClosing, so the
            // override skips its own prompt and the user is asked only once.
            if (Interaction.MsgBox("Are you sure you want to quit?", MsgBoxStyle.YesNoCancel, "Exit SIMTRA") == MsgBoxResult.Yes)
            {
                Application.Exit();
            }
        }

        private void VacuumChamberToolStripMenuItem_Click(object sender, EventArgs e)
        {
            FormVacuumChamber chamberForm = new FormVacuumChamber();
            // ShowDialog blocks until the dialog closes. The form is then only hidden, not
            // disposed, which is why the result can still be read and Dispose is called below.
            chamberForm.ShowDialog();
            // The object is added only when the dialog reports a result. A cancelled dialog leaves
            // the object lists unchanged.
            if (chamberForm.result)
            {
                // vacuumChamber now refers to the new chamber. SaveInputFile later writes the
                // temperature and pressure from the overview into this object.
                UtilityMod.vacuumChamber = chamberForm.vacuumChamber;
                // The views are refreshed from the shared lists only on this path; a cancelled
                // dialog triggers no redraw.
                UtilityMod.listOfAllSimtraObjects.Add(UtilityMod.vacuumChamber);
                UtilityMod.frmConfig.UpdateForm();
                UtilityMod.frmOverview.UpdateForm();
            }
            chamberForm.Dispose();
        }

        private void DummyObjectToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Replaces the shared designer reference. A designer opened earlier can no longer be
            // reached through UtilityMod.frmObjectDesigner.
            UtilityMod.frmObjectDesigner = new FormObjectDesigner("dummy");
            // The new dummy is numbered by the count of existing dummies, so with 3 dummies the
            // new one gets 3.
            UtilityMod.frmObjectDesigner.dummyNumber = UtilityMod.listOfDummyObjects.Count;
            // Show does not block, so this handler returns at once while the designer stays open.
            // Disabling the children and both strips below is what keeps the rest of the window
            // from being used meanwhile.
            UtilityMod.frmObjectDesigner.Show();
            // While the designer is open, all MDI children and both strips are disabled. Nothing
            // in this handler re-enables them.
            foreach (Form child in MdiChildren)
            {
                child.Enabled = false;
            }
            ToolStrip1.Enabled = false;
            MenuStrip1.Enabled = false;
        }

        private void MagnetronToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // The type "active" is passed to the constructor and also set in objectType. Unlike
            // the dummy path, no number is assigned here.
            UtilityMod.frmObjectDesigner = new FormObjectDesigner("active");
            UtilityMod.frmObjectDesigner.objectType = "active";
            UtilityMod.frmObjectDesigner.Show();
            foreach (Form child in MdiChildren)
            {
                child.Enabled = false;
            }
            ToolStrip1.Enabled = false;
            MenuStrip1.Enabled = false;
        }

        private void DummyToolStripMenuItem_Click(object sender, EventArgs e)
        {
            SimtraObject importedObject = null;
            // An empty array is passed by ref for BrowseToOpenSimtraFile to fill with the chosen
            // files. They are processed only when it returns true.
            string[] files = new string[0];
            if (UtilityMod.BrowseToOpenSimtraFile(ref files, "dummy"))
            {
                // Each file is imported on its own. A failure is reported, but the remaining files
                // are still tried.
                foreach (string file in files)
                {
                    // The shared log is reset so that errors from earlier actions or files do not
                    // count as failures of this file.
                    UtilityMod.log = new StringBuilder();
                    // ImportDummyObject returns the object and reports problems only through the
                    // log. The returned object is added only when the log stays empty.
                    importedObject = UtilityMod.ImportDummyObject(file, ref UtilityMod.log);
                    if (UtilityMod.log.ToString() == string.Empty)
                    {
                        UtilityMod.listOfAllSimtraObjects.Add(importedObject);
                        UpdateMainWindow();
                    }
                    else
                    {
                        Interaction.MsgBox("Error(s) encountered during importing of dummy object. Check log.", MsgBoxStyle.OkOnly, "Uh oh...");
                        UtilityMod.ShowErrors(UtilityMod.log);
                    }
                }
            }
        }

        private void MagnetronToolStripMenuItem1_Click(object sender, EventArgs e)
        {
            // Only one file is chosen here, unlike the dummy import, which takes several at once.
            Magnetron importedMagnetron = null;
            string file = string.Empty;
            // This import uses a local error buffer instead of UtilityMod.log. Its errors are
            // shown once but cannot be seen again later from the Log menu.
            StringBuilder errors = new StringBuilder();
            if (UtilityMod.BrowseToOpenSimtraFile(ref file, "mag"))
            {
                importedMagnetron = UtilityMod.ImportMagnetron(file, ref errors);
                if (errors.ToString() == string.Empty)
                {
                    UtilityMod.listOfAllSimtraObjects.Add(importedMagnetron);
                    UpdateMainWindow();
                    // The return keeps the error message below from showing after a clean import.
                    return;
                }
                Interaction.MsgBox("Error(s) encountered during importing of magnetron. Check log.", MsgBoxStyle.OkOnly, "Uh oh...");
                UtilityMod.ShowErrors(errors);
            }
        }

        private void EditToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Edit and Delete act on whatever UtilityMod currently records as the selected object;
            // no selection is read here.
            UtilityMod.EditSelectedObject();
        }

        private void DeleteToolStripMenuItem_Click(object sender, EventArgs e)
        {
            UtilityMod.DeleteSelectedObject();
        }

        private void MoveGroupToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Modal, so the main window is blocked until the group move dialog closes.
            new FormMoveGroup().ShowDialog();
        }

        private void ObjectConfigurationToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Show reuses the shared instance in UtilityMod rather than creating a new window, so
            // the size and position set in the Shown handler are kept.
            UtilityMod.frmConfig.Show();
        }

        private void OverviewToolStripMenuItem_Click(object sender, EventArgs e)
        {
            UtilityMod.frmOverview.Show();
        }

        private void SetupToolStripMenuItem_Click(object sender, EventArgs e)
        {
            UtilityMod.frmGLSetup.Show();
        }

        private void MovementToolStripMenuItem_Click(object sender, EventArgs e)
        {
            UtilityMod.frmMovement.Show();
        }

        private void LogToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Shows whatever UtilityMod.log holds at that moment. Before any run that is the GUI's
            // import log; after a run, RunWorkerCompleted has pointed log at the run log.
            UtilityMod.ShowErrors(UtilityMod.log);
        }

        private void StartCurrentToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Ctrl+R, this item and the start button all go through StartCurrentSimulation.
            StartCurrentSimulation();
        }

        private void StartBatchToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Opens a new batch window without step files. Unlike the movement path in
            // StartCurrentSimulation, StartSimulations is not called, so nothing starts until the
            // user acts in that window.
            new FormMultipleSimulations2().Show();
        }

        private void AboutToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Opens the project's default FormAbout instance modally.
            My.MyProject.Forms.FormAbout.ShowDialog();
        }

        private void ManualsomeDayMaybeToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Without a program for web links (no browser) Process.Start throws, which would end
            // the program; the address is shown instead.
            try
            {
                // Process.Start with a web address asks the shell to open it with the default
                // handler for that kind of link.
                Process.Start("http://manual.example/File/simtra_manual.pdf");
            }
            catch (Win32Exception)
            {
                Interaction.MsgBox("The manual is at http://manual.example/File/simtra_manual.pdf", MsgBoxStyle.OkOnly, "Manual");
            }
        }

        private void ToolStripButtonNewFile_Click(object sender, EventArgs e)
        {
            if (Interaction.MsgBox("This will clear all current objects and settings. Are you sure you want to continue?", MsgBoxStyle.YesNoCancel, "Load new file") == MsgBoxResult.Yes)
            {
                // Same confirmation and reset as the New menu item.
                InitializeForm();
            }
        }

        private void ToolStripButtonOpenFile_Click(object sender, EventArgs e)
        {
            OpenSimtraInputFile();
        }

        private void ToolStripButtonSaveFile_Click(object sender, EventArgs e)
        {
            SaveInputFile();
        }

        private void ToolStripButtonSaveFileAs_Click(object sender, EventArgs e)
        {
            string file = string.Empty;
            // This Save as asks for the path first and, on cancel, leaves the current filename in
            // place. It does not clear outputdir, so the new file keeps the existing output folder
            // whenever one is set, unlike the menu's Save as.
            if (UtilityMod.BrowseToSaveSimtraFile(ref file, "input"))
            {
                UtilityMod.currentSimtraFilename = file;
                SaveInputFile();
            }
        }

        private void ToolStripButtonStartSim_Click(object sender, EventArgs e)
        {
            StartCurrentSimulation();
        }

        private void ToolStripButtonCancelSim_Click(object sender, EventArgs e)
        {
            // Cancellation is only requested. The worker must observe it, and RunWorkerCompleted
            // then reports "Cancelled".
            if (BackgroundWorker1.IsBusy && Interaction.MsgBox("Are you sure you want to cancel the current simulation?", MsgBoxStyle.YesNoCancel, "Cancel current simulation") == MsgBoxResult.Yes)
            {
                SIMTRAcalculation.runlog.AppendLine("Simulation cancelled by user.");
                // CancelAsync only sets CancellationPending on the worker. The line added to
                // runlog is written at once, before the worker has actually stopped.
                BackgroundWorker1.CancelAsync();
            }
        }

        private void TboxOutputFolder_TextChanged(object sender, EventArgs e)
        {
            // outputdir always mirrors the text box. Setting TboxOutputFolder.Text anywhere in the
            // code updates it through this handler.
            UtilityMod.outputdir = TboxOutputFolder.Text;
        }

        private void ToolStripButton1_Click(object sender, EventArgs e)
        {
            string folder = string.Empty;
            // On cancel the text box, and with it outputdir, stay unchanged.
            if (UtilityMod.BrowseToDir("Select the folder where the output data should be saved", ref folder))
            {
                TboxOutputFolder.Text = folder;
            }
        }

        /// <summary>
        /// Runs on a thread-pool thread, so it must not touch controls. Progress reaches the UI
        /// only through the worker's progress reports and the ProgressChanged handler.
        /// </summary>
        private void BackgroundWorker1_DoWork(object sender, DoWorkEventArgs e)
        {
            BackgroundWorker worker = (BackgroundWorker)sender;
            // Reset followed by Start makes every run count from zero. tick sees the running
            // stopwatch within one second.
            stopwatch1.Reset();
            stopwatch1.Start();
            try
            {
                // runSimulation reads the input file from disk by its name, so the saved file, not
                // the on-screen state, is what gets simulated.
                e.Result = SIMTRAcalculation.runSimulation(UtilityMod.basepath, UtilityMod.currentSimtraFilename, worker, e);
            }
            catch (Exception ex)
            {
                // On an exception e.Result stays null. ToBoolean(null) is false, so completion
                // reports "Error".
                UtilityMod.log.AppendLine("Exception during runsimulation: " + (ex.InnerException ?? ex).ToString());
                UtilityMod.ShowErrors();
            }
        }

        private void BackgroundWorker1_ProgressChanged(object sender, ProgressChangedEventArgs e)
        {
            // The last reported value is also stored in UtilityMod.progress, where other code can
            // read it.
            UtilityMod.progress = e.ProgressPercentage;
            // Negative values are phase codes, not percentages: -1 reading, -2 transport, -3
            // writing. The bar is zeroed while a phase is shown.
            if (UtilityMod.progress < 0)
            {
                // A negative code outside the three cases leaves the status text unchanged, but
                // the bar is still zeroed.
                switch (UtilityMod.progress)
                {
                    case -3:
                        ToolStripLabelStatus.Text = "Writing...";
                        break;
                    case -2:
                        ToolStripLabelStatus.Text = "Transport...";
                        break;
                    case -1:
                        ToolStripLabelStatus.Text = "Reading...";
                        break;
                }
                ToolStripProgressBar1.Value = 0;
                return;
            }
            // Non-negative values go straight into the bar, whose range InitializeComponent leaves
            // at the default 0 to 100. A report of 45 fills the bar to 45 percent.
            ToolStripProgressBar1.Value = UtilityMod.progress;
        }

        private void BackgroundWorker1_RunWorkerCompleted(object sender, RunWorkerCompletedEventArgs e)
        {
            // Stopping the stopwatch freezes the runtime label at the final elapsed time, because
            // tick updates only while it is running.
            stopwatch1.Stop();
            // Re-enabled on every outcome (cancel, success or error), because the start handler
            // disabled the button before running the worker.
            ToolStripButtonStartSim.Enabled = true;
            // e.Cancelled is true only when the run itself marked the cancellation. A CancelAsync
            // that the calculation does not act on ends as a normal result.
            if (e.Cancelled)
            {
                ToolStripLabelStatus.Text = "Cancelled";
                // The bar is zeroed on every outcome, once in each branch, so a later run always
                // starts from an empty bar.
                ToolStripProgressBar1.Value = 0;
            }
            else
            {
                // e.Result is read only when the run was not cancelled.
                if (Conversions.ToBoolean(e.Result))
                {
                    ToolStripLabelStatus.Text = "Finished";
                    // outputdir is the folder that SaveInputFile wrote into the input file just
                    // before the run started.
                    Interaction.MsgBox("Simulation succesfully completed. Output saved to: " + UtilityMod.outputdir, MsgBoxStyle.OkOnly, "Hooray!");
                }
                else
                {
                    ToolStripLabelStatus.Text = "Error";
                    UtilityMod.ShowErrors(SIMTRAcalculation.runlog);
                }
                ToolStripProgressBar1.Value = 0;
            }
            // After a run, the Log menu shows the simulation's run log instead of the earlier GUI
            // log.
            UtilityMod.log = SIMTRAcalculation.runlog;
        }

        /// <summary>
        /// The timer callback is entered every second on a thread-pool thread from construction
        /// onward, whether or not a run is active.
        /// </summary>
        private void tick(object state)
        {
            if (stopwatch1.IsRunning)
            {
                // The timer callback is off the UI thread, so the label update is marshalled with
                // Invoke.
                this.Invoke(new MethodInvoker(() =>
                {
                    TimeSpan elapsed = stopwatch1.Elapsed;
                    // For example, 1 day 2 h 3 min 4 s shows as "01d:02h:03m:04s". Fields are
                    // zero-padded to at least two digits.
                    ToolStripLabelRuntime.Text = string.Format("{0:00}d:{1:00}h:{2:00}m:{3:00}s", elapsed.Days, elapsed.Hours, elapsed.Minutes, elapsed.Seconds);
                }));
            }
        }

        /// <summary>
        /// Resets the filename, output folder, all object and movement lists and every view to an
        /// empty document.
        /// </summary>
        private void InitializeForm()
        {
            // Clearing the filename first means the next save asks for a path instead of
            // overwriting the previous file.
            UtilityMod.currentSimtraFilename = string.Empty;
            // Clearing the box also clears UtilityMod.outputdir through TextChanged.
            TboxOutputFolder.Text = string.Empty;
            UtilityMod.listOfAllSimtraObjects.Clear();
            UtilityMod.listOfDummyObjects.Clear();
            UtilityMod.listOfMagnetrons.Clear();
            UtilityMod.listOfMovements.Clear();
            // All five lists are emptied before the views update, so each view redraws from empty
            // lists.
            UtilityMod.listOfMovingObjects.Clear();
            UtilityMod.frmConfig.UpdateForm();
            UtilityMod.frmOverview.UpdateForm();
            UtilityMod.frmMovement.UpdateForm();
            // The 3D setup view is reset rather than updated, because no objects are left for it
            // to draw.
            UtilityMod.frmGLSetup.ResetView();
            SetMainWindowTitle("SIMTRA: Simulation of Metal Transport");
        }

        /// <summary>
        /// Refreshes the config, overview and movement views from the shared lists. The 3D setup
        /// view is not refreshed here.
        /// </summary>
        internal void UpdateMainWindow()
        {
            UtilityMod.frmConfig.UpdateForm();
            UtilityMod.frmOverview.UpdateForm();
            UtilityMod.frmMovement.UpdateForm();
        }

        private void SetMainWindowTitle(string title)
        {
            this.Text = title;
        }

        internal void UpdateRecentFiles()
        {
            // Adds the current filename, which must be set before this call. Every caller sets it
            // first.
            new MRUList(4, xmlfilepath).AddFile(UtilityMod.currentSimtraFilename);
        }

        private void OpenRecentFile(object sender, EventArgs e)
        {
            // The sender must be one of the Recent items built when the menu opened; its Tag holds
            // the full path stored there.
            string file = Conversions.ToString(((ToolStripMenuItem)sender).Tag);
            // A fresh log means only errors from this import decide whether the open succeeds.
            UtilityMod.log = new StringBuilder();
            // The lists are cleared before import, so the file's objects replace the current setup
            // rather than adding to it.
            InitializeForm();
            UtilityMod.ImportSimtraFile(file, ref UtilityMod.listOfAllSimtraObjects, ref UtilityMod.listOfMovements, ref UtilityMod.log);
            if (UtilityMod.log.ToString() == string.Empty)
            {
                UpdateMainWindow();
                UtilityMod.frmConfig.UpdateForm();
                UtilityMod.frmOverview.UpdateForm();
                UtilityMod.frmMovement.UpdateForm();
                // currentSimtraFilename is set only after a clean import, so a failed open leaves
                // no file name behind.
                UtilityMod.currentSimtraFilename = file;
                SetMainWindowTitle("SIMTRA: " + file);
                UpdateRecentFiles();
                return;
            }
            Interaction.MsgBox("Error encountered during opening of file: " + file, MsgBoxStyle.OkOnly, "Uh oh...");
            UtilityMod.ShowErrors(UtilityMod.log);
        }

        /// <summary>
        /// Nothing is cleared unless a file is chosen, so cancelling the dialog keeps the current
        /// setup.
        /// </summary>
        private void OpenSimtraInputFile()
        {
            StringBuilder errors = new StringBuilder();
            string file = string.Empty;
            if (UtilityMod.BrowseToOpenSimtraFile(ref file, "input"))
            {
                // The setup is cleared before the import. A failed import therefore leaves an
                // empty document with the default title and no filename.
                InitializeForm();
                UtilityMod.ImportSimtraFile(file, ref UtilityMod.listOfAllSimtraObjects, ref UtilityMod.listOfMovements, ref errors);
                if (errors.ToString() == string.Empty)
                {
                    UpdateMainWindow();
                    UtilityMod.frmConfig.UpdateForm();
                    UtilityMod.frmOverview.UpdateForm();
                    UtilityMod.frmMovement.UpdateForm();
                    // Set only after a clean import, in the same way as OpenRecentFile.
                    UtilityMod.currentSimtraFilename = file;
                    SetMainWindowTitle("SIMTRA: " + UtilityMod.currentSimtraFilename);
                    UpdateRecentFiles();
                    return;
                }
                Interaction.MsgBox("Error encountered during opening of file: " + file, MsgBoxStyle.OkOnly, "Uh oh...");
                UtilityMod.ShowErrors(errors);
            }
        }

        /// <summary>
        /// Copies pending text-box values into the model before writing. Any non-numeric field
        /// aborts the save with nothing written. Returns whether the file was written.
        /// </summary>
        private bool SaveInputFile()
        {
            double chamberValue;
            if (UtilityMod.vacuumChamber != null)
            {
                // Parsing uses the current culture, which the Shown handler requires to have '.'
                // as decimal separator, so "0.5" reads as one half.
                if (double.TryParse(UtilityMod.frmOverview.TBoxTemp.Text, out chamberValue))
                {
                    UtilityMod.vacuumChamber.temperature = chamberValue;
                }
                else
                {
                    Interaction.MsgBox("temperature value is non numeric.", MsgBoxStyle.OkOnly, null);
                    // Fields are applied one at a time, so a later failure leaves earlier ones
                    // applied. With temperature "300" and pressure "abc", the chamber's
                    // temperature becomes 300 but no file is written.
                    return false;
                }
                if (double.TryParse(UtilityMod.frmOverview.TBoxP.Text, out chamberValue))
                {
                    UtilityMod.vacuumChamber.pressure = chamberValue;
                }
                else
                {
                    Interaction.MsgBox("Pressure value is non numeric.", MsgBoxStyle.OkOnly, null);
                    return false;
                }
            }

            double position;
            // Position fields apply to the selected object unless it is the vacuum chamber.
            if (UtilityMod.selectedObject != null && UtilityMod.selectedObject.GetType() != typeof(VacuumChamber))
            {
                if (double.TryParse(UtilityMod.frmConfig.TBoxPosX.Text, out position))
                {
                    // Each coordinate is applied to the object, its vertices are recomputed and
                    // the 3D view is redrawn at once, before the next coordinate is checked.
                    UtilityMod.selectedObject.X = position;
                    UtilityMod.selectedObject.updateVertices();
                    UtilityMod.frmGLSetup.UpdateForm();
                }
                else
                {
                    Interaction.MsgBox("x value is non numeric", MsgBoxStyle.OkOnly, null);
                    return false;
                }
                if (double.TryParse(UtilityMod.frmConfig.TBoxPosY.Text, out position))
                {
                    UtilityMod.selectedObject.Y = position;
                    UtilityMod.selectedObject.updateVertices();
                    UtilityMod.frmGLSetup.UpdateForm();
                }
                else
                {
                    Interaction.MsgBox("y value is non numeric", MsgBoxStyle.OkOnly, null);
                    return false;
                }
                if (double.TryParse(UtilityMod.frmConfig.TboxPosZ.Text, out position))
                {
                    UtilityMod.selectedObject.Z = position;
                    UtilityMod.selectedObject.updateVertices();
                    UtilityMod.frmGLSetup.UpdateForm();
                }
                else
                {
                    Interaction.MsgBox("z value is non numeric", MsgBoxStyle.OkOnly, null);
                    return false;
                }
            }

            // checkInput gets the chamber, the magnetrons and the dummies as separate arguments,
            // not listOfAllSimtraObjects.
            string content = UtilityMod.checkInput(UtilityMod.vacuumChamber, UtilityMod.listOfMagnetrons, UtilityMod.listOfDummyObjects);
            // The file is written only when checkInput returns text. An empty result means nothing
            // is saved and no path is asked for.
            if (!string.IsNullOrEmpty(content))
            {
                // A path is asked for only after checkInput has returned text, so a setup it
                // rejects never opens the save dialog.
                if (string.IsNullOrEmpty(UtilityMod.currentSimtraFilename))
                {
                    string file = string.Empty;
                    // If the user cancels the save dialog, nothing is written.
                    if (!UtilityMod.BrowseToSaveSimtraFile(ref file, "input"))
                        return false;
                    UtilityMod.currentSimtraFilename = file;
                }
                if (string.IsNullOrEmpty(UtilityMod.outputdir))
                {
                    // Setting the text box also sets outputdir through TextChanged, before the
                    // header line below reads it. For example, C:\sims\run1.sin gives the folder
                    // C:\sims\run1.
                    TboxOutputFolder.Text = Path.Combine(Path.GetDirectoryName(UtilityMod.currentSimtraFilename), Path.GetFileNameWithoutExtension(UtilityMod.currentSimtraFilename));
                }
                // The first line of the file is the key "outputfolder" padded to 30 characters,
                // followed by the output path relative to the input file.
                content = "outputfolder".PadRight(30) + UtilityMod.RelativePath(UtilityMod.outputdir) + "\r\n" + content;
                // WriteStringToFile receives the whole text, header first, in a single call.
                UtilityMod.WriteStringToFile(UtilityMod.currentSimtraFilename, content);
                SetMainWindowTitle("SIMTRA: " + UtilityMod.currentSimtraFilename);
                // Every successful save adds the file to the recent list, so both Save and Save as
                // refresh it.
                UpdateRecentFiles();
                return true;
            }
            // Returned when checkInput gave no text; StartSimulationWithoutMovements then starts
            // nothing.
            return false;
        }

        /// <summary>
        /// Appends at the end of the combined list and refreshes the views; the type-specific lists
        /// are not changed here.
        /// </summary>
        internal void AddSimtraObject(SimtraObject so)
        {
            UtilityMod.listOfAllSimtraObjects.Add(so);
            UpdateMainWindow();
        }

        /// <summary>
        /// For example, with five objects and selectedObjectIndex 2, the object at index 2 is
        /// removed and the new one is inserted at index 2, so there are still five objects.
        /// </summary>
        internal void ReplaceSimtraObject(SimtraObject so)
        {
            // Relies on selectedObjectIndex being a valid index into listOfAllSimtraObjects. The
            // new object takes the old one's place in the list order.
            UtilityMod.listOfAllSimtraObjects.RemoveAt(UtilityMod.selectedObjectIndex);
            UtilityMod.listOfAllSimtraObjects.Insert(UtilityMod.selectedObjectIndex, so);
            UpdateMainWindow();
        }

        private void StartCurrentSimulation()
        {
            // With no movements, one run goes through the background worker. With movements, step
            // files are written and handed to the multiple-simulations window.
            if (UtilityMod.listOfMovements.Count == 0)
            {
                StartSimulationWithoutMovements();
                return;
            }
            List<string> stepFiles = new List<string>();
            // outputdir is passed by ref, so saveStepFiles may change it; TboxOutputFolder is not
            // updated from it here. The batch window opens only when the call returns true.
            if (UtilityMod.frmMovement.saveStepFiles(ref UtilityMod.outputdir, ref stepFiles))
            {
                // Replaces UtilityMod.frmSimulations with a window built from the step file list,
                // which is then started straight away.
                UtilityMod.frmSimulations = new FormMultipleSimulations2(stepFiles);
                UtilityMod.frmSimulations.Show();
                UtilityMod.frmSimulations.StartSimulations();
            }
        }

        private void StartSimulationWithoutMovements()
        {
            // Pressing start while a run is busy acts as a cancel request instead of starting a
            // second run.
            if (BackgroundWorker1.IsBusy)
            {
                BackgroundWorker1.CancelAsync();
                return;
            }
            // The file is saved before the run, so the worker reads the current setup. When the
            // save is refused, nothing is started.
            if (!SaveInputFile())
                return;
            // Only the button is disabled. Ctrl+R and the menu item still reach this method and
            // hit the IsBusy check above.
            ToolStripButtonStartSim.Enabled = false;
            try
            {
                // RunWorkerAsync throws when the worker is already busy, which the IsBusy check
                // above rules out for calls from this method.
                BackgroundWorker1.RunWorkerAsync();
            }
            catch (Exception ex)
            {
                Interaction.MsgBox("hohohoho,  nu ejje't zitten wi moat", MsgBoxStyle.OkOnly, null);
                // The exception, or its inner exception when there is one, is added to the shared
                // log before the log window is shown.
                UtilityMod.log.AppendLine("Exception during runsimulation: " + (ex.InnerException ?? ex).ToString());
                UtilityMod.ShowErrors();
            }
        }

        private void DataCollectionToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Shows the shared data-collection window held in UtilityMod.
            UtilityMod.frmDataCollection.Show();
        }
    }
}
