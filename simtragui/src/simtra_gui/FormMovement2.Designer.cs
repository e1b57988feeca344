using Microsoft.VisualBasic.CompilerServices;
using System.Runtime.CompilerServices;
namespace simtra_gui
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class FormMovement2 : System.Windows.Forms.Form
    {
        internal virtual System.Windows.Forms.ContextMenuStrip ContextMenuStripMovementType
        {
            get { return _ContextMenuStripMovementType; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set { _ContextMenuStripMovementType = value; }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem RotationToolStripMenuItem
        {
            get { return _RotationToolStripMenuItem; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set { _RotationToolStripMenuItem = value; }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem TranslationToolStripMenuItem
        {
            get { return _TranslationToolStripMenuItem; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler obj = this.TranslationToolStripMenuItem_Click;
                if (_TranslationToolStripMenuItem != null)
                {
                    _TranslationToolStripMenuItem.Click -= obj;
                }
                _TranslationToolStripMenuItem = value;
                if (_TranslationToolStripMenuItem != null)
                {
                    _TranslationToolStripMenuItem.Click += obj;
                }
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _TranslationToolStripMenuItem;

        internal virtual System.Windows.Forms.Button ButtonRemove
        {
            get { return _ButtonRemove; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler obj = this.ButtonRemove_Click;
                if (_ButtonRemove != null)
                {
                    _ButtonRemove.Click -= obj;
                }

                _ButtonRemove = value;
                if (_ButtonRemove != null)
                {
                    _ButtonRemove.Click += obj;
                }
            }
        }

        private System.Windows.Forms.Button _ButtonRemove;

        internal virtual System.Windows.Forms.Button ButtonMoveDown
        {
            get { return _ButtonMoveDown; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler obj = this.ButtonMoveDown_Click;
                if (_ButtonMoveDown != null)
                {
                    _ButtonMoveDown.Click -= obj;
                }

                _ButtonMoveDown = value;
                if (_ButtonMoveDown != null)
                {
                    _ButtonMoveDown.Click += obj;
                }
            }
        }

        private System.Windows.Forms.Button _ButtonMoveDown;

        internal virtual System.Windows.Forms.Button ButtonMoveUp
        {
            get { return _ButtonMoveUp; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler obj = this.ButtonMoveUp_Click;
                if (_ButtonMoveUp != null)
                {
                    _ButtonMoveUp.Click -= obj;
                }

                _ButtonMoveUp = value;
                if (_ButtonMoveUp != null)
                {
                    _ButtonMoveUp.Click += obj;
                }
            }
        }

        private System.Windows.Forms.Button _ButtonMoveUp;

        internal virtual System.Windows.Forms.Label LabelStepSizeUnit
        {
            get { return _LabelStepSizeUnit; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set { _LabelStepSizeUnit = value; }
        }

        internal virtual System.Windows.Forms.Label LabelLimitUnit
        {
            get { return _LabelLimitUnit; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set { _LabelLimitUnit = value; }
        }

        internal virtual System.Windows.Forms.Label LabelRotationSpeed
        {
            get { return _LabelRotationSpeed; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set { _LabelRotationSpeed = value; }
        }

        internal virtual System.Windows.Forms.ContextMenuStrip ContextMenuStrip1
        {
            get { return _ContextMenuStrip1; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set { _ContextMenuStrip1 = value; }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem ToolStripMenuItem1
        {
            get { return _ToolStripMenuItem1; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set { _ToolStripMenuItem1 = value; }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem ToolStripMenuItem2
        {
            get { return _ToolStripMenuItem2; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set { _ToolStripMenuItem2 = value; }
        }

        internal virtual System.Windows.Forms.CheckBox CheckBoxShowMovAxis
        {
            get { return _CheckBoxShowMovAxis; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler obj = this.CheckBoxShowMovAxis_CheckedChanged;
                if (_CheckBoxShowMovAxis != null)
                {
                    _CheckBoxShowMovAxis.CheckedChanged -= obj;
                }

                _CheckBoxShowMovAxis = value;
                if (_CheckBoxShowMovAxis != null)
                {
                    _CheckBoxShowMovAxis.CheckedChanged += obj;
                }
            }
        }

        private System.Windows.Forms.CheckBox _CheckBoxShowMovAxis;

        internal virtual System.Windows.Forms.Label Label1
        {
            get { return _Label1; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set { _Label1 = value; }
        }

        internal virtual System.Windows.Forms.CheckBox CheckBoxMain
        {
            get { return _CheckBoxMain; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler obj = this.CheckBoxMain_CheckedChanged;
                if (_CheckBoxMain != null)
                {
                    _CheckBoxMain.CheckedChanged -= obj;
                }

                _CheckBoxMain = value;
                if (_CheckBoxMain != null)
                {
                    _CheckBoxMain.CheckedChanged += obj;
                }
            }
        }

        private System.Windows.Forms.CheckBox _CheckBoxMain;

        internal virtual System.Windows.Forms.TextBox TBoxLimit
        {
            get { return _TBoxLimit; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler obj = this.TBoxLimit_textchanged;
                if (_TBoxLimit != null)
                {
                    _TBoxLimit.TextChanged -= obj;
                }

                _TBoxLimit = value;
                if (_TBoxLimit != null)
                {
                    _TBoxLimit.TextChanged += obj;
                }
            }
        }

        private System.Windows.Forms.TextBox _TBoxLimit;

        internal virtual System.Windows.Forms.Label LabelLimit
        {
            get { return _LabelLimit; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set { _LabelLimit = value; }
        }

        internal virtual System.Windows.Forms.Button ButtonCreateFiles
        {
            get { return _ButtonCreateFiles; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler obj = this.ButtonCreateFiles_Click;
                if (_ButtonCreateFiles != null)
                {
                    _ButtonCreateFiles.Click -= obj;
                }

                _ButtonCreateFiles = value;
                if (_ButtonCreateFiles != null)
                {
                    _ButtonCreateFiles.Click += obj;
                }
            }
        }

        private System.Windows.Forms.Button _ButtonCreateFiles;

        internal virtual System.Windows.Forms.TextBox TBoxFileStepSize
        {
            get { return _TBoxFileStepSize; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler obj = this.TBoxStepSize_textchanged;
                if (_TBoxFileStepSize != null)
                {
                    _TBoxFileStepSize.TextChanged -= obj;
                }

                _TBoxFileStepSize = value;
                if (_TBoxFileStepSize != null)
                {
                    _TBoxFileStepSize.TextChanged += obj;
                }
            }
        }

        private System.Windows.Forms.TextBox _TBoxFileStepSize;

        internal virtual System.Windows.Forms.Label LabelStepSize
        {
            get { return _LabelStepSize; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set { _LabelStepSize = value; }
        }

        internal virtual System.Windows.Forms.TextBox TBoxMovementName
        {
            get { return _TBoxMovementName; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler obj = this.TBoxMovementName_Leave;
                if (_TBoxMovementName != null)
                {
                    _TBoxMovementName.Leave -= obj;
                }

                _TBoxMovementName = value;
                if (_TBoxMovementName != null)
                {
                    _TBoxMovementName.Leave += obj;
                }
            }
        }

        private System.Windows.Forms.TextBox _TBoxMovementName;

        internal virtual System.Windows.Forms.Label Label22
        {
            get { return _Label22; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set { _Label22 = value; }
        }

        internal virtual System.Windows.Forms.TextBox TBoxSpeed
        {
            get { return _TBoxSpeed; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler obj = this.TBoxRotationSpeed_Leave;
                if (_TBoxSpeed != null)
                {
                    _TBoxSpeed.Leave -= obj;
                }

                _TBoxSpeed = value;
                if (_TBoxSpeed != null)
                {
                    _TBoxSpeed.Leave += obj;
                }
            }
        }

        private System.Windows.Forms.TextBox _TBoxSpeed;

        internal virtual System.Windows.Forms.Button ButtonDeleteMovement
        {
            get { return _ButtonDeleteMovement; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler obj = this.ButtonDeleteMovement_Click;
                if (_ButtonDeleteMovement != null)
                {
                    _ButtonDeleteMovement.Click -= obj;
                }

                _ButtonDeleteMovement = value;
                if (_ButtonDeleteMovement != null)
                {
                    _ButtonDeleteMovement.Click += obj;
                }
            }
        }

        private System.Windows.Forms.Button _ButtonDeleteMovement;

        internal virtual System.Windows.Forms.ListBox LBoxMovements
        {
            get { return _LBoxMovements; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler obj = this.LBoxMovements_SelectedIndexChanged;
                System.Windows.Forms.DrawItemEventHandler obj2 = this.LBoxMovements_DrawItem;
                if (_LBoxMovements != null)
                {
                    _LBoxMovements.SelectedIndexChanged -= obj;
                    _LBoxMovements.DrawItem -= obj2;
                }

                _LBoxMovements = value;
                if (_LBoxMovements != null)
                {
                    _LBoxMovements.SelectedIndexChanged += obj;
                    _LBoxMovements.DrawItem += obj2;
                }
            }
        }

        private System.Windows.Forms.ListBox _LBoxMovements;

        internal virtual System.Windows.Forms.Label Label2
        {
            get { return _Label2; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set { _Label2 = value; }
        }

        internal virtual System.Windows.Forms.Button ButtonNewMovement
        {
            get { return _ButtonNewMovement; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler obj = this.ButtonNewMovement_Click;
                if (_ButtonNewMovement != null)
                {
                    _ButtonNewMovement.Click -= obj;
                }

                _ButtonNewMovement = value;
                if (_ButtonNewMovement != null)
                {
                    _ButtonNewMovement.Click += obj;
                }
            }
        }

        private System.Windows.Forms.Button _ButtonNewMovement;

        internal virtual CLB2 CLBoxAppliesToObjects
        {
            get { return _CLBoxAppliesToObjects; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler obj = this.CheckLBoxAppliesTo_SelectedIndexChanged;
                if (_CLBoxAppliesToObjects != null)
                {
                    _CLBoxAppliesToObjects.SelectedIndexChanged -= obj;
                }

                _CLBoxAppliesToObjects = value;
                if (_CLBoxAppliesToObjects != null)
                {
                    _CLBoxAppliesToObjects.SelectedIndexChanged += obj;
                }
            }
        }

        private CLB2 _CLBoxAppliesToObjects;

        internal virtual System.Windows.Forms.Label LabelRotationAnchor
        {
            get { return _LabelRotationAnchor; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set { _LabelRotationAnchor = value; }
        }

        internal virtual System.Windows.Forms.Label LabelRotationAxis
        {
            get { return _LabelRotationAxis; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set { _LabelRotationAxis = value; }
        }

        internal virtual System.Windows.Forms.TextBox TBoxAnchorZ
        {
            get { return _TBoxAnchorZ; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler obj = this.TBoxRotPz_Leave;
                if (_TBoxAnchorZ != null)
                {
                    _TBoxAnchorZ.Leave -= obj;
                }

                _TBoxAnchorZ = value;
                if (_TBoxAnchorZ != null)
                {
                    _TBoxAnchorZ.Leave += obj;
                }
            }
        }

        private System.Windows.Forms.TextBox _TBoxAnchorZ;

        internal virtual System.Windows.Forms.TextBox TBoxAnchorY
        {
            get { return _TBoxAnchorY; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler obj = this.TBoxRotPy_Leave;
                if (_TBoxAnchorY != null)
                {
                    _TBoxAnchorY.Leave -= obj;
                }

                _TBoxAnchorY = value;
                if (_TBoxAnchorY != null)
                {
                    _TBoxAnchorY.Leave += obj;
                }
            }
        }

        private System.Windows.Forms.TextBox _TBoxAnchorY;

        internal virtual System.Windows.Forms.TextBox TBoxAnchorX
        {
            get { return _TBoxAnchorX; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler obj = this.TBoxRotPx_Leave;
                if (_TBoxAnchorX != null)
                {
                    _TBoxAnchorX.Leave -= obj;
                }

                _TBoxAnchorX = value;
                if (_TBoxAnchorX != null)
                {
                    _TBoxAnchorX.Leave += obj;
                }
            }
        }

        private System.Windows.Forms.TextBox _TBoxAnchorX;

        internal virtual System.Windows.Forms.TextBox TBoxAxisZ
        {
            get { return _TBoxAxisZ; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler obj = this.TBoxRotAxZ_Leave;
                if (_TBoxAxisZ != null)
                {
                    _TBoxAxisZ.Leave -= obj;
                }

                _TBoxAxisZ = value;
                if (_TBoxAxisZ != null)
                {
                    _TBoxAxisZ.Leave += obj;
                }
            }
        }

        private System.Windows.Forms.TextBox _TBoxAxisZ;

        internal virtual System.Windows.Forms.TextBox TBoxAxisY
        {
            get { return _TBoxAxisY; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler obj = this.TBoxRotAxY_Leave;
                if (_TBoxAxisY != null)
                {
                    _TBoxAxisY.Leave -= obj;
                }

                _TBoxAxisY = value;
                if (_TBoxAxisY != null)
                {
                    _TBoxAxisY.Leave += obj;
                }
            }
        }

        private System.Windows.Forms.TextBox _TBoxAxisY;

        internal virtual System.Windows.Forms.Button ButtonPlay
        {
            get { return _ButtonPlay; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler obj = this.ButtonPlay_Click;
                if (_ButtonPlay != null)
                {
                    _ButtonPlay.Click -= obj;
                }

                _ButtonPlay = value;
                if (_ButtonPlay != null)
                {
                    _ButtonPlay.Click += obj;
                }
            }
        }

        private System.Windows.Forms.Button _ButtonPlay;

        internal virtual System.Windows.Forms.ListBox LBoxMovingObjects
        {
            get { return _LBoxMovingObjects; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler obj = this.LBoxMovingObjects_SelectedIndexChanged;
                if (_LBoxMovingObjects != null)
                {
                    _LBoxMovingObjects.SelectedIndexChanged -= obj;
                }

                _LBoxMovingObjects = value;
                if (_LBoxMovingObjects != null)
                {
                    _LBoxMovingObjects.SelectedIndexChanged += obj;
                }
            }
        }

        private System.Windows.Forms.ListBox _LBoxMovingObjects;

        internal virtual System.Windows.Forms.ListBox LBoxAppliedMovements
        {
            get { return _LBoxAppliedMovements; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler obj = this.LBoxAppliedMovements_SelectedIndexChanged;
                if (_LBoxAppliedMovements != null)
                {
                    _LBoxAppliedMovements.SelectedIndexChanged -= obj;
                }

                _LBoxAppliedMovements = value;
                if (_LBoxAppliedMovements != null)
                {
                    _LBoxAppliedMovements.SelectedIndexChanged += obj;
                }
            }
        }

        private System.Windows.Forms.ListBox _LBoxAppliedMovements;

        internal virtual System.Windows.Forms.Label Label3
        {
            get { return _Label3; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set { _Label3 = value; }
        }

        internal virtual System.Windows.Forms.Label Label4
        {
            get { return _Label4; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set { _Label4 = value; }
        }

        internal virtual System.Windows.Forms.Label LabelAppliesToObjects
        {
            get { return _LabelAppliesToObjects; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set { _LabelAppliesToObjects = value; }
        }

        internal virtual System.Windows.Forms.GroupBox GBoxMovDef
        {
            get { return _GBoxMovDef; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set { _GBoxMovDef = value; }
        }

        internal virtual System.Windows.Forms.GroupBox GBoxMovOrder
        {
            get { return _GBoxMovOrder; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set { _GBoxMovOrder = value; }
        }

        internal virtual System.Windows.Forms.TextBox TBoxAxisX
        {
            get { return _TBoxAxisX; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler obj = this.TBoxRotAxX_Leave;
                if (_TBoxAxisX != null)
                {
                    _TBoxAxisX.Leave -= obj;
                }

                _TBoxAxisX = value;
                if (_TBoxAxisX != null)
                {
                    _TBoxAxisX.Leave += obj;
                }
            }
        }

        private System.Windows.Forms.TextBox _TBoxAxisX;

        internal virtual System.Windows.Forms.ToolTip ToolTip1
        {
            get { return _ToolTip1; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set { _ToolTip1 = value; }
        }

        internal virtual System.Windows.Forms.CheckBox CheckBoxDelSINfiles
        {
            get { return _CheckBoxDelSINfiles; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set { _CheckBoxDelSINfiles = value; }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem ContinuousToolStripMenuItem
        {
            get { return _ContinuousToolStripMenuItem; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler obj = this.ContinuousToolStripMenuItem_Click;
                if (_ContinuousToolStripMenuItem != null)
                {
                    _ContinuousToolStripMenuItem.Click -= obj;
                }

                _ContinuousToolStripMenuItem = value;
                if (_ContinuousToolStripMenuItem != null)
                {
                    _ContinuousToolStripMenuItem.Click += obj;
                }
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _ContinuousToolStripMenuItem;

        internal virtual System.Windows.Forms.ToolStripMenuItem DiscreteToolStripMenuItem
        {
            get { return _DiscreteToolStripMenuItem; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler obj = this.DiscreteToolStripMenuItem_Click;
                if (_DiscreteToolStripMenuItem != null)
                {
                    _DiscreteToolStripMenuItem.Click -= obj;
                }

                _DiscreteToolStripMenuItem = value;
                if (_DiscreteToolStripMenuItem != null)
                {
                    _DiscreteToolStripMenuItem.Click += obj;
                }
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _DiscreteToolStripMenuItem;

        private System.ComponentModel.IContainer components;
        private System.Windows.Forms.ContextMenuStrip _ContextMenuStripMovementType;
        private System.Windows.Forms.ToolStripMenuItem _RotationToolStripMenuItem;
        private System.Windows.Forms.Label _LabelStepSizeUnit;
        private System.Windows.Forms.Label _LabelLimitUnit;
        private System.Windows.Forms.Label _LabelStepSize;
        private System.Windows.Forms.Label _LabelLimit;
        private System.Windows.Forms.Label _LabelRotationSpeed;
        private System.Windows.Forms.Label _LabelRotationAxis;
        private System.Windows.Forms.Label _LabelRotationAnchor;
        private System.Windows.Forms.ContextMenuStrip _ContextMenuStrip1;
        private System.Windows.Forms.ToolStripMenuItem _ToolStripMenuItem1;
        private System.Windows.Forms.ToolStripMenuItem _ToolStripMenuItem2;
        private System.Windows.Forms.Label _Label2;
        private System.Windows.Forms.Label _Label3;
        private System.Windows.Forms.Label _Label4;
        private System.Windows.Forms.Label _LabelAppliesToObjects;
        private System.Windows.Forms.GroupBox _GBoxMovDef;
        private System.Windows.Forms.GroupBox _GBoxMovOrder;
        private System.Windows.Forms.ToolTip _ToolTip1;
        private System.Collections.Generic.List<System.Windows.Forms.Label> listOfMovementLabels;
        private System.Collections.Generic.List<System.Windows.Forms.TextBox> listOfMovementTBoxes;
        private System.Windows.Forms.Label _Label1;
        private System.Windows.Forms.Label _Label22;
        private int currentMovementIndex = 0;
        private int previousMovementIndex = -5;
        internal int movementID;
        private simtradraw.Movement currentMovement;
        private simtradraw.Movement mainMovement;
        private int numberOfSteps;
        internal System.Diagnostics.Stopwatch stopwatch2;
        private int movementTimerPeriod = 100;
        private System.Threading.Timer elapTimerRotation;

        private double timeStep;
        private System.Windows.Forms.CheckBox _CheckBoxDelSINfiles;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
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

        public FormMovement2() : base()
        {
            this.Load += this.FormMovement_Load;
            listOfMovementLabels = new System.Collections.Generic.List<System.Windows.Forms.Label>();
            listOfMovementTBoxes = new System.Collections.Generic.List<System.Windows.Forms.TextBox>();
            stopwatch2 = new System.Diagnostics.Stopwatch();
            movementTimerPeriod = 100;
            elapTimerRotation = new System.Threading.Timer(this.tickRotation, null, 0, this.movementTimerPeriod);
            timeStep = movementTimerPeriod * 0.001;

            // This call is required by the Windows Form Designer.
            InitializeComponent();
        }

        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(FormMovement2));
            this.ContextMenuStripMovementType = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.RotationToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ContinuousToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.DiscreteToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.TranslationToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ButtonRemove = new System.Windows.Forms.Button();
            this.ButtonMoveDown = new System.Windows.Forms.Button();
            this.ButtonMoveUp = new System.Windows.Forms.Button();
            this.LabelStepSizeUnit = new System.Windows.Forms.Label();
            this.LabelLimitUnit = new System.Windows.Forms.Label();
            this.LabelRotationSpeed = new System.Windows.Forms.Label();
            this.ContextMenuStrip1 = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.ToolStripMenuItem1 = new System.Windows.Forms.ToolStripMenuItem();
            this.ToolStripMenuItem2 = new System.Windows.Forms.ToolStripMenuItem();
            this.CheckBoxShowMovAxis = new System.Windows.Forms.CheckBox();
            this.Label1 = new System.Windows.Forms.Label();
            this.CheckBoxMain = new System.Windows.Forms.CheckBox();
            this.TBoxLimit = new System.Windows.Forms.TextBox();
            this.LabelLimit = new System.Windows.Forms.Label();
            this.ButtonCreateFiles = new System.Windows.Forms.Button();
            this.TBoxFileStepSize = new System.Windows.Forms.TextBox();
            this.LabelStepSize = new System.Windows.Forms.Label();
            this.TBoxMovementName = new System.Windows.Forms.TextBox();
            this.Label22 = new System.Windows.Forms.Label();
            this.TBoxSpeed = new System.Windows.Forms.TextBox();
            this.ButtonDeleteMovement = new System.Windows.Forms.Button();
            this.LBoxMovements = new System.Windows.Forms.ListBox();
            this.Label2 = new System.Windows.Forms.Label();
            this.ButtonNewMovement = new System.Windows.Forms.Button();
            this.LabelRotationAnchor = new System.Windows.Forms.Label();
            this.LabelRotationAxis = new System.Windows.Forms.Label();
            this.TBoxAnchorZ = new System.Windows.Forms.TextBox();
            this.TBoxAnchorY = new System.Windows.Forms.TextBox();
            this.TBoxAnchorX = new System.Windows.Forms.TextBox();
            this.TBoxAxisZ = new System.Windows.Forms.TextBox();
            this.TBoxAxisY = new System.Windows.Forms.TextBox();
            this.ButtonPlay = new System.Windows.Forms.Button();
            this.LBoxMovingObjects = new System.Windows.Forms.ListBox();
            this.LBoxAppliedMovements = new System.Windows.Forms.ListBox();
            this.Label3 = new System.Windows.Forms.Label();
            this.Label4 = new System.Windows.Forms.Label();
            this.LabelAppliesToObjects = new System.Windows.Forms.Label();
            this.GBoxMovDef = new System.Windows.Forms.GroupBox();
            this.TBoxAxisX = new System.Windows.Forms.TextBox();
            this.CLBoxAppliesToObjects = new CLB2();
            this.GBoxMovOrder = new System.Windows.Forms.GroupBox();
            this.ToolTip1 = new System.Windows.Forms.ToolTip(this.components);
            this.CheckBoxDelSINfiles = new System.Windows.Forms.CheckBox();
            this.ContextMenuStripMovementType.SuspendLayout();
            this.ContextMenuStrip1.SuspendLayout();
            this.GBoxMovDef.SuspendLayout();
            this.GBoxMovOrder.SuspendLayout();
            this.SuspendLayout();
            // 
            // ContextMenuStripMovementType
            // 
            this.ContextMenuStripMovementType.ImageScalingSize = new System.Drawing.Size(20, 20);
            this.ContextMenuStripMovementType.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.RotationToolStripMenuItem,
            this.TranslationToolStripMenuItem});
            this.ContextMenuStripMovementType.Name = "ContextMenuStrip1";
            this.ContextMenuStripMovementType.Size = new System.Drawing.Size(152, 52);
            // 
            // RotationToolStripMenuItem
            // 
            this.RotationToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.ContinuousToolStripMenuItem,
            this.DiscreteToolStripMenuItem});
            this.RotationToolStripMenuItem.Name = "RotationToolStripMenuItem";
            this.RotationToolStripMenuItem.Size = new System.Drawing.Size(151, 24);
            this.RotationToolStripMenuItem.Text = "Rotation";
            // 
            // ContinuousToolStripMenuItem
            // 
            this.ContinuousToolStripMenuItem.Name = "ContinuousToolStripMenuItem";
            this.ContinuousToolStripMenuItem.Size = new System.Drawing.Size(152, 24);
            this.ContinuousToolStripMenuItem.Text = "Continuous";
            // 
            // DiscreteToolStripMenuItem
            // 
            this.DiscreteToolStripMenuItem.Name = "DiscreteToolStripMenuItem";
            this.DiscreteToolStripMenuItem.Size = new System.Drawing.Size(152, 24);
            this.DiscreteToolStripMenuItem.Text = "Discrete";
            // 
            // TranslationToolStripMenuItem
            // 
            this.TranslationToolStripMenuItem.Name = "TranslationToolStripMenuItem";
            this.TranslationToolStripMenuItem.Size = new System.Drawing.Size(151, 24);
            this.TranslationToolStripMenuItem.Text = "Translation";
            // 
            // ButtonRemove
            // 
            this.ButtonRemove.Image = global::simtra_gui.My.Resources.Resources.ko_red;
            this.ButtonRemove.Location = new System.Drawing.Point(331, 79);
            this.ButtonRemove.Name = "ButtonRemove";
            this.ButtonRemove.Size = new System.Drawing.Size(30, 30);
            this.ButtonRemove.TabIndex = 4;
            this.ButtonRemove.UseVisualStyleBackColor = true;
            // 
            // ButtonMoveDown
            // 
            this.ButtonMoveDown.Image = global::simtra_gui.My.Resources.Resources.arrow_down_blue;
            this.ButtonMoveDown.Location = new System.Drawing.Point(331, 117);
            this.ButtonMoveDown.Name = "ButtonMoveDown";
            this.ButtonMoveDown.Size = new System.Drawing.Size(30, 30);
            this.ButtonMoveDown.TabIndex = 5;
            this.ButtonMoveDown.UseVisualStyleBackColor = true;
            // 
            // ButtonMoveUp
            // 
            this.ButtonMoveUp.Image = global::simtra_gui.My.Resources.Resources.arrow_up_blue;
            this.ButtonMoveUp.Location = new System.Drawing.Point(331, 43);
            this.ButtonMoveUp.Name = "ButtonMoveUp";
            this.ButtonMoveUp.Size = new System.Drawing.Size(30, 30);
            this.ButtonMoveUp.TabIndex = 3;
            this.ButtonMoveUp.UseVisualStyleBackColor = true;
            // 
            // LabelStepSizeUnit
            // 
            this.LabelStepSizeUnit.AutoSize = true;
            this.LabelStepSizeUnit.Location = new System.Drawing.Point(398, 238);
            this.LabelStepSizeUnit.Name = "LabelStepSizeUnit";
            this.LabelStepSizeUnit.Size = new System.Drawing.Size(46, 17);
            this.LabelStepSizeUnit.TabIndex = 25;
            this.LabelStepSizeUnit.Text = "° or m";
            // 
            // LabelLimitUnit
            // 
            this.LabelLimitUnit.AutoSize = true;
            this.LabelLimitUnit.Location = new System.Drawing.Point(399, 209);
            this.LabelLimitUnit.Name = "LabelLimitUnit";
            this.LabelLimitUnit.Size = new System.Drawing.Size(46, 17);
            this.LabelLimitUnit.TabIndex = 24;
            this.LabelLimitUnit.Text = "° or m";
            // 
            // LabelRotationSpeed
            // 
            this.LabelRotationSpeed.AutoSize = true;
            this.LabelRotationSpeed.Location = new System.Drawing.Point(45, 241);
            this.LabelRotationSpeed.Name = "LabelRotationSpeed";
            this.LabelRotationSpeed.Size = new System.Drawing.Size(51, 17);
            this.LabelRotationSpeed.TabIndex = 17;
            this.LabelRotationSpeed.Text = "speed:";
            // 
            // ContextMenuStrip1
            // 
            this.ContextMenuStrip1.ImageScalingSize = new System.Drawing.Size(20, 20);
            this.ContextMenuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.ToolStripMenuItem1,
            this.ToolStripMenuItem2});
            this.ContextMenuStrip1.Name = "ContextMenuStrip1";
            this.ContextMenuStrip1.Size = new System.Drawing.Size(152, 52);
            // 
            // ToolStripMenuItem1
            // 
            this.ToolStripMenuItem1.Name = "ToolStripMenuItem1";
            this.ToolStripMenuItem1.Size = new System.Drawing.Size(151, 24);
            this.ToolStripMenuItem1.Text = "Rotation";
            // 
            // ToolStripMenuItem2
            // 
            this.ToolStripMenuItem2.Name = "ToolStripMenuItem2";
            this.ToolStripMenuItem2.Size = new System.Drawing.Size(151, 24);
            this.ToolStripMenuItem2.Text = "Translation";
            // 
            // CheckBoxShowMovAxis
            // 
            this.CheckBoxShowMovAxis.AutoSize = true;
            this.CheckBoxShowMovAxis.Location = new System.Drawing.Point(279, 153);
            this.CheckBoxShowMovAxis.Name = "CheckBoxShowMovAxis";
            this.CheckBoxShowMovAxis.Size = new System.Drawing.Size(92, 21);
            this.CheckBoxShowMovAxis.TabIndex = 11;
            this.CheckBoxShowMovAxis.Text = "Show axis";
            this.CheckBoxShowMovAxis.UseVisualStyleBackColor = true;
            // 
            // Label1
            // 
            this.Label1.AutoSize = true;
            this.Label1.Location = new System.Drawing.Point(153, 241);
            this.Label1.Name = "Label1";
            this.Label1.Size = new System.Drawing.Size(68, 17);
            this.Label1.TabIndex = 10;
            this.Label1.Text = "°/s or m/s";
            // 
            // CheckBoxMain
            // 
            this.CheckBoxMain.AutoSize = true;
            this.CheckBoxMain.Location = new System.Drawing.Point(279, 180);
            this.CheckBoxMain.Name = "CheckBoxMain";
            this.CheckBoxMain.Size = new System.Drawing.Size(143, 21);
            this.CheckBoxMain.TabIndex = 12;
            this.CheckBoxMain.Text = "Is main movement";
            this.CheckBoxMain.UseVisualStyleBackColor = true;
            // 
            // TBoxLimit
            // 
            this.TBoxLimit.Location = new System.Drawing.Point(348, 207);
            this.TBoxLimit.Name = "TBoxLimit";
            this.TBoxLimit.Size = new System.Drawing.Size(45, 22);
            this.TBoxLimit.TabIndex = 22;
            // 
            // LabelLimit
            // 
            this.LabelLimit.AutoSize = true;
            this.LabelLimit.Location = new System.Drawing.Point(301, 210);
            this.LabelLimit.Name = "LabelLimit";
            this.LabelLimit.Size = new System.Drawing.Size(41, 17);
            this.LabelLimit.TabIndex = 21;
            this.LabelLimit.Text = "Limit:";
            // 
            // ButtonCreateFiles
            // 
            this.ButtonCreateFiles.Location = new System.Drawing.Point(768, 241);
            this.ButtonCreateFiles.Name = "ButtonCreateFiles";
            this.ButtonCreateFiles.Size = new System.Drawing.Size(85, 50);
            this.ButtonCreateFiles.TabIndex = 6;
            this.ButtonCreateFiles.Text = "Create files";
            this.ButtonCreateFiles.UseVisualStyleBackColor = true;
            // 
            // TBoxFileStepSize
            // 
            this.TBoxFileStepSize.Location = new System.Drawing.Point(347, 235);
            this.TBoxFileStepSize.Name = "TBoxFileStepSize";
            this.TBoxFileStepSize.Size = new System.Drawing.Size(45, 22);
            this.TBoxFileStepSize.TabIndex = 23;
            // 
            // LabelStepSize
            // 
            this.LabelStepSize.AutoSize = true;
            this.LabelStepSize.Location = new System.Drawing.Point(271, 238);
            this.LabelStepSize.Name = "LabelStepSize";
            this.LabelStepSize.Size = new System.Drawing.Size(70, 17);
            this.LabelStepSize.TabIndex = 20;
            this.LabelStepSize.Text = "Step size:";
            // 
            // TBoxMovementName
            // 
            this.TBoxMovementName.Location = new System.Drawing.Point(103, 154);
            this.TBoxMovementName.Name = "TBoxMovementName";
            this.TBoxMovementName.Size = new System.Drawing.Size(146, 22);
            this.TBoxMovementName.TabIndex = 2;
            // 
            // Label22
            // 
            this.Label22.AutoSize = true;
            this.Label22.Location = new System.Drawing.Point(48, 157);
            this.Label22.Name = "Label22";
            this.Label22.Size = new System.Drawing.Size(49, 17);
            this.Label22.TabIndex = 5;
            this.Label22.Text = "Name:";
            // 
            // TBoxSpeed
            // 
            this.TBoxSpeed.Location = new System.Drawing.Point(103, 238);
            this.TBoxSpeed.Name = "TBoxSpeed";
            this.TBoxSpeed.Size = new System.Drawing.Size(45, 22);
            this.TBoxSpeed.TabIndex = 9;
            // 
            // ButtonDeleteMovement
            // 
            this.ButtonDeleteMovement.Location = new System.Drawing.Point(12, 79);
            this.ButtonDeleteMovement.Name = "ButtonDeleteMovement";
            this.ButtonDeleteMovement.Size = new System.Drawing.Size(85, 30);
            this.ButtonDeleteMovement.TabIndex = 1;
            this.ButtonDeleteMovement.Text = "Delete";
            this.ButtonDeleteMovement.UseVisualStyleBackColor = true;
            // 
            // LBoxMovements
            // 
            this.LBoxMovements.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed;
            this.LBoxMovements.Font = new System.Drawing.Font("Microsoft Sans Serif", 7.8f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.LBoxMovements.FormattingEnabled = true;
            this.LBoxMovements.HorizontalScrollbar = true;
            this.LBoxMovements.ItemHeight = 16;
            this.LBoxMovements.Location = new System.Drawing.Point(103, 47);
            this.LBoxMovements.Name = "LBoxMovements";
            this.LBoxMovements.Size = new System.Drawing.Size(146, 100);
            this.LBoxMovements.TabIndex = 2;
            // 
            // Label2
            // 
            this.Label2.AutoSize = true;
            this.Label2.Location = new System.Drawing.Point(14, 27);
            this.Label2.Name = "Label2";
            this.Label2.Size = new System.Drawing.Size(106, 17);
            this.Label2.TabIndex = 0;
            this.Label2.Text = "Moving objects:";
            // 
            // ButtonNewMovement
            // 
            this.ButtonNewMovement.BackColor = System.Drawing.SystemColors.Control;
            this.ButtonNewMovement.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None;
            this.ButtonNewMovement.Image = global::simtra_gui.My.Resources.Resources.downarrow1;
            this.ButtonNewMovement.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.ButtonNewMovement.Location = new System.Drawing.Point(12, 47);
            this.ButtonNewMovement.Name = "ButtonNewMovement";
            this.ButtonNewMovement.Size = new System.Drawing.Size(85, 30);
            this.ButtonNewMovement.TabIndex = 1;
            this.ButtonNewMovement.Text = "New";
            this.ButtonNewMovement.UseVisualStyleBackColor = false;
            // 
            // LabelRotationAnchor
            // 
            this.LabelRotationAnchor.AutoSize = true;
            this.LabelRotationAnchor.Location = new System.Drawing.Point(54, 213);
            this.LabelRotationAnchor.Name = "LabelRotationAnchor";
            this.LabelRotationAnchor.Size = new System.Drawing.Size(43, 17);
            this.LabelRotationAnchor.TabIndex = 13;
            this.LabelRotationAnchor.Text = "point:";
            this.LabelRotationAnchor.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LabelRotationAxis
            // 
            this.LabelRotationAxis.AutoSize = true;
            this.LabelRotationAxis.Location = new System.Drawing.Point(60, 185);
            this.LabelRotationAxis.Name = "LabelRotationAxis";
            this.LabelRotationAxis.Size = new System.Drawing.Size(36, 17);
            this.LabelRotationAxis.TabIndex = 8;
            this.LabelRotationAxis.Text = "axis:";
            this.LabelRotationAxis.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // TBoxAnchorZ
            // 
            this.TBoxAnchorZ.Location = new System.Drawing.Point(204, 210);
            this.TBoxAnchorZ.Name = "TBoxAnchorZ";
            this.TBoxAnchorZ.Size = new System.Drawing.Size(45, 22);
            this.TBoxAnchorZ.TabIndex = 8;
            this.ToolTip1.SetToolTip(this.TBoxAnchorZ, "z coordinate of axis anchor point");
            // 
            // TBoxAnchorY
            // 
            this.TBoxAnchorY.Location = new System.Drawing.Point(153, 210);
            this.TBoxAnchorY.Name = "TBoxAnchorY";
            this.TBoxAnchorY.Size = new System.Drawing.Size(45, 22);
            this.TBoxAnchorY.TabIndex = 7;
            this.ToolTip1.SetToolTip(this.TBoxAnchorY, "y coordinate of axis anchor point");
            // 
            // TBoxAnchorX
            // 
            this.TBoxAnchorX.Location = new System.Drawing.Point(103, 210);
            this.TBoxAnchorX.Name = "TBoxAnchorX";
            this.TBoxAnchorX.Size = new System.Drawing.Size(45, 22);
            this.TBoxAnchorX.TabIndex = 6;
            this.ToolTip1.SetToolTip(this.TBoxAnchorX, "x coordinate of axis anchor point");
            // 
            // TBoxAxisZ
            // 
            this.TBoxAxisZ.Location = new System.Drawing.Point(204, 182);
            this.TBoxAxisZ.Name = "TBoxAxisZ";
            this.TBoxAxisZ.Size = new System.Drawing.Size(45, 22);
            this.TBoxAxisZ.TabIndex = 5;
            this.ToolTip1.SetToolTip(this.TBoxAxisZ, "z coordinate of axis movement");
            // 
            // TBoxAxisY
            // 
            this.TBoxAxisY.Location = new System.Drawing.Point(153, 182);
            this.TBoxAxisY.Name = "TBoxAxisY";
            this.TBoxAxisY.Size = new System.Drawing.Size(45, 22);
            this.TBoxAxisY.TabIndex = 4;
            this.ToolTip1.SetToolTip(this.TBoxAxisY, "y coordinate of movement axis");
            // 
            // ButtonPlay
            // 
            this.ButtonPlay.Image = global::simtra_gui.My.Resources.Resources.playbutton;
            this.ButtonPlay.Location = new System.Drawing.Point(677, 241);
            this.ButtonPlay.Name = "ButtonPlay";
            this.ButtonPlay.Size = new System.Drawing.Size(85, 51);
            this.ButtonPlay.TabIndex = 7;
            this.ButtonPlay.UseVisualStyleBackColor = true;
            // 
            // LBoxMovingObjects
            // 
            this.LBoxMovingObjects.Font = new System.Drawing.Font("Microsoft Sans Serif", 7.8f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.LBoxMovingObjects.FormattingEnabled = true;
            this.LBoxMovingObjects.HorizontalScrollbar = true;
            this.LBoxMovingObjects.ItemHeight = 16;
            this.LBoxMovingObjects.Location = new System.Drawing.Point(17, 47);
            this.LBoxMovingObjects.Name = "LBoxMovingObjects";
            this.LBoxMovingObjects.Size = new System.Drawing.Size(146, 100);
            this.LBoxMovingObjects.TabIndex = 8;
            // 
            // LBoxAppliedMovements
            // 
            this.LBoxAppliedMovements.Font = new System.Drawing.Font("Microsoft Sans Serif", 7.8f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.LBoxAppliedMovements.FormattingEnabled = true;
            this.LBoxAppliedMovements.HorizontalScrollbar = true;
            this.LBoxAppliedMovements.ItemHeight = 16;
            this.LBoxAppliedMovements.Location = new System.Drawing.Point(179, 47);
            this.LBoxAppliedMovements.Name = "LBoxAppliedMovements";
            this.LBoxAppliedMovements.Size = new System.Drawing.Size(146, 100);
            this.LBoxAppliedMovements.TabIndex = 2;
            // 
            // Label3
            // 
            this.Label3.AutoSize = true;
            this.Label3.Location = new System.Drawing.Point(176, 27);
            this.Label3.Name = "Label3";
            this.Label3.Size = new System.Drawing.Size(135, 17);
            this.Label3.TabIndex = 1;
            this.Label3.Text = "Applied movements:";
            // 
            // Label4
            // 
            this.Label4.AutoSize = true;
            this.Label4.Location = new System.Drawing.Point(100, 27);
            this.Label4.Name = "Label4";
            this.Label4.Size = new System.Drawing.Size(84, 17);
            this.Label4.TabIndex = 0;
            this.Label4.Text = "Movements:";
            // 
            // LabelAppliesToObjects
            // 
            this.LabelAppliesToObjects.AutoSize = true;
            this.LabelAppliesToObjects.Location = new System.Drawing.Point(276, 23);
            this.LabelAppliesToObjects.Name = "LabelAppliesToObjects";
            this.LabelAppliesToObjects.Size = new System.Drawing.Size(74, 17);
            this.LabelAppliesToObjects.TabIndex = 26;
            this.LabelAppliesToObjects.Text = "Applies to:";
            // 
            // GBoxMovDef
            // 
            this.GBoxMovDef.Controls.Add(this.TBoxAxisX);
            this.GBoxMovDef.Controls.Add(this.LBoxMovements);
            this.GBoxMovDef.Controls.Add(this.LabelAppliesToObjects);
            this.GBoxMovDef.Controls.Add(this.Label4);
            this.GBoxMovDef.Controls.Add(this.TBoxAxisY);
            this.GBoxMovDef.Controls.Add(this.TBoxAxisZ);
            this.GBoxMovDef.Controls.Add(this.TBoxAnchorX);
            this.GBoxMovDef.Controls.Add(this.TBoxAnchorY);
            this.GBoxMovDef.Controls.Add(this.TBoxAnchorZ);
            this.GBoxMovDef.Controls.Add(this.LabelRotationAxis);
            this.GBoxMovDef.Controls.Add(this.LabelStepSizeUnit);
            this.GBoxMovDef.Controls.Add(this.LabelRotationAnchor);
            this.GBoxMovDef.Controls.Add(this.LabelLimitUnit);
            this.GBoxMovDef.Controls.Add(this.CLBoxAppliesToObjects);
            this.GBoxMovDef.Controls.Add(this.LabelRotationSpeed);
            this.GBoxMovDef.Controls.Add(this.ButtonNewMovement);
            this.GBoxMovDef.Controls.Add(this.CheckBoxShowMovAxis);
            this.GBoxMovDef.Controls.Add(this.ButtonDeleteMovement);
            this.GBoxMovDef.Controls.Add(this.Label1);
            this.GBoxMovDef.Controls.Add(this.TBoxSpeed);
            this.GBoxMovDef.Controls.Add(this.CheckBoxMain);
            this.GBoxMovDef.Controls.Add(this.Label22);
            this.GBoxMovDef.Controls.Add(this.TBoxLimit);
            this.GBoxMovDef.Controls.Add(this.TBoxMovementName);
            this.GBoxMovDef.Controls.Add(this.LabelLimit);
            this.GBoxMovDef.Controls.Add(this.LabelStepSize);
            this.GBoxMovDef.Controls.Add(this.TBoxFileStepSize);
            this.GBoxMovDef.Location = new System.Drawing.Point(12, 12);
            this.GBoxMovDef.Name = "GBoxMovDef";
            this.GBoxMovDef.Size = new System.Drawing.Size(460, 279);
            this.GBoxMovDef.TabIndex = 0;
            this.GBoxMovDef.TabStop = false;
            this.GBoxMovDef.Text = "Movement definition";
            // 
            // TBoxAxisX
            // 
            this.TBoxAxisX.Location = new System.Drawing.Point(103, 182);
            this.TBoxAxisX.Name = "TBoxAxisX";
            this.TBoxAxisX.Size = new System.Drawing.Size(45, 22);
            this.TBoxAxisX.TabIndex = 3;
            this.ToolTip1.SetToolTip(this.TBoxAxisX, "x coordinate of movement axis");
            // 
            // CLBoxAppliesToObjects
            // 
            this.CLBoxAppliesToObjects.CheckOnClick = true;
            this.CLBoxAppliesToObjects.FormattingEnabled = true;
            this.CLBoxAppliesToObjects.HorizontalScrollbar = true;
            this.CLBoxAppliesToObjects.Location = new System.Drawing.Point(279, 43);
            this.CLBoxAppliesToObjects.Name = "CLBoxAppliesToObjects";
            this.CLBoxAppliesToObjects.Size = new System.Drawing.Size(146, 104);
            this.CLBoxAppliesToObjects.TabIndex = 12;
            // 
            // GBoxMovOrder
            // 
            this.GBoxMovOrder.Controls.Add(this.LBoxMovingObjects);
            this.GBoxMovOrder.Controls.Add(this.ButtonMoveUp);
            this.GBoxMovOrder.Controls.Add(this.Label3);
            this.GBoxMovOrder.Controls.Add(this.ButtonMoveDown);
            this.GBoxMovOrder.Controls.Add(this.LBoxAppliedMovements);
            this.GBoxMovOrder.Controls.Add(this.ButtonRemove);
            this.GBoxMovOrder.Controls.Add(this.Label2);
            this.GBoxMovOrder.Location = new System.Drawing.Point(478, 12);
            this.GBoxMovOrder.Name = "GBoxMovOrder";
            this.GBoxMovOrder.Size = new System.Drawing.Size(375, 222);
            this.GBoxMovOrder.TabIndex = 1;
            this.GBoxMovOrder.TabStop = false;
            this.GBoxMovOrder.Text = "Movement order";
            // 
            // CheckBoxDelSINfiles
            // 
            this.CheckBoxDelSINfiles.AutoSize = true;
            this.CheckBoxDelSINfiles.Location = new System.Drawing.Point(532, 248);
            this.CheckBoxDelSINfiles.Name = "CheckBoxDelSINfiles";
            this.CheckBoxDelSINfiles.Size = new System.Drawing.Size(139, 38);
            this.CheckBoxDelSINfiles.TabIndex = 8;
            this.CheckBoxDelSINfiles.Text = "Delete input files \r\nafter simulations";
            this.CheckBoxDelSINfiles.UseVisualStyleBackColor = true;
            // 
            // FormMovement2
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(8F, 16F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(882, 303);
            this.Controls.Add(this.CheckBoxDelSINfiles);
            this.Controls.Add(this.GBoxMovOrder);
            this.Controls.Add(this.GBoxMovDef);
            this.Controls.Add(this.ButtonCreateFiles);
            this.Controls.Add(this.ButtonPlay);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "FormMovement2";
            this.Text = "Object Movement";
            this.ContextMenuStripMovementType.ResumeLayout(false);
            this.ContextMenuStrip1.ResumeLayout(false);
            this.GBoxMovDef.ResumeLayout(false);
            this.GBoxMovDef.PerformLayout();
            this.GBoxMovOrder.ResumeLayout(false);
            this.GBoxMovOrder.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }
    }
}
