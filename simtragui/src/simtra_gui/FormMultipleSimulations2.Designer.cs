using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Runtime.CompilerServices;
using System.Text;
using System.Threading;
using System.Windows.Forms;

namespace simtra_gui
{
	[DesignerGenerated()]
	public class FormMultipleSimulations2 : System.Windows.Forms.Form
	{
		//Form overrides dispose to clean up the component list.
		[DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			try
			{
				if (disposing && elapTimer != null)
				{
					elapTimer.Dispose();
				}
				if (disposing && components != null)
				{
					components.Dispose();
				}
			}
			finally
			{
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
			this.components = new System.ComponentModel.Container();
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(FormMultipleSimulations2));
			this.ButtonAdd = new System.Windows.Forms.Button();
			this.ListBoxInputFiles = new System.Windows.Forms.ListBox();
			this.Label2 = new System.Windows.Forms.Label();
			this.ButtonStartSimulations = new System.Windows.Forms.Button();
			this.BackgroundWorker1 = new System.ComponentModel.BackgroundWorker();
			this.ProgressBar1 = new System.Windows.Forms.ProgressBar();
			this.Label3 = new System.Windows.Forms.Label();
			this.LabelStatus = new System.Windows.Forms.Label();
			this.GroupBoxCurrentSim = new System.Windows.Forms.GroupBox();
			this.GroupBox1 = new System.Windows.Forms.GroupBox();
			this.LabelRuntime = new System.Windows.Forms.Label();
			this.Label4 = new System.Windows.Forms.Label();
			this.LabelQueuedFiles = new System.Windows.Forms.Label();
			this.LabelCompletedFiles = new System.Windows.Forms.Label();
			this.Label8 = new System.Windows.Forms.Label();
			this.Label7 = new System.Windows.Forms.Label();
			this.LabelSkippedFiles = new System.Windows.Forms.Label();
			this.Label5 = new System.Windows.Forms.Label();
			this.ButtonCancel = new System.Windows.Forms.Button();
			this.ButtonViewRunlog = new System.Windows.Forms.Button();
			this.ButtonDelete = new System.Windows.Forms.Button();
			this.ButtonOpen = new System.Windows.Forms.Button();
			this.ContextMenuStrip1 = new System.Windows.Forms.ContextMenuStrip(this.components);
			this.FileToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.FolderToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.GroupBoxCurrentSim.SuspendLayout();
			this.GroupBox1.SuspendLayout();
			this.ContextMenuStrip1.SuspendLayout();
			this.SuspendLayout();
			//
			//ButtonAdd
			//
			this.ButtonAdd.Image = My.Resources.Resources.downarrow1;
			this.ButtonAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.ButtonAdd.Location = new System.Drawing.Point(12, 272);
			this.ButtonAdd.Name = "ButtonAdd";
			this.ButtonAdd.Size = new System.Drawing.Size(60, 33);
			this.ButtonAdd.TabIndex = 3;
			this.ButtonAdd.Text = "Add";
			this.ButtonAdd.UseVisualStyleBackColor = true;
			//
			//ListBoxInputFiles
			//
			this.ListBoxInputFiles.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed;
			this.ListBoxInputFiles.FormattingEnabled = true;
			this.ListBoxInputFiles.HorizontalScrollbar = true;
			this.ListBoxInputFiles.ItemHeight = 16;
			this.ListBoxInputFiles.Location = new System.Drawing.Point(12, 38);
			this.ListBoxInputFiles.Name = "ListBoxInputFiles";
			this.ListBoxInputFiles.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended;
			this.ListBoxInputFiles.Size = new System.Drawing.Size(195, 228);
			this.ListBoxInputFiles.TabIndex = 4;
			//
			//Label2
			//
			this.Label2.AutoSize = true;
			this.Label2.Location = new System.Drawing.Point(12, 11);
			this.Label2.Name = "Label2";
			this.Label2.Size = new System.Drawing.Size(114, 17);
			this.Label2.TabIndex = 5;
			this.Label2.Text = "List of input files:";
			//
			//ButtonStartSimulations
			//
			this.ButtonStartSimulations.Location = new System.Drawing.Point(12, 311);
			this.ButtonStartSimulations.Name = "ButtonStartSimulations";
			this.ButtonStartSimulations.Size = new System.Drawing.Size(195, 53);
			this.ButtonStartSimulations.TabIndex = 6;
			this.ButtonStartSimulations.Text = "Start simulations";
			this.ButtonStartSimulations.UseVisualStyleBackColor = true;
			//
			//BackgroundWorker1
			//
			this.BackgroundWorker1.WorkerReportsProgress = true;
			this.BackgroundWorker1.WorkerSupportsCancellation = true;
			//
			//ProgressBar1
			//
			this.ProgressBar1.Location = new System.Drawing.Point(7, 59);
			this.ProgressBar1.Name = "ProgressBar1";
			this.ProgressBar1.Size = new System.Drawing.Size(223, 23);
			this.ProgressBar1.TabIndex = 7;
			//
			//Label3
			//
			this.Label3.AutoSize = true;
			this.Label3.Location = new System.Drawing.Point(11, 31);
			this.Label3.Name = "Label3";
			this.Label3.Size = new System.Drawing.Size(52, 17);
			this.Label3.TabIndex = 8;
			this.Label3.Text = "Status:";
			//
			//LabelStatus
			//
			this.LabelStatus.AutoSize = true;
			this.LabelStatus.Location = new System.Drawing.Point(69, 31);
			this.LabelStatus.Name = "LabelStatus";
			this.LabelStatus.Size = new System.Drawing.Size(70, 17);
			this.LabelStatus.TabIndex = 9;
			this.LabelStatus.Text = "< status >";
			//
			//GroupBoxCurrentSim
			//
			this.GroupBoxCurrentSim.Controls.Add(this.ProgressBar1);
			this.GroupBoxCurrentSim.Controls.Add(this.Label3);
			this.GroupBoxCurrentSim.Controls.Add(this.LabelStatus);
			this.GroupBoxCurrentSim.Location = new System.Drawing.Point(213, 38);
			this.GroupBoxCurrentSim.Name = "GroupBoxCurrentSim";
			this.GroupBoxCurrentSim.Size = new System.Drawing.Size(235, 101);
			this.GroupBoxCurrentSim.TabIndex = 12;
			this.GroupBoxCurrentSim.TabStop = false;
			this.GroupBoxCurrentSim.Text = "Current simulation";
			//
			//GroupBox1
			//
			this.GroupBox1.Controls.Add(this.LabelRuntime);
			this.GroupBox1.Controls.Add(this.Label4);
			this.GroupBox1.Controls.Add(this.LabelQueuedFiles);
			this.GroupBox1.Controls.Add(this.LabelCompletedFiles);
			this.GroupBox1.Controls.Add(this.Label8);
			this.GroupBox1.Controls.Add(this.Label7);
			this.GroupBox1.Controls.Add(this.LabelSkippedFiles);
			this.GroupBox1.Controls.Add(this.Label5);
			this.GroupBox1.Location = new System.Drawing.Point(213, 145);
			this.GroupBox1.Name = "GroupBox1";
			this.GroupBox1.Size = new System.Drawing.Size(235, 160);
			this.GroupBox1.TabIndex = 13;
			this.GroupBox1.TabStop = false;
			this.GroupBox1.Text = "Overview";
			//
			//LabelRuntime
			//
			this.LabelRuntime.AutoSize = true;
			this.LabelRuntime.Location = new System.Drawing.Point(111, 120);
			this.LabelRuntime.Name = "LabelRuntime";
			this.LabelRuntime.Size = new System.Drawing.Size(118, 17);
			this.LabelRuntime.TabIndex = 7;
			this.LabelRuntime.Text = "00d:00h:00m:00s";
			this.LabelRuntime.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			//
			//Label4
			//
			this.Label4.AutoSize = true;
			this.Label4.Location = new System.Drawing.Point(11, 120);
			this.Label4.Name = "Label4";
			this.Label4.Size = new System.Drawing.Size(95, 17);
			this.Label4.TabIndex = 6;
			this.Label4.Text = "Total runtime:";
			//
			//LabelQueuedFiles
			//
			this.LabelQueuedFiles.AutoSize = true;
			this.LabelQueuedFiles.Location = new System.Drawing.Point(189, 30);
			this.LabelQueuedFiles.Name = "LabelQueuedFiles";
			this.LabelQueuedFiles.Size = new System.Drawing.Size(40, 17);
			this.LabelQueuedFiles.TabIndex = 5;
			this.LabelQueuedFiles.Text = "< # >";
			this.LabelQueuedFiles.TextAlign = System.Drawing.ContentAlignment.TopRight;
			//
			//LabelCompletedFiles
			//
			this.LabelCompletedFiles.AutoSize = true;
			this.LabelCompletedFiles.Location = new System.Drawing.Point(189, 59);
			this.LabelCompletedFiles.Name = "LabelCompletedFiles";
			this.LabelCompletedFiles.Size = new System.Drawing.Size(40, 17);
			this.LabelCompletedFiles.TabIndex = 4;
			this.LabelCompletedFiles.Text = "< # >";
			this.LabelCompletedFiles.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			//
			//Label8
			//
			this.Label8.AutoSize = true;
			this.Label8.Location = new System.Drawing.Point(100, 30);
			this.Label8.Name = "Label8";
			this.Label8.Size = new System.Drawing.Size(63, 17);
			this.Label8.TabIndex = 3;
			this.Label8.Text = "Queued:";
			this.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			//
			//Label7
			//
			this.Label7.AutoSize = true;
			this.Label7.Location = new System.Drawing.Point(11, 59);
			this.Label7.Name = "Label7";
			this.Label7.Size = new System.Drawing.Size(152, 17);
			this.Label7.TabIndex = 2;
			this.Label7.Text = "Succesfully completed:";
			this.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			//
			//LabelSkippedFiles
			//
			this.LabelSkippedFiles.AutoSize = true;
			this.LabelSkippedFiles.Location = new System.Drawing.Point(189, 88);
			this.LabelSkippedFiles.Name = "LabelSkippedFiles";
			this.LabelSkippedFiles.Size = new System.Drawing.Size(40, 17);
			this.LabelSkippedFiles.TabIndex = 1;
			this.LabelSkippedFiles.Text = "< # >";
			this.LabelSkippedFiles.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			//
			//Label5
			//
			this.Label5.AutoSize = true;
			this.Label5.Location = new System.Drawing.Point(71, 88);
			this.Label5.Name = "Label5";
			this.Label5.Size = new System.Drawing.Size(92, 17);
			this.Label5.TabIndex = 0;
			this.Label5.Text = "Skipped files:";
			this.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			//
			//ButtonCancel
			//
			this.ButtonCancel.Location = new System.Drawing.Point(213, 311);
			this.ButtonCancel.Name = "ButtonCancel";
			this.ButtonCancel.Size = new System.Drawing.Size(115, 53);
			this.ButtonCancel.TabIndex = 14;
			this.ButtonCancel.Text = "Cancel";
			this.ButtonCancel.UseVisualStyleBackColor = true;
			//
			//ButtonViewRunlog
			//
			this.ButtonViewRunlog.Location = new System.Drawing.Point(333, 311);
			this.ButtonViewRunlog.Name = "ButtonViewRunlog";
			this.ButtonViewRunlog.Size = new System.Drawing.Size(115, 53);
			this.ButtonViewRunlog.TabIndex = 15;
			this.ButtonViewRunlog.Text = "View runlog";
			this.ButtonViewRunlog.UseVisualStyleBackColor = true;
			//
			//ButtonDelete
			//
			this.ButtonDelete.Location = new System.Drawing.Point(78, 272);
			this.ButtonDelete.Name = "ButtonDelete";
			this.ButtonDelete.Size = new System.Drawing.Size(63, 33);
			this.ButtonDelete.TabIndex = 19;
			this.ButtonDelete.Text = "Delete";
			this.ButtonDelete.UseVisualStyleBackColor = true;
			//
			//ButtonOpen
			//
			this.ButtonOpen.Location = new System.Drawing.Point(147, 272);
			this.ButtonOpen.Name = "ButtonOpen";
			this.ButtonOpen.Size = new System.Drawing.Size(60, 33);
			this.ButtonOpen.TabIndex = 20;
			this.ButtonOpen.Text = "Open";
			this.ButtonOpen.UseVisualStyleBackColor = true;
			//
			//ContextMenuStrip1
			//
			this.ContextMenuStrip1.ImageScalingSize = new System.Drawing.Size(20, 20);
			this.ContextMenuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
				this.FileToolStripMenuItem,
				this.FolderToolStripMenuItem
			});
			this.ContextMenuStrip1.Name = "ContextMenuStrip1";
			this.ContextMenuStrip1.Size = new System.Drawing.Size(121, 52);
			//
			//FileToolStripMenuItem
			//
			this.FileToolStripMenuItem.Name = "FileToolStripMenuItem";
			this.FileToolStripMenuItem.Size = new System.Drawing.Size(120, 24);
			this.FileToolStripMenuItem.Text = "Files";
			//
			//FolderToolStripMenuItem
			//
			this.FolderToolStripMenuItem.Name = "FolderToolStripMenuItem";
			this.FolderToolStripMenuItem.Size = new System.Drawing.Size(120, 24);
			this.FolderToolStripMenuItem.Text = "Folder";
			//
			//FormMultipleSimulations2
			//
			this.AutoScaleDimensions = new System.Drawing.SizeF(8.0f, 16.0f);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.ClientSize = new System.Drawing.Size(465, 381);
			this.Controls.Add(this.ButtonOpen);
			this.Controls.Add(this.ButtonDelete);
			this.Controls.Add(this.ButtonViewRunlog);
			this.Controls.Add(this.ButtonCancel);
			this.Controls.Add(this.GroupBox1);
			this.Controls.Add(this.GroupBoxCurrentSim);
			this.Controls.Add(this.ButtonStartSimulations);
			this.Controls.Add(this.Label2);
			this.Controls.Add(this.ListBoxInputFiles);
			this.Controls.Add(this.ButtonAdd);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
			this.Icon = (System.Drawing.Icon)resources.GetObject("$this.Icon");
			this.MaximizeBox = false;
			this.Name = "FormMultipleSimulations2";
			this.Text = "SIMTRA : Batchrun mode";
			this.GroupBoxCurrentSim.ResumeLayout(false);
			this.GroupBoxCurrentSim.PerformLayout();
			this.GroupBox1.ResumeLayout(false);
			this.GroupBox1.PerformLayout();
			this.ContextMenuStrip1.ResumeLayout(false);
			this.ResumeLayout(false);
			this.PerformLayout();

		}
		internal virtual Button ButtonAdd {
			[MethodImpl(MethodImplOptions.Synchronized)]
			get { return _ButtonAdd; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				EventHandler value_EventHandler = ButtonAdd_Click;
				Button withEventsField__ButtonAdd = _ButtonAdd;
				if (withEventsField__ButtonAdd != null) {
					withEventsField__ButtonAdd.Click -= value_EventHandler;
				}
				_ButtonAdd = value;
				withEventsField__ButtonAdd = _ButtonAdd;
				if (withEventsField__ButtonAdd != null) {
					withEventsField__ButtonAdd.Click += value_EventHandler;
				}
			}
		}
		internal virtual ListBox ListBoxInputFiles {
			[MethodImpl(MethodImplOptions.Synchronized)]
			get { return _ListBoxInputFiles; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				DrawItemEventHandler value_DrawItem = ListBoxInputFiles_DrawItem;
				ListBox withEventsField__ListBoxInputFiles = _ListBoxInputFiles;
				if (withEventsField__ListBoxInputFiles != null) {
					withEventsField__ListBoxInputFiles.DrawItem -= value_DrawItem;
				}
				_ListBoxInputFiles = value;
				withEventsField__ListBoxInputFiles = _ListBoxInputFiles;
				if (withEventsField__ListBoxInputFiles != null) {
					withEventsField__ListBoxInputFiles.DrawItem += value_DrawItem;
				}
			}
		}
		internal virtual Label Label2 {
			[MethodImpl(MethodImplOptions.Synchronized)]
			get { return _Label2; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label2 = value; }
		}
		internal virtual Button ButtonStartSimulations {
			[MethodImpl(MethodImplOptions.Synchronized)]
			get { return _ButtonStartSimulations; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				EventHandler value_Click = ButtonStartSimulations_Click;
				Button withEventsField__ButtonStartSimulations = _ButtonStartSimulations;
				if (withEventsField__ButtonStartSimulations != null) {
					withEventsField__ButtonStartSimulations.Click -= value_Click;
				}
				_ButtonStartSimulations = value;
				withEventsField__ButtonStartSimulations = _ButtonStartSimulations;
				if (withEventsField__ButtonStartSimulations != null) {
					withEventsField__ButtonStartSimulations.Click += value_Click;
				}
			}
		}
		internal virtual System.ComponentModel.BackgroundWorker BackgroundWorker1 {
			[MethodImpl(MethodImplOptions.Synchronized)]
			get { return _BackgroundWorker1; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				System.ComponentModel.DoWorkEventHandler value_DoWork = BackgroundWorker1_DoWork;
				System.ComponentModel.ProgressChangedEventHandler value_ProgressChanged = BackgroundWorker1_ProgressChanged;
				System.ComponentModel.RunWorkerCompletedEventHandler value_RunWorkerCompleted = BackgroundWorker1_RunWorkerCompleted;
				System.ComponentModel.BackgroundWorker withEventsField__BackgroundWorker1 = _BackgroundWorker1;
				if (withEventsField__BackgroundWorker1 != null) {
					withEventsField__BackgroundWorker1.DoWork -= value_DoWork;
					withEventsField__BackgroundWorker1.ProgressChanged -= value_ProgressChanged;
					withEventsField__BackgroundWorker1.RunWorkerCompleted -= value_RunWorkerCompleted;
				}
				_BackgroundWorker1 = value;
				withEventsField__BackgroundWorker1 = _BackgroundWorker1;
				if (withEventsField__BackgroundWorker1 != null) {
					withEventsField__BackgroundWorker1.DoWork += value_DoWork;
					withEventsField__BackgroundWorker1.ProgressChanged += value_ProgressChanged;
					withEventsField__BackgroundWorker1.RunWorkerCompleted += value_RunWorkerCompleted;
				}
			}
		}
		internal virtual ProgressBar ProgressBar1 {
			[MethodImpl(MethodImplOptions.Synchronized)]
			get { return _ProgressBar1; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _ProgressBar1 = value; }
		}
		internal virtual Label Label3 {
			[MethodImpl(MethodImplOptions.Synchronized)]
			get { return _Label3; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label3 = value; }
		}
		internal virtual Label LabelStatus {
			[MethodImpl(MethodImplOptions.Synchronized)]
			get { return _LabelStatus; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _LabelStatus = value; }
		}
		internal virtual GroupBox GroupBoxCurrentSim {
			[MethodImpl(MethodImplOptions.Synchronized)]
			get { return _GroupBoxCurrentSim; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _GroupBoxCurrentSim = value; }
		}
		internal virtual GroupBox GroupBox1 {
			[MethodImpl(MethodImplOptions.Synchronized)]
			get { return _GroupBox1; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _GroupBox1 = value; }
		}
		internal virtual Label LabelQueuedFiles {
			[MethodImpl(MethodImplOptions.Synchronized)]
			get { return _LabelQueuedFiles; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _LabelQueuedFiles = value; }
		}
		internal virtual Label LabelCompletedFiles {
			[MethodImpl(MethodImplOptions.Synchronized)]
			get { return _LabelCompletedFiles; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _LabelCompletedFiles = value; }
		}
		internal virtual Label Label8 {
			[MethodImpl(MethodImplOptions.Synchronized)]
			get { return _Label8; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label8 = value; }
		}
		internal virtual Label Label7 {
			[MethodImpl(MethodImplOptions.Synchronized)]
			get { return _Label7; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label7 = value; }
		}
		internal virtual Label LabelSkippedFiles {
			[MethodImpl(MethodImplOptions.Synchronized)]
			get { return _LabelSkippedFiles; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _LabelSkippedFiles = value; }
		}
		internal virtual Label Label5 {
			[MethodImpl(MethodImplOptions.Synchronized)]
			get { return _Label5; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label5 = value; }
		}
		internal virtual Label LabelRuntime {
			[MethodImpl(MethodImplOptions.Synchronized)]
			get { return _LabelRuntime; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _LabelRuntime = value; }
		}
		internal virtual Label Label4 {
			[MethodImpl(MethodImplOptions.Synchronized)]
			get { return _Label4; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label4 = value; }
		}
		internal virtual Button ButtonCancel {
			[MethodImpl(MethodImplOptions.Synchronized)]
			get { return _ButtonCancel; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				EventHandler value_Click = ButtonCancel_Click;
				Button withEventsField__ButtonCancel = _ButtonCancel;
				if (withEventsField__ButtonCancel != null) {
					withEventsField__ButtonCancel.Click -= value_Click;
				}
				_ButtonCancel = value;
				withEventsField__ButtonCancel = _ButtonCancel;
				if (withEventsField__ButtonCancel != null) {
					withEventsField__ButtonCancel.Click += value_Click;
				}
			}
		}
		internal virtual Button ButtonViewRunlog {
			[MethodImpl(MethodImplOptions.Synchronized)]
			get { return _ButtonViewRunlog; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				EventHandler value_Click = ButtonViewRunlog_Click;
				Button withEventsField__ButtonViewRunlog = _ButtonViewRunlog;
				if (withEventsField__ButtonViewRunlog != null) {
					withEventsField__ButtonViewRunlog.Click -= value_Click;
				}
				_ButtonViewRunlog = value;
				withEventsField__ButtonViewRunlog = _ButtonViewRunlog;
				if (withEventsField__ButtonViewRunlog != null) {
					withEventsField__ButtonViewRunlog.Click += value_Click;
				}
			}
		}
		internal virtual Button ButtonDelete {
			[MethodImpl(MethodImplOptions.Synchronized)]
			get { return _ButtonDelete; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				EventHandler value_Click = ButtonDelete_Click;
				Button withEventsField__ButtonDelete = _ButtonDelete;
				if (withEventsField__ButtonDelete != null) {
					withEventsField__ButtonDelete.Click -= value_Click;
				}
				_ButtonDelete = value;
				withEventsField__ButtonDelete = _ButtonDelete;
				if (withEventsField__ButtonDelete != null) {
					withEventsField__ButtonDelete.Click += value_Click;
				}
			}
		}
		internal virtual Button ButtonOpen {
			[MethodImpl(MethodImplOptions.Synchronized)]
			get { return _ButtonOpen; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				EventHandler value_Click = ButtonOpen_Click;
				Button withEventsField__ButtonOpen = _ButtonOpen;
				if (withEventsField__ButtonOpen != null) {
					withEventsField__ButtonOpen.Click -= value_Click;
				}
				_ButtonOpen = value;
				withEventsField__ButtonOpen = _ButtonOpen;
				if (withEventsField__ButtonOpen != null) {
					withEventsField__ButtonOpen.Click += value_Click;
				}
			}
		}
		internal virtual ContextMenuStrip ContextMenuStrip1 {
			[MethodImpl(MethodImplOptions.Synchronized)]
			get { return _ContextMenuStrip1; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _ContextMenuStrip1 = value; }
		}
		internal virtual ToolStripMenuItem FileToolStripMenuItem {
			[MethodImpl(MethodImplOptions.Synchronized)]
			get { return _FileToolStripMenuItem; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				EventHandler value_Click = FileToolStripMenuItem_Click;
				ToolStripMenuItem withEventsField__FileToolStripMenuItem = _FileToolStripMenuItem;
				if (withEventsField__FileToolStripMenuItem != null) {
					withEventsField__FileToolStripMenuItem.Click -= value_Click;
				}
				_FileToolStripMenuItem = value;
				withEventsField__FileToolStripMenuItem = _FileToolStripMenuItem;
				if (withEventsField__FileToolStripMenuItem != null) {
					withEventsField__FileToolStripMenuItem.Click += value_Click;
				}
			}
		}
		internal virtual ToolStripMenuItem FolderToolStripMenuItem {
			[MethodImpl(MethodImplOptions.Synchronized)]
			get { return _FolderToolStripMenuItem; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				EventHandler value_Click = FolderToolStripMenuItem_Click;
				ToolStripMenuItem withEventsField__FolderToolStripMenuItem = _FolderToolStripMenuItem;
				if (withEventsField__FolderToolStripMenuItem != null) {
					withEventsField__FolderToolStripMenuItem.Click -= value_Click;
				}
				_FolderToolStripMenuItem = value;
				withEventsField__FolderToolStripMenuItem = _FolderToolStripMenuItem;
				if (withEventsField__FolderToolStripMenuItem != null) {
					withEventsField__FolderToolStripMenuItem.Click += value_Click;
				}
			}
		}

		private Button _ButtonAdd;
		private ListBox _ListBoxInputFiles;
		private Label _Label2;
		private Button _ButtonStartSimulations;
		private System.ComponentModel.BackgroundWorker _BackgroundWorker1;
		private ProgressBar _ProgressBar1;
		private Label _Label3;
		private Label _LabelStatus;
		private GroupBox _GroupBoxCurrentSim;
		private GroupBox _GroupBox1;
		private Label _LabelQueuedFiles;
		private Label _LabelCompletedFiles;
		private Label _Label8;
		private Label _Label7;
		private Label _LabelSkippedFiles;
		private Label _Label5;
		private Label _LabelRuntime;
		private Label _Label4;
		private Button _ButtonCancel;
		private Button _ButtonViewRunlog;

		private Button _ButtonDelete;
		private Button _ButtonOpen;
		private ContextMenuStrip _ContextMenuStrip1;

		private ToolStripMenuItem _FileToolStripMenuItem;
		private ToolStripMenuItem _FolderToolStripMenuItem;

		#region  flags
		private string inputDirectory = null;
		internal List<UtilityMod.SimtraFile> listOfInputFiles = new List<UtilityMod.SimtraFile>();
		internal string basispad = UtilityMod.basepath;
		private string outputDirectory;
		private string outputpad;
		private string inputFile;
		private string[] fileStatus;
		private System.ComponentModel.RunWorkerCompletedEventArgs lastRunWorkerCompletedEventArgs;

		private int progress;

		#endregion

		#region counters and datastrings
		private int totalFiles = 0;
		private int skippedFiles = 0;
		private int completedFiles = 0;
		private int queuedFiles = 0;
		private StringBuilder runlogBatchrun = new StringBuilder();
		private Stopwatch stopwatch1 = new Stopwatch();
		private System.Threading.Timer elapTimer;

		#endregion

		public FormMultipleSimulations2(string dir)
		{
			Load += FormMultipleSimulations_Load;
			elapTimer = new System.Threading.Timer(tick, null, 0, 1000);

			// This call is required by the Windows Form Designer.
			InitializeComponent();
			if ((dir ?? "") != string.Empty) {
				addInputFolder(dir);
			}
		}

		public FormMultipleSimulations2(List<string> inputfiles)
		{
			Load += FormMultipleSimulations_Load;
			elapTimer = new System.Threading.Timer(tick, null, 0, 1000);

			// This call is required by the Windows Form Designer.
			InitializeComponent();
			foreach (string f in inputfiles) {
				string filePath = f;
				UtilityMod.FileStatus s = UtilityMod.FileStatus.Queued;
				UtilityMod.SimtraFile sF = new UtilityMod.SimtraFile(ref filePath, ref s);
				listOfInputFiles.Add(sF);
			}
		}

		public FormMultipleSimulations2()
		{
			Load += FormMultipleSimulations_Load;
			elapTimer = new System.Threading.Timer(tick, null, 0, 1000);

			// This call is required by the Windows Form Designer.
			InitializeComponent();
		}

		private void FormMultipleSimulations_Load(System.Object sender, System.EventArgs e)
		{
			LabelStatus.Text = string.Empty;

			// The counters and the run time are set by updateInputFiles.
			updateInputFiles();
			ButtonCancel.Enabled = false;
		}

		private void ButtonAdd_Click(System.Object sender, System.EventArgs e)
		{
			ContextMenuStrip1.Show(ButtonAdd, 0, ButtonAdd.Height);
		}

		private void FileToolStripMenuItem_Click(System.Object sender, System.EventArgs e)
		{
			addInputFiles();
		}

		private void FolderToolStripMenuItem_Click(System.Object sender, System.EventArgs e)
		{
			string s = string.Empty;
			if (UtilityMod.BrowseToDir("Select the folder containing all input files.", ref s)) {
				addInputFolder(s);
			}
		}

		private void ButtonDelete_Click(System.Object sender, System.EventArgs e)
		{
			for (int i = ListBoxInputFiles.SelectedIndices.Count - 1; i >= 0; i--) {
				listOfInputFiles.RemoveAt(ListBoxInputFiles.SelectedIndices[i]);
			}
			updateInputFiles();
		}

		private void ButtonOpen_Click(System.Object sender, System.EventArgs e)
		{
			foreach (int i in ListBoxInputFiles.SelectedIndices) {
				UtilityMod.SimtraFile F = listOfInputFiles[i];
				if (System.IO.File.Exists(F.path)) {
					Process.Start(F.path);
				} else {
					Interaction.MsgBox("File not found. It was probably deleted after succesfully completing the run.", MsgBoxStyle.OkOnly, "Woops...");
				}
			}
		}

		internal void ButtonStartSimulations_Click(System.Object sender, System.EventArgs e)
		{
			StartSimulations();
		}

		private void ButtonCancel_Click(System.Object sender, System.EventArgs e)
		{
			BackgroundWorker1.CancelAsync();
		}

		private void ButtonViewRunlog_Click(System.Object sender, System.EventArgs e)
		{
			My.MyProject.Forms.FormErrorlog.TextBox1.Text = runlogBatchrun.ToString();
			My.MyProject.Forms.FormErrorlog.Show();
			My.MyProject.Forms.FormErrorlog.BringToFront();
		}

		private void ListBoxInputFiles_DrawItem(System.Object sender, System.Windows.Forms.DrawItemEventArgs e)
		{
			if (e.Index >= 0) {
				SizeF Size = ListBoxInputFiles.CreateGraphics().MeasureString(ListBoxInputFiles.Items[ListBoxInputFiles.Items.Count - 1].ToString(), ListBoxInputFiles.Font);
				int Width = (int)Math.Round(Size.Width);
				ListBoxInputFiles.HorizontalExtent = Width + 10;

				e.DrawBackground();
				UtilityMod.SimtraFile F = listOfInputFiles[e.Index];

				if ((e.State & DrawItemState.Selected) == DrawItemState.Selected) {
					e.Graphics.FillRectangle(F.textColor, e.Bounds);
					e.Graphics.DrawString(ListBoxInputFiles.Items[e.Index].ToString(), e.Font, Brushes.White, e.Bounds, StringFormat.GenericDefault);
				} else {
					e.Graphics.DrawString(ListBoxInputFiles.Items[e.Index].ToString(), e.Font, F.textColor, e.Bounds, StringFormat.GenericDefault);
				}
			}

		}


		private void BackgroundWorker1_DoWork(object sender, System.ComponentModel.DoWorkEventArgs e)
		{
			System.ComponentModel.BackgroundWorker worker = (System.ComponentModel.BackgroundWorker)sender;
			e.Result = simtracalc.SIMTRAcalculation.runSimulation(basispad, inputFile, worker, e);
		}

		private void BackgroundWorker1_ProgressChanged(object sender, System.ComponentModel.ProgressChangedEventArgs e)
		{
			progress = e.ProgressPercentage;
			if (progress < 0) {
				switch (progress) {
					case -3:
						LabelStatus.Text = "Writing data";
						break;
					case -2:
						LabelStatus.Text = "Transport";
						break;
					case -1:
						LabelStatus.Text = "Reading Data";
						break;
				}

				ProgressBar1.Value = 0;
			} else {
				ProgressBar1.Value = progress;
			}
		}

		private void BackgroundWorker1_RunWorkerCompleted(object sender, System.ComponentModel.RunWorkerCompletedEventArgs e)
		{
			lastRunWorkerCompletedEventArgs = e;
			if (e.Cancelled == true) {
				LabelStatus.Text = "Cancelled";
				ProgressBar1.Value = 0;
				return;
			} else if (e.Error == null && Conversions.ToBoolean(e.Result)) {
				LabelStatus.Text = "Completed succesfully";
				completedFiles += 1;
			} else {
				skippedFiles += 1;
			}
			ProgressBar1.Value = 0;
			if (queuedFiles > 0) {
				queuedFiles -= 1;
			}
			updateOverview();
		}

		public void StartSimulations()
		{
			updateInputFiles();
			ButtonAdd.Enabled = false;
			ButtonDelete.Enabled = false;
			ButtonOpen.Enabled = false;
			ButtonStartSimulations.Enabled = false;

			foreach (UtilityMod.SimtraFile x in listOfInputFiles) {
				x.Status = UtilityMod.FileStatus.Queued;
			}
			queuedFiles = totalFiles - 1;
			updateOverview();

			ButtonCancel.Enabled = true;

			runlogBatchrun = new StringBuilder();
			runlogBatchrun.AppendLine("Starting new batchrun...");
			runlogBatchrun.AppendLine("Input files:");
			foreach (UtilityMod.SimtraFile x in listOfInputFiles) {
				runlogBatchrun.AppendLine(x.path);
			}
			runlogBatchrun.AppendLine("---------------------------");

			stopwatch1.Reset();
			stopwatch1.Start();
			foreach (UtilityMod.SimtraFile x in listOfInputFiles) {
				x.Status = UtilityMod.FileStatus.Current;
				ListBoxInputFiles.Refresh();
				outputDirectory = System.IO.Path.GetDirectoryName(x.path);
				outputpad = System.IO.Path.Combine(outputDirectory, System.IO.Path.GetFileNameWithoutExtension(x.path));
				inputFile = x.path;

				runlogBatchrun.AppendLine(string.Format("inputfile: {0}", inputFile));

				//'run simulation for one file
				BackgroundWorker1.RunWorkerAsync();

				while (BackgroundWorker1.IsBusy) {
					Application.DoEvents();
				}

				if (lastRunWorkerCompletedEventArgs.Cancelled == true) {
					runlogBatchrun.AppendLine(simtracalc.SIMTRAcalculation.runlog.ToString());
					runlogBatchrun.AppendLine("BATCHRUN CANCELLED.");
					break;
				} else if (lastRunWorkerCompletedEventArgs.Error == null && Conversions.ToBoolean(lastRunWorkerCompletedEventArgs.Result)) {
					x.Status = UtilityMod.FileStatus.Finished;
				} else {
					x.Status = UtilityMod.FileStatus.Skipped;
				}

				ListBoxInputFiles.Refresh();
				runlogBatchrun.AppendLine(simtracalc.SIMTRAcalculation.runlog.ToString());
				runlogBatchrun.AppendLine("---------------------------");
			}

			stopwatch1.Stop();
			System.TimeSpan stopTime = stopwatch1.Elapsed;
			string elapsedTime = string.Format("{0:00}.{1:00}:{2:00}:{3:00}.{4:00}", stopTime.Days, stopTime.Hours, stopTime.Minutes, stopTime.Seconds, stopTime.Milliseconds / 10d);
			runlogBatchrun.AppendLine(string.Format("Batchrun finished. Total run time: {0}", elapsedTime));

			ButtonAdd.Enabled = true;
			ButtonDelete.Enabled = true;
			ButtonOpen.Enabled = true;
			ButtonStartSimulations.Enabled = true;
			ButtonCancel.Enabled = false;
			ButtonViewRunlog.Enabled = true;

			// delete .sin files according to check in movement sub-dialog
			if (UtilityMod.frmMovement.CheckBoxDelSINfiles.Checked) {
				for (int i = listOfInputFiles.Count - 1; i >= 0; i--) {
					if (listOfInputFiles[i].Status == UtilityMod.FileStatus.Finished) {
						System.IO.File.Delete(listOfInputFiles[i].path);
					}
				}
			}
		}

		private void addInputFiles()
		{
			OpenFileDialog OFDialog = new OpenFileDialog();
			OFDialog.Title = "Select the inputfiles to add";
			OFDialog.Filter = "simtra input files (*.sin)|*.sin|txt files (*.txt)|*.txt|All files (*.*)|*.*";
			OFDialog.Multiselect = true;
			if (OFDialog.ShowDialog() == System.Windows.Forms.DialogResult.OK) {
				int i = 0;
				string[] Files = OFDialog.FileNames;
				while (i < Files.Length) {
					string f = Files[i];
					UtilityMod.FileStatus s = UtilityMod.FileStatus.Queued;
					UtilityMod.SimtraFile sF = new UtilityMod.SimtraFile(ref f, ref s);
					listOfInputFiles.Add(sF);
					i += 1;
				}
				updateInputFiles();
			}
		}

		private void addInputFolder(string dir)
		{
			foreach (string @string in My.MyProject.Computer.FileSystem.GetFiles(dir)) {
				if (Operators.CompareString(Path.GetExtension(@string), ".sin", true) == 0) {
					string filePath = @string;
					UtilityMod.FileStatus s = UtilityMod.FileStatus.Queued;
					UtilityMod.SimtraFile sF = new UtilityMod.SimtraFile(ref filePath, ref s);
					listOfInputFiles.Add(sF);
				}
			}
			updateInputFiles();
		}

		private void updateOverview()
		{
			LabelSkippedFiles.Text = skippedFiles.ToString();
			LabelCompletedFiles.Text = completedFiles.ToString();
			LabelQueuedFiles.Text = queuedFiles.ToString();
		}

		internal void updateInputFiles()
		{
			fileStatus = new string[listOfInputFiles.Count + 1];
			int selectedIndex = ListBoxInputFiles.SelectedIndex;
			ListBoxInputFiles.Items.Clear();
			foreach (UtilityMod.SimtraFile x in listOfInputFiles) {
				ListBoxInputFiles.Items.Add(Path.GetFileName(x.path));
			}
			ListBox listBox = ListBoxInputFiles;
			UtilityMod.SetBackIndex(ref listBox, selectedIndex);
			ListBoxInputFiles = listBox;

			totalFiles = listOfInputFiles.Count;
			queuedFiles = totalFiles;
			skippedFiles = 0;
			completedFiles = 0;
			updateOverview();
			LabelRuntime.Text = string.Empty;

			if (totalFiles > 0) {
				ButtonStartSimulations.Enabled = true;
			} else {
				ButtonStartSimulations.Enabled = false;
			}
		}

		private void tick(object state)
		{
			// force this call onto the UI thread
			if (stopwatch1.IsRunning)
				this.Invoke(new Action(tock));

		}
		private void tock()
		{
			System.TimeSpan stopTime = stopwatch1.Elapsed;
			string elapsedTime = string.Format("{0:00}d:{1:00}h:{2:00}m:{3:00}s", stopTime.Days, stopTime.Hours, stopTime.Minutes, stopTime.Seconds);
			LabelRuntime.Text = elapsedTime;
		}
	}

}
