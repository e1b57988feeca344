using System.Windows.Forms;
using simtracalc;

namespace simtra_gui
{
    public partial class FormPeriodicTable : Form
    {
        /// <summary>
        /// Holds components that are not controls, such as the tooltip, so they can be disposed
        /// together with the form.
        /// </summary>
        private global::System.ComponentModel.IContainer components;

        /// <summary>
        /// Plain labels named _Line1 to _Line6; nothing in this file reads them, so the layout code
        /// alone decides where they sit.
        /// </summary>
        private global::System.Windows.Forms.Label _Line6;
        private global::System.Windows.Forms.Label _Line5;
        private global::System.Windows.Forms.Label _Line4;
        private global::System.Windows.Forms.Label _Line3;
        private global::System.Windows.Forms.Label _Line2;
        private global::System.Windows.Forms.Label _Line1;
        /// <summary>
        /// One button per element, named by atomic number from 1 to 118. The declaration order is
        /// not numeric (1, then 103 down to 89, 71 down to 57, and so on), so code should never
        /// depend on field order to find an element.
        /// </summary>
        private global::System.Windows.Forms.Button _bPT1;
        private global::System.Windows.Forms.Button _bPT103;
        private global::System.Windows.Forms.Button _bPT102;
        private global::System.Windows.Forms.Button _bPT101;
        private global::System.Windows.Forms.Button _bPT100;
        private global::System.Windows.Forms.Button _bPT99;
        private global::System.Windows.Forms.Button _bPT98;
        private global::System.Windows.Forms.Button _bPT97;
        private global::System.Windows.Forms.Button _bPT96;
        private global::System.Windows.Forms.Button _bPT95;
        private global::System.Windows.Forms.Button _bPT94;
        private global::System.Windows.Forms.Button _bPT93;
        private global::System.Windows.Forms.Button _bPT92;
        private global::System.Windows.Forms.Button _bPT91;
        private global::System.Windows.Forms.Button _bPT90;
        private global::System.Windows.Forms.Button _bPT89;
        /// <summary>
        /// The 57 to 71 and 89 to 103 runs are declared as separate blocks, apart from their
        /// periods. Any numeric ordering has to come from the number in the name or from an
        /// explicit array, not from these blocks.
        /// </summary>
        private global::System.Windows.Forms.Button _bPT71;
        private global::System.Windows.Forms.Button _bPT70;
        private global::System.Windows.Forms.Button _bPT69;
        private global::System.Windows.Forms.Button _bPT68;
        private global::System.Windows.Forms.Button _bPT67;
        private global::System.Windows.Forms.Button _bPT66;
        private global::System.Windows.Forms.Button _bPT65;
        private global::System.Windows.Forms.Button _bPT64;
        private global::System.Windows.Forms.Button _bPT63;
        private global::System.Windows.Forms.Button _bPT62;
        private global::System.Windows.Forms.Button _bPT61;
        private global::System.Windows.Forms.Button _bPT60;
        private global::System.Windows.Forms.Button _bPT59;
        private global::System.Windows.Forms.Button _bPT58;
        private global::System.Windows.Forms.Button _bPT57;
        private global::System.Windows.Forms.Button _bPT118;
        private global::System.Windows.Forms.Button _bPT117;
        private global::System.Windows.Forms.Button _bPT116;
        private global::System.Windows.Forms.Button _bPT115;
        private global::System.Windows.Forms.Button _bPT114;
        private global::System.Windows.Forms.Button _bPT113;
        private global::System.Windows.Forms.Button _bPT112;
        private global::System.Windows.Forms.Button _bPT111;
        private global::System.Windows.Forms.Button _bPT110;
        private global::System.Windows.Forms.Button _bPT109;
        private global::System.Windows.Forms.Button _bPT108;
        private global::System.Windows.Forms.Button _bPT107;
        private global::System.Windows.Forms.Button _bPT106;
        private global::System.Windows.Forms.Button _bPT105;
        private global::System.Windows.Forms.Button _bPT104;
        private global::System.Windows.Forms.Button _bPT88;
        private global::System.Windows.Forms.Button _bPT87;
        private global::System.Windows.Forms.Button _bPT86;
        private global::System.Windows.Forms.Button _bPT85;
        private global::System.Windows.Forms.Button _bPT84;
        private global::System.Windows.Forms.Button _bPT83;
        private global::System.Windows.Forms.Button _bPT82;
        private global::System.Windows.Forms.Button _bPT81;
        private global::System.Windows.Forms.Button _bPT80;
        private global::System.Windows.Forms.Button _bPT79;
        private global::System.Windows.Forms.Button _bPT78;
        private global::System.Windows.Forms.Button _bPT77;
        private global::System.Windows.Forms.Button _bPT76;
        private global::System.Windows.Forms.Button _bPT75;
        private global::System.Windows.Forms.Button _bPT74;
        private global::System.Windows.Forms.Button _bPT73;
        private global::System.Windows.Forms.Button _bPT72;
        private global::System.Windows.Forms.Button _bPT56;
        private global::System.Windows.Forms.Button _bPT55;
        private global::System.Windows.Forms.Button _bPT54;
        private global::System.Windows.Forms.Button _bPT53;
        private global::System.Windows.Forms.Button _bPT52;
        private global::System.Windows.Forms.Button _bPT51;
        private global::System.Windows.Forms.Button _bPT50;
        private global::System.Windows.Forms.Button _bPT49;
        private global::System.Windows.Forms.Button _bPT48;
        private global::System.Windows.Forms.Button _bPT47;
        private global::System.Windows.Forms.Button _bPT46;
        private global::System.Windows.Forms.Button _bPT45;
        private global::System.Windows.Forms.Button _bPT44;
        private global::System.Windows.Forms.Button _bPT43;
        private global::System.Windows.Forms.Button _bPT42;
        private global::System.Windows.Forms.Button _bPT41;
        private global::System.Windows.Forms.Button _bPT40;
        private global::System.Windows.Forms.Button _bPT39;
        private global::System.Windows.Forms.Button _bPT38;
        private global::System.Windows.Forms.Button _bPT37;
        private global::System.Windows.Forms.Button _bPT36;
        private global::System.Windows.Forms.Button _bPT35;
        private global::System.Windows.Forms.Button _bPT34;
        private global::System.Windows.Forms.Button _bPT33;
        private global::System.Windows.Forms.Button _bPT32;
        private global::System.Windows.Forms.Button _bPT31;
        private global::System.Windows.Forms.Button _bPT30;
        private global::System.Windows.Forms.Button _bPT29;
        private global::System.Windows.Forms.Button _bPT28;
        private global::System.Windows.Forms.Button _bPT27;
        private global::System.Windows.Forms.Button _bPT26;
        private global::System.Windows.Forms.Button _bPT25;
        private global::System.Windows.Forms.Button _bPT24;
        private global::System.Windows.Forms.Button _bPT23;
        private global::System.Windows.Forms.Button _bPT22;
        private global::System.Windows.Forms.Button _bPT21;
        private global::System.Windows.Forms.Button _bPT20;
        private global::System.Windows.Forms.Button _bPT19;
        private global::System.Windows.Forms.Button _bPT18;
        private global::System.Windows.Forms.Button _bPT17;
        private global::System.Windows.Forms.Button _bPT16;
        private global::System.Windows.Forms.Button _bPT15;
        private global::System.Windows.Forms.Button _bPT14;
        private global::System.Windows.Forms.Button _bPT13;
        private global::System.Windows.Forms.Button _bPT12;
        private global::System.Windows.Forms.Button _bPT11;
        private global::System.Windows.Forms.Button _bPT10;
        private global::System.Windows.Forms.Button _bPT9;
        private global::System.Windows.Forms.Button _bPT8;
        private global::System.Windows.Forms.Button _bPT7;
        private global::System.Windows.Forms.Button _bPT6;
        private global::System.Windows.Forms.Button _bPT5;
        private global::System.Windows.Forms.Button _bPT4;
        private global::System.Windows.Forms.Button _bPT3;
        private global::System.Windows.Forms.Button _bPT2;
        /// <summary>
        /// One tooltip shared by the form's controls.
        /// </summary>
        private global::System.Windows.Forms.ToolTip _ToolTip1;
        /// <summary>
        /// Group captions 1 to 18, one per periodic table column.
        /// </summary>
        private global::System.Windows.Forms.Label _lbl_g1;
        private global::System.Windows.Forms.Label _lbl_g2;
        private global::System.Windows.Forms.Label _lbl_g3;
        private global::System.Windows.Forms.Label _lbl_g4;
        private global::System.Windows.Forms.Label _lbl_g5;
        private global::System.Windows.Forms.Label _lbl_g6;
        private global::System.Windows.Forms.Label _lbl_g7;
        private global::System.Windows.Forms.Label _lbl_g8;
        private global::System.Windows.Forms.Label _lbl_g9;
        private global::System.Windows.Forms.Label _lbl_g10;
        private global::System.Windows.Forms.Label _lbl_g11;
        private global::System.Windows.Forms.Label _lbl_g12;
        private global::System.Windows.Forms.Label _lbl_g13;
        private global::System.Windows.Forms.Label _lbl_g14;
        private global::System.Windows.Forms.Label _lbl_g15;
        private global::System.Windows.Forms.Label _lbl_g16;
        private global::System.Windows.Forms.Label _lbl_g17;
        private global::System.Windows.Forms.Label _lbl_g18;
        /// <summary>
        /// Only one period caption field is declared here, unlike the eighteen group captions.
        /// </summary>
        private global::System.Windows.Forms.Label _lbl_p1;
        private global::System.Windows.Forms.Label _Label1;
        private global::System.Windows.Forms.Label _Label2;
        private global::System.Windows.Forms.Label _Label3;
        private global::System.Windows.Forms.Label _Label4;
        private global::System.Windows.Forms.Label _Label5;
        /// <summary>
        /// The switch that changes what the element buttons show.
        /// </summary>
        private global::System.Windows.Forms.Button _PT_btnLabels;
        /// <summary>
        /// Value fields for the selected element. Each descriptive label is a separate _LabelN
        /// field, so renaming one does not change the other.
        /// </summary>
        private global::System.Windows.Forms.Label _LabelZ;
        private global::System.Windows.Forms.Label _LabelX;
        private global::System.Windows.Forms.Label _LabelName;
        private global::System.Windows.Forms.Label _Label7;
        private global::System.Windows.Forms.Label _Label8;
        private global::System.Windows.Forms.Label _LabelMAImass;
        private global::System.Windows.Forms.Label _LabelMAIWeight;
        private global::System.Windows.Forms.Label _Label11;
        private global::System.Windows.Forms.Label _LabelNaturalweight;
        private global::System.Windows.Forms.Label _Label13;
        private global::System.Windows.Forms.Label _LabelDensity;
        /// <summary>
        /// Frame around the selected element's property fields.
        /// </summary>
        private global::System.Windows.Forms.GroupBox _GroupBox1;
        private global::System.Windows.Forms.Label _LabelGroup;
        private global::System.Windows.Forms.Label _Label15;
        private global::System.Windows.Forms.Label _LabelRadius;
        private global::System.Windows.Forms.Label _Label10;
        private global::System.Windows.Forms.Label _LabelHeatSub;
        private global::System.Windows.Forms.Label _Label9;
        private global::System.Windows.Forms.Label _Label6;

        /// <summary>
        /// Public and created when the form is built, so callers can read it before any element is
        /// chosen without getting null. Its contents then are whatever the Elementfields
        /// constructor leaves.
        /// </summary>
        public simtracalc.Elementfields SelectedElementFields = new simtracalc.Elementfields();

        /// <summary>
        /// Declared without an initializer, so it stays null until some code assigns it. Indexing
        /// it before then throws.
        /// </summary>
        Button[] buttonsPT;
        /// <summary>
        /// Each form gets its own PTable instance; nothing here shares it with other windows.
        /// </summary>
        PTable pt = new PTable();

        /// <summary>
        /// Public flag that callers can read after the window closes. It starts false and stays
        /// false unless other code on the form sets it.
        /// </summary>
        public bool result = false;
    }
}
