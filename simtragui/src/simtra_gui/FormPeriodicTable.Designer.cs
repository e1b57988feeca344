using Microsoft.VisualBasic.CompilerServices;
using System;
using System.CodeDom.Compiler;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace simtra_gui
{
    public partial class FormPeriodicTable : System.Windows.Forms.Form
    {
        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
        [global::System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.Line1 = new System.Windows.Forms.Label();
            this.Line2 = new System.Windows.Forms.Label();
            this.Line3 = new System.Windows.Forms.Label();
            this.Line4 = new System.Windows.Forms.Label();
            this.Line5 = new System.Windows.Forms.Label();
            this.Line6 = new System.Windows.Forms.Label();
            this.bPT1 = new System.Windows.Forms.Button();
            this.bPT2 = new System.Windows.Forms.Button();
            this.bPT3 = new System.Windows.Forms.Button();
            this.bPT4 = new System.Windows.Forms.Button();
            this.bPT5 = new System.Windows.Forms.Button();
            this.bPT6 = new System.Windows.Forms.Button();
            this.bPT7 = new System.Windows.Forms.Button();
            this.bPT8 = new System.Windows.Forms.Button();
            this.bPT9 = new System.Windows.Forms.Button();
            this.bPT10 = new System.Windows.Forms.Button();
            this.bPT11 = new System.Windows.Forms.Button();
            this.bPT12 = new System.Windows.Forms.Button();
            this.bPT13 = new System.Windows.Forms.Button();
            this.bPT14 = new System.Windows.Forms.Button();
            this.bPT15 = new System.Windows.Forms.Button();
            this.bPT16 = new System.Windows.Forms.Button();
            this.bPT17 = new System.Windows.Forms.Button();
            this.bPT18 = new System.Windows.Forms.Button();
            this.bPT19 = new System.Windows.Forms.Button();
            this.bPT20 = new System.Windows.Forms.Button();
            this.bPT21 = new System.Windows.Forms.Button();
            this.bPT22 = new System.Windows.Forms.Button();
            this.bPT23 = new System.Windows.Forms.Button();
            this.bPT24 = new System.Windows.Forms.Button();
            this.bPT25 = new System.Windows.Forms.Button();
            this.bPT26 = new System.Windows.Forms.Button();
            this.bPT27 = new System.Windows.Forms.Button();
            this.bPT28 = new System.Windows.Forms.Button();
            this.bPT29 = new System.Windows.Forms.Button();
            this.bPT30 = new System.Windows.Forms.Button();
            this.bPT31 = new System.Windows.Forms.Button();
            this.bPT32 = new System.Windows.Forms.Button();
            this.bPT33 = new System.Windows.Forms.Button();
            this.bPT34 = new System.Windows.Forms.Button();
            this.bPT35 = new System.Windows.Forms.Button();
            this.bPT36 = new System.Windows.Forms.Button();
            this.bPT37 = new System.Windows.Forms.Button();
            this.bPT38 = new System.Windows.Forms.Button();
            this.bPT39 = new System.Windows.Forms.Button();
            this.bPT40 = new System.Windows.Forms.Button();
            this.bPT41 = new System.Windows.Forms.Button();
            this.bPT42 = new System.Windows.Forms.Button();
            this.bPT43 = new System.Windows.Forms.Button();
            this.bPT44 = new System.Windows.Forms.Button();
            this.bPT45 = new System.Windows.Forms.Button();
            this.bPT46 = new System.Windows.Forms.Button();
            this.bPT47 = new System.Windows.Forms.Button();
            this.bPT48 = new System.Windows.Forms.Button();
            this.bPT49 = new System.Windows.Forms.Button();
            this.bPT50 = new System.Windows.Forms.Button();
            this.bPT51 = new System.Windows.Forms.Button();
            this.bPT52 = new System.Windows.Forms.Button();
            this.bPT53 = new System.Windows.Forms.Button();
            this.bPT54 = new System.Windows.Forms.Button();
            this.bPT55 = new System.Windows.Forms.Button();
            this.bPT56 = new System.Windows.Forms.Button();
            this.bPT57 = new System.Windows.Forms.Button();
            this.bPT58 = new System.Windows.Forms.Button();
            this.bPT59 = new System.Windows.Forms.Button();
            this.bPT60 = new System.Windows.Forms.Button();
            this.bPT61 = new System.Windows.Forms.Button();
            this.bPT62 = new System.Windows.Forms.Button();
            this.bPT63 = new System.Windows.Forms.Button();
            this.bPT64 = new System.Windows.Forms.Button();
            this.bPT65 = new System.Windows.Forms.Button();
            this.bPT66 = new System.Windows.Forms.Button();
            this.bPT67 = new System.Windows.Forms.Button();
            this.bPT68 = new System.Windows.Forms.Button();
            this.bPT69 = new System.Windows.Forms.Button();
            this.bPT70 = new System.Windows.Forms.Button();
            this.bPT71 = new System.Windows.Forms.Button();
            this.bPT72 = new System.Windows.Forms.Button();
            this.bPT73 = new System.Windows.Forms.Button();
            this.bPT74 = new System.Windows.Forms.Button();
            this.bPT75 = new System.Windows.Forms.Button();
            this.bPT76 = new System.Windows.Forms.Button();
            this.bPT77 = new System.Windows.Forms.Button();
            this.bPT78 = new System.Windows.Forms.Button();
            this.bPT79 = new System.Windows.Forms.Button();
            this.bPT80 = new System.Windows.Forms.Button();
            this.bPT81 = new System.Windows.Forms.Button();
            this.bPT82 = new System.Windows.Forms.Button();
            this.bPT83 = new System.Windows.Forms.Button();
            this.bPT84 = new System.Windows.Forms.Button();
            this.bPT85 = new System.Windows.Forms.Button();
            this.bPT86 = new System.Windows.Forms.Button();
            this.bPT87 = new System.Windows.Forms.Button();
            this.bPT88 = new System.Windows.Forms.Button();
            this.bPT89 = new System.Windows.Forms.Button();
            this.bPT90 = new System.Windows.Forms.Button();
            this.bPT91 = new System.Windows.Forms.Button();
            this.bPT92 = new System.Windows.Forms.Button();
            this.bPT93 = new System.Windows.Forms.Button();
            this.bPT94 = new System.Windows.Forms.Button();
            this.bPT95 = new System.Windows.Forms.Button();
            this.bPT96 = new System.Windows.Forms.Button();
            this.bPT97 = new System.Windows.Forms.Button();
            this.bPT98 = new System.Windows.Forms.Button();
            this.bPT99 = new System.Windows.Forms.Button();
            this.bPT100 = new System.Windows.Forms.Button();
            this.bPT101 = new System.Windows.Forms.Button();
            this.bPT102 = new System.Windows.Forms.Button();
            this.bPT103 = new System.Windows.Forms.Button();
            this.bPT104 = new System.Windows.Forms.Button();
            this.bPT105 = new System.Windows.Forms.Button();
            this.bPT106 = new System.Windows.Forms.Button();
            this.bPT107 = new System.Windows.Forms.Button();
            this.bPT108 = new System.Windows.Forms.Button();
            this.bPT109 = new System.Windows.Forms.Button();
            this.bPT110 = new System.Windows.Forms.Button();
            this.bPT111 = new System.Windows.Forms.Button();
            this.bPT112 = new System.Windows.Forms.Button();
            this.bPT113 = new System.Windows.Forms.Button();
            this.bPT114 = new System.Windows.Forms.Button();
            this.bPT115 = new System.Windows.Forms.Button();
            this.bPT116 = new System.Windows.Forms.Button();
            this.bPT117 = new System.Windows.Forms.Button();
            this.bPT118 = new System.Windows.Forms.Button();
            this.lbl_g1 = new System.Windows.Forms.Label();
            this.lbl_g2 = new System.Windows.Forms.Label();
            this.lbl_g3 = new System.Windows.Forms.Label();
            this.lbl_g4 = new System.Windows.Forms.Label();
            this.lbl_g5 = new System.Windows.Forms.Label();
            this.lbl_g6 = new System.Windows.Forms.Label();
            this.lbl_g7 = new System.Windows.Forms.Label();
            this.lbl_g8 = new System.Windows.Forms.Label();
            this.lbl_g9 = new System.Windows.Forms.Label();
            this.lbl_g10 = new System.Windows.Forms.Label();
            this.lbl_g11 = new System.Windows.Forms.Label();
            this.lbl_g12 = new System.Windows.Forms.Label();
            this.lbl_g13 = new System.Windows.Forms.Label();
            this.lbl_g14 = new System.Windows.Forms.Label();
            this.lbl_g15 = new System.Windows.Forms.Label();
            this.lbl_g16 = new System.Windows.Forms.Label();
            this.lbl_g17 = new System.Windows.Forms.Label();
            this.lbl_g18 = new System.Windows.Forms.Label();
            this.lbl_p1 = new System.Windows.Forms.Label();
            this.Label1 = new System.Windows.Forms.Label();
            this.Label2 = new System.Windows.Forms.Label();
            this.Label3 = new System.Windows.Forms.Label();
            this.Label4 = new System.Windows.Forms.Label();
            this.Label5 = new System.Windows.Forms.Label();
            this.PT_btnLabels = new System.Windows.Forms.Button();
            this.GroupBox1 = new System.Windows.Forms.GroupBox();
            this.LabelX = new System.Windows.Forms.Label();
            this.LabelName = new System.Windows.Forms.Label();
            this.Label6 = new System.Windows.Forms.Label();
            this.LabelZ = new System.Windows.Forms.Label();
            this.Label15 = new System.Windows.Forms.Label();
            this.LabelGroup = new System.Windows.Forms.Label();
            this.Label7 = new System.Windows.Forms.Label();
            this.LabelMAImass = new System.Windows.Forms.Label();
            this.Label8 = new System.Windows.Forms.Label();
            this.LabelMAIWeight = new System.Windows.Forms.Label();
            this.Label11 = new System.Windows.Forms.Label();
            this.LabelNaturalweight = new System.Windows.Forms.Label();
            this.Label13 = new System.Windows.Forms.Label();
            this.LabelDensity = new System.Windows.Forms.Label();
            this.Label9 = new System.Windows.Forms.Label();
            this.LabelHeatSub = new System.Windows.Forms.Label();
            this.Label10 = new System.Windows.Forms.Label();
            this.LabelRadius = new System.Windows.Forms.Label();
            this.ToolTip1 = new System.Windows.Forms.ToolTip(this.components);
            this.GroupBox1.SuspendLayout();
            this.SuspendLayout();
            // 
            // Line1
            // 
            this.Line1.BackColor = System.Drawing.SystemColors.ControlDarkDark;
            this.Line1.Location = new System.Drawing.Point(52, 25);
            this.Line1.Name = "Line1";
            this.Line1.Size = new System.Drawing.Size(718, 1);
            this.Line1.TabIndex = 0;
            // 
            // Line2
            // 
            this.Line2.BackColor = System.Drawing.SystemColors.ControlDarkDark;
            this.Line2.Location = new System.Drawing.Point(130, 136);
            this.Line2.Name = "Line2";
            this.Line2.Size = new System.Drawing.Size(1, 142);
            this.Line2.TabIndex = 1;
            // 
            // Line3
            // 
            this.Line3.BackColor = System.Drawing.SystemColors.ControlDarkDark;
            this.Line3.Location = new System.Drawing.Point(530, 136);
            this.Line3.Name = "Line3";
            this.Line3.Size = new System.Drawing.Size(1, 142);
            this.Line3.TabIndex = 2;
            // 
            // Line4
            // 
            this.Line4.BackColor = System.Drawing.SystemColors.ControlDarkDark;
            this.Line4.Location = new System.Drawing.Point(52, 283);
            this.Line4.Name = "Line4";
            this.Line4.Size = new System.Drawing.Size(718, 1);
            this.Line4.TabIndex = 3;
            // 
            // Line5
            // 
            this.Line5.BackColor = System.Drawing.SystemColors.ControlDarkDark;
            this.Line5.Location = new System.Drawing.Point(130, 290);
            this.Line5.Name = "Line5";
            this.Line5.Size = new System.Drawing.Size(1, 70);
            this.Line5.TabIndex = 4;
            // 
            // Line6
            // 
            this.Line6.BackColor = System.Drawing.SystemColors.ControlDarkDark;
            this.Line6.Location = new System.Drawing.Point(730, 290);
            this.Line6.Name = "Line6";
            this.Line6.Size = new System.Drawing.Size(1, 70);
            this.Line6.TabIndex = 5;
            // 
            // bPT1
            // 
            this.bPT1.Location = new System.Drawing.Point(52, 28);
            this.bPT1.Name = "bPT1";
            this.bPT1.Size = new System.Drawing.Size(38, 34);
            this.bPT1.TabIndex = 6;
            this.bPT1.Tag = "1";
            // 
            // bPT2
            // 
            this.bPT2.Location = new System.Drawing.Point(732, 28);
            this.bPT2.Name = "bPT2";
            this.bPT2.Size = new System.Drawing.Size(38, 34);
            this.bPT2.TabIndex = 7;
            this.bPT2.Tag = "2";
            // 
            // bPT3
            // 
            this.bPT3.Location = new System.Drawing.Point(52, 64);
            this.bPT3.Name = "bPT3";
            this.bPT3.Size = new System.Drawing.Size(38, 34);
            this.bPT3.TabIndex = 8;
            this.bPT3.Tag = "3";
            // 
            // bPT4
            // 
            this.bPT4.Location = new System.Drawing.Point(92, 64);
            this.bPT4.Name = "bPT4";
            this.bPT4.Size = new System.Drawing.Size(38, 34);
            this.bPT4.TabIndex = 9;
            this.bPT4.Tag = "4";
            // 
            // bPT5
            // 
            this.bPT5.Location = new System.Drawing.Point(532, 64);
            this.bPT5.Name = "bPT5";
            this.bPT5.Size = new System.Drawing.Size(38, 34);
            this.bPT5.TabIndex = 10;
            this.bPT5.Tag = "5";
            // 
            // bPT6
            // 
            this.bPT6.Location = new System.Drawing.Point(572, 64);
            this.bPT6.Name = "bPT6";
            this.bPT6.Size = new System.Drawing.Size(38, 34);
            this.bPT6.TabIndex = 11;
            this.bPT6.Tag = "6";
            // 
            // bPT7
            // 
            this.bPT7.Location = new System.Drawing.Point(612, 64);
            this.bPT7.Name = "bPT7";
            this.bPT7.Size = new System.Drawing.Size(38, 34);
            this.bPT7.TabIndex = 12;
            this.bPT7.Tag = "7";
            // 
            // bPT8
            // 
            this.bPT8.Location = new System.Drawing.Point(652, 64);
            this.bPT8.Name = "bPT8";
            this.bPT8.Size = new System.Drawing.Size(38, 34);
            this.bPT8.TabIndex = 13;
            this.bPT8.Tag = "8";
            // 
            // bPT9
            // 
            this.bPT9.Location = new System.Drawing.Point(692, 64);
            this.bPT9.Name = "bPT9";
            this.bPT9.Size = new System.Drawing.Size(38, 34);
            this.bPT9.TabIndex = 14;
            this.bPT9.Tag = "9";
            // 
            // bPT10
            // 
            this.bPT10.Location = new System.Drawing.Point(732, 64);
            this.bPT10.Name = "bPT10";
            this.bPT10.Size = new System.Drawing.Size(38, 34);
            this.bPT10.TabIndex = 15;
            this.bPT10.Tag = "10";
            // 
            // bPT11
            // 
            this.bPT11.Location = new System.Drawing.Point(52, 100);
            this.bPT11.Name = "bPT11";
            this.bPT11.Size = new System.Drawing.Size(38, 34);
            this.bPT11.TabIndex = 16;
            this.bPT11.Tag = "11";
            // 
            // bPT12
            // 
            this.bPT12.Location = new System.Drawing.Point(92, 100);
            this.bPT12.Name = "bPT12";
            this.bPT12.Size = new System.Drawing.Size(38, 34);
            this.bPT12.TabIndex = 17;
            this.bPT12.Tag = "12";
            // 
            // bPT13
            // 
            this.bPT13.Location = new System.Drawing.Point(532, 100);
            this.bPT13.Name = "bPT13";
            this.bPT13.Size = new System.Drawing.Size(38, 34);
            this.bPT13.TabIndex = 18;
            this.bPT13.Tag = "13";
            // 
            // bPT14
            // 
            this.bPT14.Location = new System.Drawing.Point(572, 100);
            this.bPT14.Name = "bPT14";
            this.bPT14.Size = new System.Drawing.Size(38, 34);
            this.bPT14.TabIndex = 19;
            this.bPT14.Tag = "14";
            // 
            // bPT15
            // 
            this.bPT15.Location = new System.Drawing.Point(612, 100);
            this.bPT15.Name = "bPT15";
            this.bPT15.Size = new System.Drawing.Size(38, 34);
            this.bPT15.TabIndex = 20;
            this.bPT15.Tag = "15";
            // 
            // bPT16
            // 
            this.bPT16.Location = new System.Drawing.Point(652, 100);
            this.bPT16.Name = "bPT16";
            this.bPT16.Size = new System.Drawing.Size(38, 34);
            this.bPT16.TabIndex = 21;
            this.bPT16.Tag = "16";
            // 
            // bPT17
            // 
            this.bPT17.Location = new System.Drawing.Point(692, 100);
            this.bPT17.Name = "bPT17";
            this.bPT17.Size = new System.Drawing.Size(38, 34);
            this.bPT17.TabIndex = 22;
            this.bPT17.Tag = "17";
            // 
            // bPT18
            // 
            this.bPT18.Location = new System.Drawing.Point(732, 100);
            this.bPT18.Name = "bPT18";
            this.bPT18.Size = new System.Drawing.Size(38, 34);
            this.bPT18.TabIndex = 23;
            this.bPT18.Tag = "18";
            // 
            // bPT19
            // 
            this.bPT19.Location = new System.Drawing.Point(52, 136);
            this.bPT19.Name = "bPT19";
            this.bPT19.Size = new System.Drawing.Size(38, 34);
            this.bPT19.TabIndex = 24;
            this.bPT19.Tag = "19";
            // 
            // bPT20
            // 
            this.bPT20.Location = new System.Drawing.Point(92, 136);
            this.bPT20.Name = "bPT20";
            this.bPT20.Size = new System.Drawing.Size(38, 34);
            this.bPT20.TabIndex = 25;
            this.bPT20.Tag = "20";
            // 
            // bPT21
            // 
            this.bPT21.Location = new System.Drawing.Point(132, 136);
            this.bPT21.Name = "bPT21";
            this.bPT21.Size = new System.Drawing.Size(38, 34);
            this.bPT21.TabIndex = 26;
            this.bPT21.Tag = "21";
            // 
            // bPT22
            // 
            this.bPT22.Location = new System.Drawing.Point(172, 136);
            this.bPT22.Name = "bPT22";
            this.bPT22.Size = new System.Drawing.Size(38, 34);
            this.bPT22.TabIndex = 27;
            this.bPT22.Tag = "22";
            // 
            // bPT23
            // 
            this.bPT23.Location = new System.Drawing.Point(212, 136);
            this.bPT23.Name = "bPT23";
            this.bPT23.Size = new System.Drawing.Size(38, 34);
            this.bPT23.TabIndex = 28;
            this.bPT23.Tag = "23";
            // 
            // bPT24
            // 
            this.bPT24.Location = new System.Drawing.Point(252, 136);
            this.bPT24.Name = "bPT24";
            this.bPT24.Size = new System.Drawing.Size(38, 34);
            this.bPT24.TabIndex = 29;
            this.bPT24.Tag = "24";
            // 
            // bPT25
            // 
            this.bPT25.Location = new System.Drawing.Point(292, 136);
            this.bPT25.Name = "bPT25";
            this.bPT25.Size = new System.Drawing.Size(38, 34);
            this.bPT25.TabIndex = 30;
            this.bPT25.Tag = "25";
            // 
            // bPT26
            // 
            this.bPT26.Location = new System.Drawing.Point(332, 136);
            this.bPT26.Name = "bPT26";
            this.bPT26.Size = new System.Drawing.Size(38, 34);
            this.bPT26.TabIndex = 31;
            this.bPT26.Tag = "26";
            // 
            // bPT27
            // 
            this.bPT27.Location = new System.Drawing.Point(372, 136);
            this.bPT27.Name = "bPT27";
            this.bPT27.Size = new System.Drawing.Size(38, 34);
            this.bPT27.TabIndex = 32;
            this.bPT27.Tag = "27";
            // 
            // bPT28
            // 
            this.bPT28.Location = new System.Drawing.Point(412, 136);
            this.bPT28.Name = "bPT28";
            this.bPT28.Size = new System.Drawing.Size(38, 34);
            this.bPT28.TabIndex = 33;
            this.bPT28.Tag = "28";
            // 
            // bPT29
            // 
            this.bPT29.Location = new System.Drawing.Point(452, 136);
            this.bPT29.Name = "bPT29";
            this.bPT29.Size = new System.Drawing.Size(38, 34);
            this.bPT29.TabIndex = 34;
            this.bPT29.Tag = "29";
            // 
            // bPT30
            // 
            this.bPT30.Location = new System.Drawing.Point(492, 136);
            this.bPT30.Name = "bPT30";
            this.bPT30.Size = new System.Drawing.Size(38, 34);
            this.bPT30.TabIndex = 35;
            this.bPT30.Tag = "30";
            // 
            // bPT31
            // 
            this.bPT31.Location = new System.Drawing.Point(532, 136);
            this.bPT31.Name = "bPT31";
            this.bPT31.Size = new System.Drawing.Size(38, 34);
            this.bPT31.TabIndex = 36;
            this.bPT31.Tag = "31";
            // 
            // bPT32
            // 
            this.bPT32.Location = new System.Drawing.Point(572, 136);
            this.bPT32.Name = "bPT32";
            this.bPT32.Size = new System.Drawing.Size(38, 34);
            this.bPT32.TabIndex = 37;
            this.bPT32.Tag = "32";
            // 
            // bPT33
            // 
            this.bPT33.Location = new System.Drawing.Point(612, 136);
            this.bPT33.Name = "bPT33";
            this.bPT33.Size = new System.Drawing.Size(38, 34);
            this.bPT33.TabIndex = 38;
            this.bPT33.Tag = "33";
            // 
            // bPT34
            // 
            this.bPT34.Location = new System.Drawing.Point(652, 136);
            this.bPT34.Name = "bPT34";
            this.bPT34.Size = new System.Drawing.Size(38, 34);
            this.bPT34.TabIndex = 39;
            this.bPT34.Tag = "34";
            // 
            // bPT35
            // 
            this.bPT35.Location = new System.Drawing.Point(692, 136);
            this.bPT35.Name = "bPT35";
            this.bPT35.Size = new System.Drawing.Size(38, 34);
            this.bPT35.TabIndex = 40;
            this.bPT35.Tag = "35";
            // 
            // bPT36
            // 
            this.bPT36.Location = new System.Drawing.Point(732, 136);
            this.bPT36.Name = "bPT36";
            this.bPT36.Size = new System.Drawing.Size(38, 34);
            this.bPT36.TabIndex = 41;
            this.bPT36.Tag = "36";
            // 
            // bPT37
            // 
            this.bPT37.Location = new System.Drawing.Point(52, 172);
            this.bPT37.Name = "bPT37";
            this.bPT37.Size = new System.Drawing.Size(38, 34);
            this.bPT37.TabIndex = 42;
            this.bPT37.Tag = "37";
            // 
            // bPT38
            // 
            this.bPT38.Location = new System.Drawing.Point(92, 172);
            this.bPT38.Name = "bPT38";
            this.bPT38.Size = new System.Drawing.Size(38, 34);
            this.bPT38.TabIndex = 43;
            this.bPT38.Tag = "38";
            // 
            // bPT39
            // 
            this.bPT39.Location = new System.Drawing.Point(132, 172);
            this.bPT39.Name = "bPT39";
            this.bPT39.Size = new System.Drawing.Size(38, 34);
            this.bPT39.TabIndex = 44;
            this.bPT39.Tag = "39";
            // 
            // bPT40
            // 
            this.bPT40.Location = new System.Drawing.Point(172, 172);
            this.bPT40.Name = "bPT40";
            this.bPT40.Size = new System.Drawing.Size(38, 34);
            this.bPT40.TabIndex = 45;
            this.bPT40.Tag = "40";
            // 
            // bPT41
            // 
            this.bPT41.Location = new System.Drawing.Point(212, 172);
            this.bPT41.Name = "bPT41";
            this.bPT41.Size = new System.Drawing.Size(38, 34);
            this.bPT41.TabIndex = 46;
            this.bPT41.Tag = "41";
            // 
            // bPT42
            // 
            this.bPT42.Location = new System.Drawing.Point(252, 172);
            this.bPT42.Name = "bPT42";
            this.bPT42.Size = new System.Drawing.Size(38, 34);
            this.bPT42.TabIndex = 47;
            this.bPT42.Tag = "42";
            // 
            // bPT43
            // 
            this.bPT43.Location = new System.Drawing.Point(292, 172);
            this.bPT43.Name = "bPT43";
            this.bPT43.Size = new System.Drawing.Size(38, 34);
            this.bPT43.TabIndex = 48;
            this.bPT43.Tag = "43";
            // 
            // bPT44
            // 
            this.bPT44.Location = new System.Drawing.Point(332, 172);
            this.bPT44.Name = "bPT44";
            this.bPT44.Size = new System.Drawing.Size(38, 34);
            this.bPT44.TabIndex = 49;
            this.bPT44.Tag = "44";
            // 
            // bPT45
            // 
            this.bPT45.Location = new System.Drawing.Point(372, 172);
            this.bPT45.Name = "bPT45";
            this.bPT45.Size = new System.Drawing.Size(38, 34);
            this.bPT45.TabIndex = 50;
            this.bPT45.Tag = "45";
            // 
            // bPT46
            // 
            this.bPT46.Location = new System.Drawing.Point(412, 172);
            this.bPT46.Name = "bPT46";
            this.bPT46.Size = new System.Drawing.Size(38, 34);
            this.bPT46.TabIndex = 51;
            this.bPT46.Tag = "46";
            // 
            // bPT47
            // 
            this.bPT47.Location = new System.Drawing.Point(452, 172);
            this.bPT47.Name = "bPT47";
            this.bPT47.Size = new System.Drawing.Size(38, 34);
            this.bPT47.TabIndex = 52;
            this.bPT47.Tag = "47";
            // 
            // bPT48
            // 
            this.bPT48.Location = new System.Drawing.Point(492, 172);
            this.bPT48.Name = "bPT48";
            this.bPT48.Size = new System.Drawing.Size(38, 34);
            this.bPT48.TabIndex = 53;
            this.bPT48.Tag = "48";
            // 
            // bPT49
            // 
            this.bPT49.Location = new System.Drawing.Point(532, 172);
            this.bPT49.Name = "bPT49";
            this.bPT49.Size = new System.Drawing.Size(38, 34);
            this.bPT49.TabIndex = 54;
            this.bPT49.Tag = "49";
            // 
            // bPT50
            // 
            this.bPT50.Location = new System.Drawing.Point(572, 172);
            this.bPT50.Name = "bPT50";
            this.bPT50.Size = new System.Drawing.Size(38, 34);
            this.bPT50.TabIndex = 55;
            this.bPT50.Tag = "50";
            // 
            // bPT51
            // 
            this.bPT51.Location = new System.Drawing.Point(612, 172);
            this.bPT51.Name = "bPT51";
            this.bPT51.Size = new System.Drawing.Size(38, 34);
            this.bPT51.TabIndex = 56;
            this.bPT51.Tag = "51";
            // 
            // bPT52
            // 
            this.bPT52.Location = new System.Drawing.Point(652, 172);
            this.bPT52.Name = "bPT52";
            this.bPT52.Size = new System.Drawing.Size(38, 34);
            this.bPT52.TabIndex = 57;
            this.bPT52.Tag = "52";
            // 
            // bPT53
            // 
            this.bPT53.Location = new System.Drawing.Point(692, 172);
            this.bPT53.Name = "bPT53";
            this.bPT53.Size = new System.Drawing.Size(38, 34);
            this.bPT53.TabIndex = 58;
            this.bPT53.Tag = "53";
            // 
            // bPT54
            // 
            this.bPT54.Location = new System.Drawing.Point(732, 172);
            this.bPT54.Name = "bPT54";
            this.bPT54.Size = new System.Drawing.Size(38, 34);
            this.bPT54.TabIndex = 59;
            this.bPT54.Tag = "54";
            // 
            // bPT55
            // 
            this.bPT55.Location = new System.Drawing.Point(52, 208);
            this.bPT55.Name = "bPT55";
            this.bPT55.Size = new System.Drawing.Size(38, 34);
            this.bPT55.TabIndex = 60;
            this.bPT55.Tag = "55";
            // 
            // bPT56
            // 
            this.bPT56.Location = new System.Drawing.Point(92, 208);
            this.bPT56.Name = "bPT56";
            this.bPT56.Size = new System.Drawing.Size(38, 34);
            this.bPT56.TabIndex = 61;
            this.bPT56.Tag = "56";
            // 
            // bPT57
            // 
            this.bPT57.Location = new System.Drawing.Point(132, 290);
            this.bPT57.Name = "bPT57";
            this.bPT57.Size = new System.Drawing.Size(38, 34);
            this.bPT57.TabIndex = 62;
            this.bPT57.Tag = "57";
            // 
            // bPT58
            // 
            this.bPT58.Location = new System.Drawing.Point(172, 290);
            this.bPT58.Name = "bPT58";
            this.bPT58.Size = new System.Drawing.Size(38, 34);
            this.bPT58.TabIndex = 63;
            this.bPT58.Tag = "58";
            // 
            // bPT59
            // 
            this.bPT59.Location = new System.Drawing.Point(212, 290);
            this.bPT59.Name = "bPT59";
            this.bPT59.Size = new System.Drawing.Size(38, 34);
            this.bPT59.TabIndex = 64;
            this.bPT59.Tag = "59";
            // 
            // bPT60
            // 
            this.bPT60.Location = new System.Drawing.Point(252, 290);
            this.bPT60.Name = "bPT60";
            this.bPT60.Size = new System.Drawing.Size(38, 34);
            this.bPT60.TabIndex = 65;
            this.bPT60.Tag = "60";
            // 
            // bPT61
            // 
            this.bPT61.Location = new System.Drawing.Point(292, 290);
            this.bPT61.Name = "bPT61";
            this.bPT61.Size = new System.Drawing.Size(38, 34);
            this.bPT61.TabIndex = 66;
            this.bPT61.Tag = "61";
            // 
            // bPT62
            // 
            this.bPT62.Location = new System.Drawing.Point(332, 290);
            this.bPT62.Name = "bPT62";
            this.bPT62.Size = new System.Drawing.Size(38, 34);
            this.bPT62.TabIndex = 67;
            this.bPT62.Tag = "62";
            // 
            // bPT63
            // 
            this.bPT63.Location = new System.Drawing.Point(372, 290);
            this.bPT63.Name = "bPT63";
            this.bPT63.Size = new System.Drawing.Size(38, 34);
            this.bPT63.TabIndex = 68;
            this.bPT63.Tag = "63";
            // 
            // bPT64
            // 
            this.bPT64.Location = new System.Drawing.Point(412, 290);
            this.bPT64.Name = "bPT64";
            this.bPT64.Size = new System.Drawing.Size(38, 34);
            this.bPT64.TabIndex = 69;
            this.bPT64.Tag = "64";
            // 
            // bPT65
            // 
            this.bPT65.Location = new System.Drawing.Point(452, 290);
            this.bPT65.Name = "bPT65";
            this.bPT65.Size = new System.Drawing.Size(38, 34);
            this.bPT65.TabIndex = 70;
            this.bPT65.Tag = "65";
            // 
            // bPT66
            // 
            this.bPT66.Location = new System.Drawing.Point(492, 290);
            this.bPT66.Name = "bPT66";
            this.bPT66.Size = new System.Drawing.Size(38, 34);
            this.bPT66.TabIndex = 71;
            this.bPT66.Tag = "66";
            // 
            // bPT67
            // 
            this.bPT67.Location = new System.Drawing.Point(532, 290);
            this.bPT67.Name = "bPT67";
            this.bPT67.Size = new System.Drawing.Size(38, 34);
            this.bPT67.TabIndex = 72;
            this.bPT67.Tag = "67";
            // 
            // bPT68
            // 
            this.bPT68.Location = new System.Drawing.Point(572, 290);
            this.bPT68.Name = "bPT68";
            this.bPT68.Size = new System.Drawing.Size(38, 34);
            this.bPT68.TabIndex = 73;
            this.bPT68.Tag = "68";
            // 
            // bPT69
            // 
            this.bPT69.Location = new System.Drawing.Point(612, 290);
            this.bPT69.Name = "bPT69";
            this.bPT69.Size = new System.Drawing.Size(38, 34);
            this.bPT69.TabIndex = 74;
            this.bPT69.Tag = "69";
            // 
            // bPT70
            // 
            this.bPT70.Location = new System.Drawing.Point(652, 290);
            this.bPT70.Name = "bPT70";
            this.bPT70.Size = new System.Drawing.Size(38, 34);
            this.bPT70.TabIndex = 75;
            this.bPT70.Tag = "70";
            // 
            // bPT71
            // 
            this.bPT71.Location = new System.Drawing.Point(692, 290);
            this.bPT71.Name = "bPT71";
            this.bPT71.Size = new System.Drawing.Size(38, 34);
            this.bPT71.TabIndex = 76;
            this.bPT71.Tag = "71";
            // 
            // bPT72
            // 
            this.bPT72.Location = new System.Drawing.Point(172, 208);
            this.bPT72.Name = "bPT72";
            this.bPT72.Size = new System.Drawing.Size(38, 34);
            this.bPT72.TabIndex = 77;
            this.bPT72.Tag = "72";
            // 
            // bPT73
            // 
            this.bPT73.Location = new System.Drawing.Point(212, 208);
            this.bPT73.Name = "bPT73";
            this.bPT73.Size = new System.Drawing.Size(38, 34);
            this.bPT73.TabIndex = 78;
            this.bPT73.Tag = "73";
            // 
            // bPT74
            // 
            this.bPT74.Location = new System.Drawing.Point(252, 208);
            this.bPT74.Name = "bPT74";
            this.bPT74.Size = new System.Drawing.Size(38, 34);
            this.bPT74.TabIndex = 79;
            this.bPT74.Tag = "74";
            // 
            // bPT75
            // 
            this.bPT75.Location = new System.Drawing.Point(292, 208);
            this.bPT75.Name = "bPT75";
            this.bPT75.Size = new System.Drawing.Size(38, 34);
            this.bPT75.TabIndex = 80;
            this.bPT75.Tag = "75";
            // 
            // bPT76
            // 
            this.bPT76.Location = new System.Drawing.Point(332, 208);
            this.bPT76.Name = "bPT76";
            this.bPT76.Size = new System.Drawing.Size(38, 34);
            this.bPT76.TabIndex = 81;
            this.bPT76.Tag = "76";
            // 
            // bPT77
            // 
            this.bPT77.Location = new System.Drawing.Point(372, 208);
            this.bPT77.Name = "bPT77";
            this.bPT77.Size = new System.Drawing.Size(38, 34);
            this.bPT77.TabIndex = 82;
            this.bPT77.Tag = "77";
            // 
            // bPT78
            // 
            this.bPT78.Location = new System.Drawing.Point(412, 208);
            this.bPT78.Name = "bPT78";
            this.bPT78.Size = new System.Drawing.Size(38, 34);
            this.bPT78.TabIndex = 83;
            this.bPT78.Tag = "78";
            // 
            // bPT79
            // 
            this.bPT79.Location = new System.Drawing.Point(452, 208);
            this.bPT79.Name = "bPT79";
            this.bPT79.Size = new System.Drawing.Size(38, 34);
            this.bPT79.TabIndex = 84;
            this.bPT79.Tag = "79";
            // 
            // bPT80
            // 
            this.bPT80.Location = new System.Drawing.Point(492, 208);
            this.bPT80.Name = "bPT80";
            this.bPT80.Size = new System.Drawing.Size(38, 34);
            this.bPT80.TabIndex = 85;
            this.bPT80.Tag = "80";
            // 
            // bPT81
            // 
            this.bPT81.Location = new System.Drawing.Point(532, 208);
            this.bPT81.Name = "bPT81";
            this.bPT81.Size = new System.Drawing.Size(38, 34);
            this.bPT81.TabIndex = 86;
            this.bPT81.Tag = "81";
            // 
            // bPT82
            // 
            this.bPT82.Location = new System.Drawing.Point(572, 208);
            this.bPT82.Name = "bPT82";
            this.bPT82.Size = new System.Drawing.Size(38, 34);
            this.bPT82.TabIndex = 87;
            this.bPT82.Tag = "82";
            // 
            // bPT83
            // 
            this.bPT83.Location = new System.Drawing.Point(612, 208);
            this.bPT83.Name = "bPT83";
            this.bPT83.Size = new System.Drawing.Size(38, 34);
            this.bPT83.TabIndex = 88;
            this.bPT83.Tag = "83";
            // 
            // bPT84
            // 
            this.bPT84.Location = new System.Drawing.Point(652, 208);
            this.bPT84.Name = "bPT84";
            this.bPT84.Size = new System.Drawing.Size(38, 34);
            this.bPT84.TabIndex = 89;
            this.bPT84.Tag = "84";
            // 
            // bPT85
            // 
            this.bPT85.Location = new System.Drawing.Point(692, 208);
            this.bPT85.Name = "bPT85";
            this.bPT85.Size = new System.Drawing.Size(38, 34);
            this.bPT85.TabIndex = 90;
            this.bPT85.Tag = "85";
            // 
            // bPT86
            // 
            this.bPT86.Location = new System.Drawing.Point(732, 208);
            this.bPT86.Name = "bPT86";
            this.bPT86.Size = new System.Drawing.Size(38, 34);
            this.bPT86.TabIndex = 91;
            this.bPT86.Tag = "86";
            // 
            // bPT87
            // 
            this.bPT87.Location = new System.Drawing.Point(52, 244);
            this.bPT87.Name = "bPT87";
            this.bPT87.Size = new System.Drawing.Size(38, 34);
            this.bPT87.TabIndex = 92;
            this.bPT87.Tag = "87";
            // 
            // bPT88
            // 
            this.bPT88.Location = new System.Drawing.Point(92, 244);
            this.bPT88.Name = "bPT88";
            this.bPT88.Size = new System.Drawing.Size(38, 34);
            this.bPT88.TabIndex = 93;
            this.bPT88.Tag = "88";
            // 
            // bPT89
            // 
            this.bPT89.Location = new System.Drawing.Point(132, 326);
            this.bPT89.Name = "bPT89";
            this.bPT89.Size = new System.Drawing.Size(38, 34);
            this.bPT89.TabIndex = 94;
            this.bPT89.Tag = "89";
            // 
            // bPT90
            // 
            this.bPT90.Location = new System.Drawing.Point(172, 326);
            this.bPT90.Name = "bPT90";
            this.bPT90.Size = new System.Drawing.Size(38, 34);
            this.bPT90.TabIndex = 95;
            this.bPT90.Tag = "90";
            // 
            // bPT91
            // 
            this.bPT91.Location = new System.Drawing.Point(212, 326);
            this.bPT91.Name = "bPT91";
            this.bPT91.Size = new System.Drawing.Size(38, 34);
            this.bPT91.TabIndex = 96;
            this.bPT91.Tag = "91";
            // 
            // bPT92
            // 
            this.bPT92.Location = new System.Drawing.Point(252, 326);
            this.bPT92.Name = "bPT92";
            this.bPT92.Size = new System.Drawing.Size(38, 34);
            this.bPT92.TabIndex = 97;
            this.bPT92.Tag = "92";
            // 
            // bPT93
            // 
            this.bPT93.BackColor = System.Drawing.Color.FromArgb(255, 128, 0);
            this.bPT93.Location = new System.Drawing.Point(292, 326);
            this.bPT93.Name = "bPT93";
            this.bPT93.Size = new System.Drawing.Size(38, 34);
            this.bPT93.TabIndex = 98;
            this.bPT93.Tag = "93";
            this.bPT93.Text = "Np";
            // 
            // bPT94
            // 
            this.bPT94.BackColor = System.Drawing.Color.FromArgb(255, 128, 0);
            this.bPT94.Location = new System.Drawing.Point(332, 326);
            this.bPT94.Name = "bPT94";
            this.bPT94.Size = new System.Drawing.Size(38, 34);
            this.bPT94.TabIndex = 99;
            this.bPT94.Tag = "94";
            this.bPT94.Text = "Pu";
            // 
            // bPT95
            // 
            this.bPT95.BackColor = System.Drawing.Color.FromArgb(255, 128, 0);
            this.bPT95.Location = new System.Drawing.Point(372, 326);
            this.bPT95.Name = "bPT95";
            this.bPT95.Size = new System.Drawing.Size(38, 34);
            this.bPT95.TabIndex = 100;
            this.bPT95.Tag = "95";
            this.bPT95.Text = "Am";
            // 
            // bPT96
            // 
            this.bPT96.BackColor = System.Drawing.Color.FromArgb(255, 128, 0);
            this.bPT96.Location = new System.Drawing.Point(412, 326);
            this.bPT96.Name = "bPT96";
            this.bPT96.Size = new System.Drawing.Size(38, 34);
            this.bPT96.TabIndex = 101;
            this.bPT96.Tag = "96";
            this.bPT96.Text = "Cm";
            // 
            // bPT97
            // 
            this.bPT97.BackColor = System.Drawing.Color.FromArgb(255, 128, 0);
            this.bPT97.Location = new System.Drawing.Point(452, 326);
            this.bPT97.Name = "bPT97";
            this.bPT97.Size = new System.Drawing.Size(38, 34);
            this.bPT97.TabIndex = 102;
            this.bPT97.Tag = "97";
            this.bPT97.Text = "Bk";
            // 
            // bPT98
            // 
            this.bPT98.BackColor = System.Drawing.Color.FromArgb(255, 128, 0);
            this.bPT98.Location = new System.Drawing.Point(492, 326);
            this.bPT98.Name = "bPT98";
            this.bPT98.Size = new System.Drawing.Size(38, 34);
            this.bPT98.TabIndex = 103;
            this.bPT98.Tag = "98";
            this.bPT98.Text = "Cf";
            // 
            // bPT99
            // 
            this.bPT99.BackColor = System.Drawing.Color.FromArgb(255, 128, 0);
            this.bPT99.Location = new System.Drawing.Point(532, 326);
            this.bPT99.Name = "bPT99";
            this.bPT99.Size = new System.Drawing.Size(38, 34);
            this.bPT99.TabIndex = 104;
            this.bPT99.Tag = "99";
            this.bPT99.Text = "Es";
            // 
            // bPT100
            // 
            this.bPT100.BackColor = System.Drawing.Color.FromArgb(255, 128, 0);
            this.bPT100.Location = new System.Drawing.Point(572, 326);
            this.bPT100.Name = "bPT100";
            this.bPT100.Size = new System.Drawing.Size(38, 34);
            this.bPT100.TabIndex = 105;
            this.bPT100.Tag = "100";
            this.bPT100.Text = "Fm";
            // 
            // bPT101
            // 
            this.bPT101.BackColor = System.Drawing.Color.FromArgb(255, 128, 0);
            this.bPT101.Location = new System.Drawing.Point(612, 326);
            this.bPT101.Name = "bPT101";
            this.bPT101.Size = new System.Drawing.Size(38, 34);
            this.bPT101.TabIndex = 106;
            this.bPT101.Tag = "101";
            this.bPT101.Text = "Md";
            // 
            // bPT102
            // 
            this.bPT102.BackColor = System.Drawing.Color.FromArgb(255, 128, 0);
            this.bPT102.Location = new System.Drawing.Point(652, 326);
            this.bPT102.Name = "bPT102";
            this.bPT102.Size = new System.Drawing.Size(38, 34);
            this.bPT102.TabIndex = 107;
            this.bPT102.Tag = "102";
            this.bPT102.Text = "No";
            // 
            // bPT103
            // 
            this.bPT103.BackColor = System.Drawing.Color.FromArgb(255, 128, 0);
            this.bPT103.Location = new System.Drawing.Point(692, 326);
            this.bPT103.Name = "bPT103";
            this.bPT103.Size = new System.Drawing.Size(38, 34);
            this.bPT103.TabIndex = 108;
            this.bPT103.Tag = "103";
            this.bPT103.Text = "Lr";
            // 
            // bPT104
            // 
            this.bPT104.BackColor = System.Drawing.Color.FromArgb(255, 255, 0);
            this.bPT104.Location = new System.Drawing.Point(172, 244);
            this.bPT104.Name = "bPT104";
            this.bPT104.Size = new System.Drawing.Size(38, 34);
            this.bPT104.TabIndex = 109;
            this.bPT104.Tag = "104";
            this.bPT104.Text = "Rf";
            // 
            // bPT105
            // 
            this.bPT105.BackColor = System.Drawing.Color.FromArgb(255, 255, 0);
            this.bPT105.Location = new System.Drawing.Point(212, 244);
            this.bPT105.Name = "bPT105";
            this.bPT105.Size = new System.Drawing.Size(38, 34);
            this.bPT105.TabIndex = 110;
            this.bPT105.Tag = "105";
            this.bPT105.Text = "Db";
            // 
            // bPT106
            // 
            this.bPT106.BackColor = System.Drawing.Color.FromArgb(255, 255, 0);
            this.bPT106.Location = new System.Drawing.Point(252, 244);
            this.bPT106.Name = "bPT106";
            this.bPT106.Size = new System.Drawing.Size(38, 34);
            this.bPT106.TabIndex = 111;
            this.bPT106.Tag = "106";
            this.bPT106.Text = "Sg";
            // 
            // bPT107
            // 
            this.bPT107.BackColor = System.Drawing.Color.FromArgb(255, 255, 0);
            this.bPT107.Location = new System.Drawing.Point(292, 244);
            this.bPT107.Name = "bPT107";
            this.bPT107.Size = new System.Drawing.Size(38, 34);
            this.bPT107.TabIndex = 112;
            this.bPT107.Tag = "107";
            this.bPT107.Text = "Bh";
            // 
            // bPT108
            // 
            this.bPT108.BackColor = System.Drawing.Color.FromArgb(255, 255, 0);
            this.bPT108.Location = new System.Drawing.Point(332, 244);
            this.bPT108.Name = "bPT108";
            this.bPT108.Size = new System.Drawing.Size(38, 34);
            this.bPT108.TabIndex = 113;
            this.bPT108.Tag = "108";
            this.bPT108.Text = "Hs";
            // 
            // bPT109
            // 
            this.bPT109.BackColor = System.Drawing.Color.FromArgb(255, 255, 0);
            this.bPT109.Location = new System.Drawing.Point(372, 244);
            this.bPT109.Name = "bPT109";
            this.bPT109.Size = new System.Drawing.Size(38, 34);
            this.bPT109.TabIndex = 114;
            this.bPT109.Tag = "109";
            this.bPT109.Text = "Mt";
            // 
            // bPT110
            // 
            this.bPT110.BackColor = System.Drawing.Color.FromArgb(255, 255, 0);
            this.bPT110.Location = new System.Drawing.Point(412, 244);
            this.bPT110.Name = "bPT110";
            this.bPT110.Size = new System.Drawing.Size(38, 34);
            this.bPT110.TabIndex = 115;
            this.bPT110.Tag = "110";
            this.bPT110.Text = "Ds";
            // 
            // bPT111
            // 
            this.bPT111.BackColor = System.Drawing.Color.FromArgb(255, 255, 0);
            this.bPT111.Location = new System.Drawing.Point(452, 244);
            this.bPT111.Name = "bPT111";
            this.bPT111.Size = new System.Drawing.Size(38, 34);
            this.bPT111.TabIndex = 116;
            this.bPT111.Tag = "111";
            this.bPT111.Text = "Rg";
            // 
            // bPT112
            // 
            this.bPT112.BackColor = System.Drawing.Color.FromArgb(255, 255, 0);
            this.bPT112.Location = new System.Drawing.Point(492, 244);
            this.bPT112.Name = "bPT112";
            this.bPT112.Size = new System.Drawing.Size(38, 34);
            this.bPT112.TabIndex = 117;
            this.bPT112.Tag = "112";
            this.bPT112.Text = "Cn";
            // 
            // bPT113
            // 
            this.bPT113.BackColor = System.Drawing.Color.FromArgb(128, 128, 0);
            this.bPT113.Location = new System.Drawing.Point(532, 244);
            this.bPT113.Name = "bPT113";
            this.bPT113.Size = new System.Drawing.Size(38, 34);
            this.bPT113.TabIndex = 118;
            this.bPT113.Tag = "113";
            this.bPT113.Text = "Nh";
            // 
            // bPT114
            // 
            this.bPT114.BackColor = System.Drawing.Color.FromArgb(128, 128, 0);
            this.bPT114.Location = new System.Drawing.Point(572, 244);
            this.bPT114.Name = "bPT114";
            this.bPT114.Size = new System.Drawing.Size(38, 34);
            this.bPT114.TabIndex = 119;
            this.bPT114.Tag = "114";
            this.bPT114.Text = "Fl";
            // 
            // bPT115
            // 
            this.bPT115.BackColor = System.Drawing.Color.FromArgb(128, 128, 0);
            this.bPT115.Location = new System.Drawing.Point(612, 244);
            this.bPT115.Name = "bPT115";
            this.bPT115.Size = new System.Drawing.Size(38, 34);
            this.bPT115.TabIndex = 120;
            this.bPT115.Tag = "115";
            this.bPT115.Text = "Mc";
            // 
            // bPT116
            // 
            this.bPT116.BackColor = System.Drawing.Color.FromArgb(128, 128, 0);
            this.bPT116.Location = new System.Drawing.Point(652, 244);
            this.bPT116.Name = "bPT116";
            this.bPT116.Size = new System.Drawing.Size(38, 34);
            this.bPT116.TabIndex = 121;
            this.bPT116.Tag = "116";
            this.bPT116.Text = "Lv";
            // 
            // bPT117
            // 
            this.bPT117.Location = new System.Drawing.Point(692, 244);
            this.bPT117.Name = "bPT117";
            this.bPT117.Size = new System.Drawing.Size(38, 34);
            this.bPT117.TabIndex = 122;
            this.bPT117.Tag = "117";
            this.bPT117.Text = "Ts";
            // 
            // bPT118
            // 
            this.bPT118.Location = new System.Drawing.Point(732, 244);
            this.bPT118.Name = "bPT118";
            this.bPT118.Size = new System.Drawing.Size(38, 34);
            this.bPT118.TabIndex = 123;
            this.bPT118.Tag = "118";
            this.bPT118.Text = "Og";
            // 
            // lbl_g1
            // 
            this.lbl_g1.Location = new System.Drawing.Point(52, 8);
            this.lbl_g1.Name = "lbl_g1";
            this.lbl_g1.Size = new System.Drawing.Size(38, 16);
            this.lbl_g1.TabIndex = 124;
            this.lbl_g1.Text = "1";
            this.lbl_g1.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            // 
            // lbl_g2
            // 
            this.lbl_g2.Location = new System.Drawing.Point(92, 8);
            this.lbl_g2.Name = "lbl_g2";
            this.lbl_g2.Size = new System.Drawing.Size(38, 16);
            this.lbl_g2.TabIndex = 125;
            this.lbl_g2.Text = "2";
            this.lbl_g2.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            // 
            // lbl_g3
            // 
            this.lbl_g3.Location = new System.Drawing.Point(132, 8);
            this.lbl_g3.Name = "lbl_g3";
            this.lbl_g3.Size = new System.Drawing.Size(38, 16);
            this.lbl_g3.TabIndex = 126;
            this.lbl_g3.Text = "3";
            this.lbl_g3.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            // 
            // lbl_g4
            // 
            this.lbl_g4.Location = new System.Drawing.Point(172, 8);
            this.lbl_g4.Name = "lbl_g4";
            this.lbl_g4.Size = new System.Drawing.Size(38, 16);
            this.lbl_g4.TabIndex = 127;
            this.lbl_g4.Text = "4";
            this.lbl_g4.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            // 
            // lbl_g5
            // 
            this.lbl_g5.Location = new System.Drawing.Point(212, 8);
            this.lbl_g5.Name = "lbl_g5";
            this.lbl_g5.Size = new System.Drawing.Size(38, 16);
            this.lbl_g5.TabIndex = 128;
            this.lbl_g5.Text = "5";
            this.lbl_g5.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            // 
            // lbl_g6
            // 
            this.lbl_g6.Location = new System.Drawing.Point(252, 8);
            this.lbl_g6.Name = "lbl_g6";
            this.lbl_g6.Size = new System.Drawing.Size(38, 16);
            this.lbl_g6.TabIndex = 129;
            this.lbl_g6.Text = "6";
            this.lbl_g6.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            // 
            // lbl_g7
            // 
            this.lbl_g7.Location = new System.Drawing.Point(292, 8);
            this.lbl_g7.Name = "lbl_g7";
            this.lbl_g7.Size = new System.Drawing.Size(38, 16);
            this.lbl_g7.TabIndex = 130;
            this.lbl_g7.Text = "7";
            this.lbl_g7.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            // 
            // lbl_g8
            // 
            this.lbl_g8.Location = new System.Drawing.Point(332, 8);
            this.lbl_g8.Name = "lbl_g8";
            this.lbl_g8.Size = new System.Drawing.Size(38, 16);
            this.lbl_g8.TabIndex = 131;
            this.lbl_g8.Text = "8";
            this.lbl_g8.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            // 
            // lbl_g9
            // 
            this.lbl_g9.Location = new System.Drawing.Point(372, 8);
            this.lbl_g9.Name = "lbl_g9";
            this.lbl_g9.Size = new System.Drawing.Size(38, 16);
            this.lbl_g9.TabIndex = 132;
            this.lbl_g9.Text = "9";
            this.lbl_g9.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            // 
            // lbl_g10
            // 
            this.lbl_g10.Location = new System.Drawing.Point(412, 8);
            this.lbl_g10.Name = "lbl_g10";
            this.lbl_g10.Size = new System.Drawing.Size(38, 16);
            this.lbl_g10.TabIndex = 133;
            this.lbl_g10.Text = "10";
            this.lbl_g10.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            // 
            // lbl_g11
            // 
            this.lbl_g11.Location = new System.Drawing.Point(452, 8);
            this.lbl_g11.Name = "lbl_g11";
            this.lbl_g11.Size = new System.Drawing.Size(38, 16);
            this.lbl_g11.TabIndex = 134;
            this.lbl_g11.Text = "11";
            this.lbl_g11.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            // 
            // lbl_g12
            // 
            this.lbl_g12.Location = new System.Drawing.Point(492, 8);
            this.lbl_g12.Name = "lbl_g12";
            this.lbl_g12.Size = new System.Drawing.Size(38, 16);
            this.lbl_g12.TabIndex = 135;
            this.lbl_g12.Text = "12";
            this.lbl_g12.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            // 
            // lbl_g13
            // 
            this.lbl_g13.Location = new System.Drawing.Point(532, 8);
            this.lbl_g13.Name = "lbl_g13";
            this.lbl_g13.Size = new System.Drawing.Size(38, 16);
            this.lbl_g13.TabIndex = 136;
            this.lbl_g13.Text = "13";
            this.lbl_g13.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            // 
            // lbl_g14
            // 
            this.lbl_g14.Location = new System.Drawing.Point(572, 8);
            this.lbl_g14.Name = "lbl_g14";
            this.lbl_g14.Size = new System.Drawing.Size(38, 16);
            this.lbl_g14.TabIndex = 137;
            this.lbl_g14.Text = "14";
            this.lbl_g14.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            // 
            // lbl_g15
            // 
            this.lbl_g15.Location = new System.Drawing.Point(612, 8);
            this.lbl_g15.Name = "lbl_g15";
            this.lbl_g15.Size = new System.Drawing.Size(38, 16);
            this.lbl_g15.TabIndex = 138;
            this.lbl_g15.Text = "15";
            this.lbl_g15.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            // 
            // lbl_g16
            // 
            this.lbl_g16.Location = new System.Drawing.Point(652, 8);
            this.lbl_g16.Name = "lbl_g16";
            this.lbl_g16.Size = new System.Drawing.Size(38, 16);
            this.lbl_g16.TabIndex = 139;
            this.lbl_g16.Text = "16";
            this.lbl_g16.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            // 
            // lbl_g17
            // 
            this.lbl_g17.Location = new System.Drawing.Point(692, 8);
            this.lbl_g17.Name = "lbl_g17";
            this.lbl_g17.Size = new System.Drawing.Size(38, 16);
            this.lbl_g17.TabIndex = 140;
            this.lbl_g17.Text = "17";
            this.lbl_g17.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            // 
            // lbl_g18
            // 
            this.lbl_g18.Location = new System.Drawing.Point(732, 8);
            this.lbl_g18.Name = "lbl_g18";
            this.lbl_g18.Size = new System.Drawing.Size(38, 16);
            this.lbl_g18.TabIndex = 141;
            this.lbl_g18.Text = "18";
            this.lbl_g18.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            // 
            // lbl_p1
            // 
            this.lbl_p1.Location = new System.Drawing.Point(4, 8);
            this.lbl_p1.Name = "lbl_p1";
            this.lbl_p1.Size = new System.Drawing.Size(46, 16);
            this.lbl_p1.TabIndex = 142;
            this.lbl_p1.Text = "Group";
            this.lbl_p1.TextAlign = System.Drawing.ContentAlignment.BottomRight;
            // 
            // Label1
            // 
            this.Label1.BackColor = System.Drawing.Color.FromArgb(255, 128, 0);
            this.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.Label1.Location = new System.Drawing.Point(132, 208);
            this.Label1.Name = "Label1";
            this.Label1.Size = new System.Drawing.Size(38, 34);
            this.Label1.TabIndex = 143;
            this.Label1.Text = "57-71";
            this.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // Label2
            // 
            this.Label2.BackColor = System.Drawing.Color.FromArgb(255, 128, 0);
            this.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.Label2.Location = new System.Drawing.Point(132, 244);
            this.Label2.Name = "Label2";
            this.Label2.Size = new System.Drawing.Size(38, 34);
            this.Label2.TabIndex = 144;
            this.Label2.Text = "89-103";
            this.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // Label3
            // 
            this.Label3.Location = new System.Drawing.Point(4, 290);
            this.Label3.Name = "Label3";
            this.Label3.Size = new System.Drawing.Size(122, 34);
            this.Label3.TabIndex = 145;
            this.Label3.Text = "Lanthanides";
            this.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // Label4
            // 
            this.Label4.Location = new System.Drawing.Point(4, 326);
            this.Label4.Name = "Label4";
            this.Label4.Size = new System.Drawing.Size(122, 34);
            this.Label4.TabIndex = 146;
            this.Label4.Text = "Actinides";
            this.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // Label5
            // 
            this.Label5.Location = new System.Drawing.Point(52, 366);
            this.Label5.Name = "Label5";
            this.Label5.Size = new System.Drawing.Size(718, 16);
            this.Label5.TabIndex = 147;
            this.Label5.Text = "Click an element (1-92) to select it; point at an element to see its data.";
            this.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // PT_btnLabels
            // 
            this.PT_btnLabels.Location = new System.Drawing.Point(92, 28);
            this.PT_btnLabels.Name = "PT_btnLabels";
            this.PT_btnLabels.Size = new System.Drawing.Size(38, 34);
            this.PT_btnLabels.TabIndex = 148;
            this.PT_btnLabels.Text = "L";
            this.ToolTip1.SetToolTip(this.PT_btnLabels, "Show element symbols (L) or atomic numbers (N)");
            // 
            // GroupBox1
            // 
            this.GroupBox1.Controls.Add(this.LabelX);
            this.GroupBox1.Controls.Add(this.LabelName);
            this.GroupBox1.Controls.Add(this.Label6);
            this.GroupBox1.Controls.Add(this.LabelZ);
            this.GroupBox1.Controls.Add(this.Label15);
            this.GroupBox1.Controls.Add(this.LabelGroup);
            this.GroupBox1.Controls.Add(this.Label7);
            this.GroupBox1.Controls.Add(this.LabelMAImass);
            this.GroupBox1.Controls.Add(this.Label8);
            this.GroupBox1.Controls.Add(this.LabelMAIWeight);
            this.GroupBox1.Controls.Add(this.Label11);
            this.GroupBox1.Controls.Add(this.LabelNaturalweight);
            this.GroupBox1.Controls.Add(this.Label13);
            this.GroupBox1.Controls.Add(this.LabelDensity);
            this.GroupBox1.Controls.Add(this.Label9);
            this.GroupBox1.Controls.Add(this.LabelHeatSub);
            this.GroupBox1.Controls.Add(this.Label10);
            this.GroupBox1.Controls.Add(this.LabelRadius);
            this.GroupBox1.Location = new System.Drawing.Point(132, 28);
            this.GroupBox1.Name = "GroupBox1";
            this.GroupBox1.Size = new System.Drawing.Size(398, 106);
            this.GroupBox1.TabIndex = 149;
            this.GroupBox1.TabStop = false;
            this.GroupBox1.Text = "Element";
            // 
            // LabelX
            // 
            this.LabelX.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.LabelX.Location = new System.Drawing.Point(8, 14);
            this.LabelX.Name = "LabelX";
            this.LabelX.Size = new System.Drawing.Size(48, 20);
            this.LabelX.TabIndex = 150;
            this.LabelX.Text = "";
            // 
            // LabelName
            // 
            this.LabelName.Location = new System.Drawing.Point(80, 16);
            this.LabelName.Name = "LabelName";
            this.LabelName.Size = new System.Drawing.Size(110, 17);
            this.LabelName.TabIndex = 151;
            this.LabelName.Text = "";
            this.LabelName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // Label6
            // 
            this.Label6.Location = new System.Drawing.Point(8, 34);
            this.Label6.Name = "Label6";
            this.Label6.Size = new System.Drawing.Size(72, 17);
            this.Label6.TabIndex = 152;
            this.Label6.Text = "Z:";
            this.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // LabelZ
            // 
            this.LabelZ.Location = new System.Drawing.Point(80, 34);
            this.LabelZ.Name = "LabelZ";
            this.LabelZ.Size = new System.Drawing.Size(104, 17);
            this.LabelZ.TabIndex = 153;
            this.LabelZ.Text = "";
            this.LabelZ.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // Label15
            // 
            this.Label15.Location = new System.Drawing.Point(8, 51);
            this.Label15.Name = "Label15";
            this.Label15.Size = new System.Drawing.Size(72, 17);
            this.Label15.TabIndex = 154;
            this.Label15.Text = "Group:";
            this.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // LabelGroup
            // 
            this.LabelGroup.Location = new System.Drawing.Point(80, 51);
            this.LabelGroup.Name = "LabelGroup";
            this.LabelGroup.Size = new System.Drawing.Size(104, 17);
            this.LabelGroup.TabIndex = 155;
            this.LabelGroup.Text = "";
            this.LabelGroup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // Label7
            // 
            this.Label7.Location = new System.Drawing.Point(8, 68);
            this.Label7.Name = "Label7";
            this.Label7.Size = new System.Drawing.Size(72, 17);
            this.Label7.TabIndex = 156;
            this.Label7.Text = "MAI mass:";
            this.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // LabelMAImass
            // 
            this.LabelMAImass.Location = new System.Drawing.Point(80, 68);
            this.LabelMAImass.Name = "LabelMAImass";
            this.LabelMAImass.Size = new System.Drawing.Size(104, 17);
            this.LabelMAImass.TabIndex = 157;
            this.LabelMAImass.Text = "";
            this.LabelMAImass.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // Label8
            // 
            this.Label8.Location = new System.Drawing.Point(8, 85);
            this.Label8.Name = "Label8";
            this.Label8.Size = new System.Drawing.Size(72, 17);
            this.Label8.TabIndex = 158;
            this.Label8.Text = "MAI weight:";
            this.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // LabelMAIWeight
            // 
            this.LabelMAIWeight.Location = new System.Drawing.Point(80, 85);
            this.LabelMAIWeight.Name = "LabelMAIWeight";
            this.LabelMAIWeight.Size = new System.Drawing.Size(104, 17);
            this.LabelMAIWeight.TabIndex = 159;
            this.LabelMAIWeight.Text = "";
            this.LabelMAIWeight.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // Label11
            // 
            this.Label11.Location = new System.Drawing.Point(190, 34);
            this.Label11.Name = "Label11";
            this.Label11.Size = new System.Drawing.Size(126, 17);
            this.Label11.TabIndex = 160;
            this.Label11.Text = "Nat. weight (amu):";
            this.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // LabelNaturalweight
            // 
            this.LabelNaturalweight.Location = new System.Drawing.Point(316, 34);
            this.LabelNaturalweight.Name = "LabelNaturalweight";
            this.LabelNaturalweight.Size = new System.Drawing.Size(76, 17);
            this.LabelNaturalweight.TabIndex = 161;
            this.LabelNaturalweight.Text = "";
            this.LabelNaturalweight.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // Label13
            // 
            this.Label13.Location = new System.Drawing.Point(190, 51);
            this.Label13.Name = "Label13";
            this.Label13.Size = new System.Drawing.Size(126, 17);
            this.Label13.TabIndex = 162;
            this.Label13.Text = "Density:";
            this.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // LabelDensity
            // 
            this.LabelDensity.Location = new System.Drawing.Point(316, 51);
            this.LabelDensity.Name = "LabelDensity";
            this.LabelDensity.Size = new System.Drawing.Size(76, 17);
            this.LabelDensity.TabIndex = 163;
            this.LabelDensity.Text = "";
            this.LabelDensity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // Label9
            // 
            this.Label9.Location = new System.Drawing.Point(190, 68);
            this.Label9.Name = "Label9";
            this.Label9.Size = new System.Drawing.Size(126, 17);
            this.Label9.TabIndex = 164;
            this.Label9.Text = "Heat of subl. (eV):";
            this.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // LabelHeatSub
            // 
            this.LabelHeatSub.Location = new System.Drawing.Point(316, 68);
            this.LabelHeatSub.Name = "LabelHeatSub";
            this.LabelHeatSub.Size = new System.Drawing.Size(76, 17);
            this.LabelHeatSub.TabIndex = 165;
            this.LabelHeatSub.Text = "";
            this.LabelHeatSub.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // Label10
            // 
            this.Label10.Location = new System.Drawing.Point(190, 85);
            this.Label10.Name = "Label10";
            this.Label10.Size = new System.Drawing.Size(126, 17);
            this.Label10.TabIndex = 166;
            this.Label10.Text = "Radius (A):";
            this.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // LabelRadius
            // 
            this.LabelRadius.Location = new System.Drawing.Point(316, 85);
            this.LabelRadius.Name = "LabelRadius";
            this.LabelRadius.Size = new System.Drawing.Size(76, 17);
            this.LabelRadius.TabIndex = 167;
            this.LabelRadius.Text = "";
            this.LabelRadius.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // FormPeriodicTable
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(782, 386);
            this.Controls.Add(this.GroupBox1);
            this.Controls.Add(this.PT_btnLabels);
            this.Controls.Add(this.Label5);
            this.Controls.Add(this.Label4);
            this.Controls.Add(this.Label3);
            this.Controls.Add(this.Label2);
            this.Controls.Add(this.Label1);
            this.Controls.Add(this.lbl_p1);
            this.Controls.Add(this.lbl_g18);
            this.Controls.Add(this.lbl_g17);
            this.Controls.Add(this.lbl_g16);
            this.Controls.Add(this.lbl_g15);
            this.Controls.Add(this.lbl_g14);
            this.Controls.Add(this.lbl_g13);
            this.Controls.Add(this.lbl_g12);
            this.Controls.Add(this.lbl_g11);
            this.Controls.Add(this.lbl_g10);
            this.Controls.Add(this.lbl_g9);
            this.Controls.Add(this.lbl_g8);
            this.Controls.Add(this.lbl_g7);
            this.Controls.Add(this.lbl_g6);
            this.Controls.Add(this.lbl_g5);
            this.Controls.Add(this.lbl_g4);
            this.Controls.Add(this.lbl_g3);
            this.Controls.Add(this.lbl_g2);
            this.Controls.Add(this.lbl_g1);
            this.Controls.Add(this.bPT118);
            this.Controls.Add(this.bPT117);
            this.Controls.Add(this.bPT116);
            this.Controls.Add(this.bPT115);
            this.Controls.Add(this.bPT114);
            this.Controls.Add(this.bPT113);
            this.Controls.Add(this.bPT112);
            this.Controls.Add(this.bPT111);
            this.Controls.Add(this.bPT110);
            this.Controls.Add(this.bPT109);
            this.Controls.Add(this.bPT108);
            this.Controls.Add(this.bPT107);
            this.Controls.Add(this.bPT106);
            this.Controls.Add(this.bPT105);
            this.Controls.Add(this.bPT104);
            this.Controls.Add(this.bPT103);
            this.Controls.Add(this.bPT102);
            this.Controls.Add(this.bPT101);
            this.Controls.Add(this.bPT100);
            this.Controls.Add(this.bPT99);
            this.Controls.Add(this.bPT98);
            this.Controls.Add(this.bPT97);
            this.Controls.Add(this.bPT96);
            this.Controls.Add(this.bPT95);
            this.Controls.Add(this.bPT94);
            this.Controls.Add(this.bPT93);
            this.Controls.Add(this.bPT92);
            this.Controls.Add(this.bPT91);
            this.Controls.Add(this.bPT90);
            this.Controls.Add(this.bPT89);
            this.Controls.Add(this.bPT88);
            this.Controls.Add(this.bPT87);
            this.Controls.Add(this.bPT86);
            this.Controls.Add(this.bPT85);
            this.Controls.Add(this.bPT84);
            this.Controls.Add(this.bPT83);
            this.Controls.Add(this.bPT82);
            this.Controls.Add(this.bPT81);
            this.Controls.Add(this.bPT80);
            this.Controls.Add(this.bPT79);
            this.Controls.Add(this.bPT78);
            this.Controls.Add(this.bPT77);
            this.Controls.Add(this.bPT76);
            this.Controls.Add(this.bPT75);
            this.Controls.Add(this.bPT74);
            this.Controls.Add(this.bPT73);
            this.Controls.Add(this.bPT72);
            this.Controls.Add(this.bPT71);
            this.Controls.Add(this.bPT70);
            this.Controls.Add(this.bPT69);
            this.Controls.Add(this.bPT68);
            this.Controls.Add(this.bPT67);
            this.Controls.Add(this.bPT66);
            this.Controls.Add(this.bPT65);
            this.Controls.Add(this.bPT64);
            this.Controls.Add(this.bPT63);
            this.Controls.Add(this.bPT62);
            this.Controls.Add(this.bPT61);
            this.Controls.Add(this.bPT60);
            this.Controls.Add(this.bPT59);
            this.Controls.Add(this.bPT58);
            this.Controls.Add(this.bPT57);
            this.Controls.Add(this.bPT56);
            this.Controls.Add(this.bPT55);
            this.Controls.Add(this.bPT54);
            this.Controls.Add(this.bPT53);
            this.Controls.Add(this.bPT52);
            this.Controls.Add(this.bPT51);
            this.Controls.Add(this.bPT50);
            this.Controls.Add(this.bPT49);
            this.Controls.Add(this.bPT48);
            this.Controls.Add(this.bPT47);
            this.Controls.Add(this.bPT46);
            this.Controls.Add(this.bPT45);
            this.Controls.Add(this.bPT44);
            this.Controls.Add(this.bPT43);
            this.Controls.Add(this.bPT42);
            this.Controls.Add(this.bPT41);
            this.Controls.Add(this.bPT40);
            this.Controls.Add(this.bPT39);
            this.Controls.Add(this.bPT38);
            this.Controls.Add(this.bPT37);
            this.Controls.Add(this.bPT36);
            this.Controls.Add(this.bPT35);
            this.Controls.Add(this.bPT34);
            this.Controls.Add(this.bPT33);
            this.Controls.Add(this.bPT32);
            this.Controls.Add(this.bPT31);
            this.Controls.Add(this.bPT30);
            this.Controls.Add(this.bPT29);
            this.Controls.Add(this.bPT28);
            this.Controls.Add(this.bPT27);
            this.Controls.Add(this.bPT26);
            this.Controls.Add(this.bPT25);
            this.Controls.Add(this.bPT24);
            this.Controls.Add(this.bPT23);
            this.Controls.Add(this.bPT22);
            this.Controls.Add(this.bPT21);
            this.Controls.Add(this.bPT20);
            this.Controls.Add(this.bPT19);
            this.Controls.Add(this.bPT18);
            this.Controls.Add(this.bPT17);
            this.Controls.Add(this.bPT16);
            this.Controls.Add(this.bPT15);
            this.Controls.Add(this.bPT14);
            this.Controls.Add(this.bPT13);
            this.Controls.Add(this.bPT12);
            this.Controls.Add(this.bPT11);
            this.Controls.Add(this.bPT10);
            this.Controls.Add(this.bPT9);
            this.Controls.Add(this.bPT8);
            this.Controls.Add(this.bPT7);
            this.Controls.Add(this.bPT6);
            this.Controls.Add(this.bPT5);
            this.Controls.Add(this.bPT4);
            this.Controls.Add(this.bPT3);
            this.Controls.Add(this.bPT2);
            this.Controls.Add(this.bPT1);
            this.Controls.Add(this.Line6);
            this.Controls.Add(this.Line5);
            this.Controls.Add(this.Line4);
            this.Controls.Add(this.Line3);
            this.Controls.Add(this.Line2);
            this.Controls.Add(this.Line1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "FormPeriodicTable";
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Periodic table";
            this.GroupBox1.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        internal virtual Button bPT111
        {
            get
            {
                return _bPT111;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT111 = _bPT111;
                if (withEventsField_bPT111 != null)
                {
                    withEventsField_bPT111.MouseEnter -= eventHandler;
                }

                _bPT111 = value;
                withEventsField_bPT111 = _bPT111;
                if (withEventsField_bPT111 != null)
                {
                    withEventsField_bPT111.MouseEnter += eventHandler;
                }
            }
        }

        internal virtual Button bPT110
        {
            get
            {
                return _bPT110;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT110 = _bPT110;
                if (withEventsField_bPT110 != null)
                {
                    withEventsField_bPT110.MouseEnter -= eventHandler;
                }

                _bPT110 = value;
                withEventsField_bPT110 = _bPT110;
                if (withEventsField_bPT110 != null)
                {
                    withEventsField_bPT110.MouseEnter += eventHandler;
                }
            }
        }

        internal virtual Button bPT109
        {
            get
            {
                return _bPT109;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT109 = _bPT109;
                if (withEventsField_bPT109 != null)
                {
                    withEventsField_bPT109.MouseEnter -= eventHandler;
                }

                _bPT109 = value;
                withEventsField_bPT109 = _bPT109;
                if (withEventsField_bPT109 != null)
                {
                    withEventsField_bPT109.MouseEnter += eventHandler;
                }
            }
        }

        internal virtual Button bPT108
        {
            get
            {
                return _bPT108;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT108 = _bPT108;
                if (withEventsField_bPT108 != null)
                {
                    withEventsField_bPT108.MouseEnter -= eventHandler;
                }

                _bPT108 = value;
                withEventsField_bPT108 = _bPT108;
                if (withEventsField_bPT108 != null)
                {
                    withEventsField_bPT108.MouseEnter += eventHandler;
                }
            }
        }

        internal virtual Button bPT107
        {
            get
            {
                return _bPT107;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT107 = _bPT107;
                if (withEventsField_bPT107 != null)
                {
                    withEventsField_bPT107.MouseEnter -= eventHandler;
                }

                _bPT107 = value;
                withEventsField_bPT107 = _bPT107;
                if (withEventsField_bPT107 != null)
                {
                    withEventsField_bPT107.MouseEnter += eventHandler;
                }
            }
        }

        internal virtual Button bPT106
        {
            get
            {
                return _bPT106;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT106 = _bPT106;
                if (withEventsField_bPT106 != null)
                {
                    withEventsField_bPT106.MouseEnter -= eventHandler;
                }

                _bPT106 = value;
                withEventsField_bPT106 = _bPT106;
                if (withEventsField_bPT106 != null)
                {
                    withEventsField_bPT106.MouseEnter += eventHandler;
                }
            }
        }

        internal virtual Button bPT105
        {
            get
            {
                return _bPT105;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT105 = _bPT105;
                if (withEventsField_bPT105 != null)
                {
                    withEventsField_bPT105.MouseEnter -= eventHandler;
                }

                _bPT105 = value;
                withEventsField_bPT105 = _bPT105;
                if (withEventsField_bPT105 != null)
                {
                    withEventsField_bPT105.MouseEnter += eventHandler;
                }
            }
        }

        internal virtual Button bPT104
        {
            get
            {
                return _bPT104;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT104 = _bPT104;
                if (withEventsField_bPT104 != null)
                {
                    withEventsField_bPT104.MouseEnter -= eventHandler;
                }

                _bPT104 = value;
                withEventsField_bPT104 = _bPT104;
                if (withEventsField_bPT104 != null)
                {
                    withEventsField_bPT104.MouseEnter += eventHandler;
                }
            }
        }

        internal virtual Button bPT88
        {
            get
            {
                return _bPT88;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT88 = _bPT88;
                if (withEventsField_bPT88 != null)
                {
                    withEventsField_bPT88.Click -= eventHandler;
                    withEventsField_bPT88.MouseEnter -= eventHandler1;
                }

                _bPT88 = value;
                withEventsField_bPT88 = _bPT88;
                if (withEventsField_bPT88 != null)
                {
                    withEventsField_bPT88.Click += eventHandler;
                    withEventsField_bPT88.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT87
        {
            get
            {
                return _bPT87;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT87 = _bPT87;
                if (withEventsField_bPT87 != null)
                {
                    withEventsField_bPT87.Click -= eventHandler;
                    withEventsField_bPT87.MouseEnter -= eventHandler1;
                }

                _bPT87 = value;
                withEventsField_bPT87 = _bPT87;
                if (withEventsField_bPT87 != null)
                {
                    withEventsField_bPT87.Click += eventHandler;
                    withEventsField_bPT87.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT86
        {
            get
            {
                return _bPT86;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT86 = _bPT86;
                if (withEventsField_bPT86 != null)
                {
                    withEventsField_bPT86.Click -= eventHandler;
                    withEventsField_bPT86.MouseEnter -= eventHandler1;
                }

                _bPT86 = value;
                withEventsField_bPT86 = _bPT86;
                if (withEventsField_bPT86 != null)
                {
                    withEventsField_bPT86.Click += eventHandler;
                    withEventsField_bPT86.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT85
        {
            get
            {
                return _bPT85;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT85 = _bPT85;
                if (withEventsField_bPT85 != null)
                {
                    withEventsField_bPT85.Click -= eventHandler;
                    withEventsField_bPT85.MouseEnter -= eventHandler1;
                }

                _bPT85 = value;
                withEventsField_bPT85 = _bPT85;
                if (withEventsField_bPT85 != null)
                {
                    withEventsField_bPT85.Click += eventHandler;
                    withEventsField_bPT85.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT84
        {
            get
            {
                return _bPT84;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT84 = _bPT84;
                if (withEventsField_bPT84 != null)
                {
                    withEventsField_bPT84.Click -= eventHandler;
                    withEventsField_bPT84.MouseEnter -= eventHandler1;
                }

                _bPT84 = value;
                withEventsField_bPT84 = _bPT84;
                if (withEventsField_bPT84 != null)
                {
                    withEventsField_bPT84.Click += eventHandler;
                    withEventsField_bPT84.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT83
        {
            get
            {
                return _bPT83;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT83 = _bPT83;
                if (withEventsField_bPT83 != null)
                {
                    withEventsField_bPT83.Click -= eventHandler;
                    withEventsField_bPT83.MouseEnter -= eventHandler1;
                }

                _bPT83 = value;
                withEventsField_bPT83 = _bPT83;
                if (withEventsField_bPT83 != null)
                {
                    withEventsField_bPT83.Click += eventHandler;
                    withEventsField_bPT83.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT82
        {
            get
            {
                return _bPT82;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT82 = _bPT82;
                if (withEventsField_bPT82 != null)
                {
                    withEventsField_bPT82.Click -= eventHandler;
                    withEventsField_bPT82.MouseEnter -= eventHandler1;
                }

                _bPT82 = value;
                withEventsField_bPT82 = _bPT82;
                if (withEventsField_bPT82 != null)
                {
                    withEventsField_bPT82.Click += eventHandler;
                    withEventsField_bPT82.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT81
        {
            get
            {
                return _bPT81;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT81 = _bPT81;
                if (withEventsField_bPT81 != null)
                {
                    withEventsField_bPT81.Click -= eventHandler;
                    withEventsField_bPT81.MouseEnter -= eventHandler1;
                }

                _bPT81 = value;
                withEventsField_bPT81 = _bPT81;
                if (withEventsField_bPT81 != null)
                {
                    withEventsField_bPT81.Click += eventHandler;
                    withEventsField_bPT81.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT80
        {
            get
            {
                return _bPT80;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT80 = _bPT80;
                if (withEventsField_bPT80 != null)
                {
                    withEventsField_bPT80.Click -= eventHandler;
                    withEventsField_bPT80.MouseEnter -= eventHandler1;
                }

                _bPT80 = value;
                withEventsField_bPT80 = _bPT80;
                if (withEventsField_bPT80 != null)
                {
                    withEventsField_bPT80.Click += eventHandler;
                    withEventsField_bPT80.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT79
        {
            get
            {
                return _bPT79;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT79 = _bPT79;
                if (withEventsField_bPT79 != null)
                {
                    withEventsField_bPT79.Click -= eventHandler;
                    withEventsField_bPT79.MouseEnter -= eventHandler1;
                }

                _bPT79 = value;
                withEventsField_bPT79 = _bPT79;
                if (withEventsField_bPT79 != null)
                {
                    withEventsField_bPT79.Click += eventHandler;
                    withEventsField_bPT79.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT78
        {
            get
            {
                return _bPT78;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT78 = _bPT78;
                if (withEventsField_bPT78 != null)
                {
                    withEventsField_bPT78.Click -= eventHandler;
                    withEventsField_bPT78.MouseEnter -= eventHandler1;
                }

                _bPT78 = value;
                withEventsField_bPT78 = _bPT78;
                if (withEventsField_bPT78 != null)
                {
                    withEventsField_bPT78.Click += eventHandler;
                    withEventsField_bPT78.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT77
        {
            get
            {
                return _bPT77;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT77 = _bPT77;
                if (withEventsField_bPT77 != null)
                {
                    withEventsField_bPT77.Click -= eventHandler;
                    withEventsField_bPT77.MouseEnter -= eventHandler1;
                }

                _bPT77 = value;
                withEventsField_bPT77 = _bPT77;
                if (withEventsField_bPT77 != null)
                {
                    withEventsField_bPT77.Click += eventHandler;
                    withEventsField_bPT77.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT76
        {
            get
            {
                return _bPT76;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT76 = _bPT76;
                if (withEventsField_bPT76 != null)
                {
                    withEventsField_bPT76.Click -= eventHandler;
                    withEventsField_bPT76.MouseEnter -= eventHandler1;
                }

                _bPT76 = value;
                withEventsField_bPT76 = _bPT76;
                if (withEventsField_bPT76 != null)
                {
                    withEventsField_bPT76.Click += eventHandler;
                    withEventsField_bPT76.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT75
        {
            get
            {
                return _bPT75;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT75 = _bPT75;
                if (withEventsField_bPT75 != null)
                {
                    withEventsField_bPT75.Click -= eventHandler;
                    withEventsField_bPT75.MouseEnter -= eventHandler1;
                }

                _bPT75 = value;
                withEventsField_bPT75 = _bPT75;
                if (withEventsField_bPT75 != null)
                {
                    withEventsField_bPT75.Click += eventHandler;
                    withEventsField_bPT75.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT74
        {
            get
            {
                return _bPT74;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT74 = _bPT74;
                if (withEventsField_bPT74 != null)
                {
                    withEventsField_bPT74.Click -= eventHandler;
                    withEventsField_bPT74.MouseEnter -= eventHandler1;
                }

                _bPT74 = value;
                withEventsField_bPT74 = _bPT74;
                if (withEventsField_bPT74 != null)
                {
                    withEventsField_bPT74.Click += eventHandler;
                    withEventsField_bPT74.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT73
        {
            get
            {
                return _bPT73;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT73 = _bPT73;
                if (withEventsField_bPT73 != null)
                {
                    withEventsField_bPT73.Click -= eventHandler;
                    withEventsField_bPT73.MouseEnter -= eventHandler1;
                }

                _bPT73 = value;
                withEventsField_bPT73 = _bPT73;
                if (withEventsField_bPT73 != null)
                {
                    withEventsField_bPT73.Click += eventHandler;
                    withEventsField_bPT73.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT72
        {
            get
            {
                return _bPT72;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT72 = _bPT72;
                if (withEventsField_bPT72 != null)
                {
                    withEventsField_bPT72.Click -= eventHandler;
                    withEventsField_bPT72.MouseEnter -= eventHandler1;
                }

                _bPT72 = value;
                withEventsField_bPT72 = _bPT72;
                if (withEventsField_bPT72 != null)
                {
                    withEventsField_bPT72.Click += eventHandler;
                    withEventsField_bPT72.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT56
        {
            get
            {
                return _bPT56;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT56 = _bPT56;
                if (withEventsField_bPT56 != null)
                {
                    withEventsField_bPT56.Click -= eventHandler;
                    withEventsField_bPT56.MouseEnter -= eventHandler1;
                }

                _bPT56 = value;
                withEventsField_bPT56 = _bPT56;
                if (withEventsField_bPT56 != null)
                {
                    withEventsField_bPT56.Click += eventHandler;
                    withEventsField_bPT56.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT55
        {
            get
            {
                return _bPT55;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT55 = _bPT55;
                if (withEventsField_bPT55 != null)
                {
                    withEventsField_bPT55.Click -= eventHandler;
                    withEventsField_bPT55.MouseEnter -= eventHandler1;
                }

                _bPT55 = value;
                withEventsField_bPT55 = _bPT55;
                if (withEventsField_bPT55 != null)
                {
                    withEventsField_bPT55.Click += eventHandler;
                    withEventsField_bPT55.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT54
        {
            get
            {
                return _bPT54;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT54 = _bPT54;
                if (withEventsField_bPT54 != null)
                {
                    withEventsField_bPT54.Click -= eventHandler;
                    withEventsField_bPT54.MouseEnter -= eventHandler1;
                }

                _bPT54 = value;
                withEventsField_bPT54 = _bPT54;
                if (withEventsField_bPT54 != null)
                {
                    withEventsField_bPT54.Click += eventHandler;
                    withEventsField_bPT54.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT53
        {
            get
            {
                return _bPT53;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT53 = _bPT53;
                if (withEventsField_bPT53 != null)
                {
                    withEventsField_bPT53.Click -= eventHandler;
                    withEventsField_bPT53.MouseEnter -= eventHandler1;
                }

                _bPT53 = value;
                withEventsField_bPT53 = _bPT53;
                if (withEventsField_bPT53 != null)
                {
                    withEventsField_bPT53.Click += eventHandler;
                    withEventsField_bPT53.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT52
        {
            get
            {
                return _bPT52;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT52 = _bPT52;
                if (withEventsField_bPT52 != null)
                {
                    withEventsField_bPT52.Click -= eventHandler;
                    withEventsField_bPT52.MouseEnter -= eventHandler1;
                }

                _bPT52 = value;
                withEventsField_bPT52 = _bPT52;
                if (withEventsField_bPT52 != null)
                {
                    withEventsField_bPT52.Click += eventHandler;
                    withEventsField_bPT52.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT51
        {
            get
            {
                return _bPT51;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT51 = _bPT51;
                if (withEventsField_bPT51 != null)
                {
                    withEventsField_bPT51.Click -= eventHandler;
                    withEventsField_bPT51.MouseEnter -= eventHandler1;
                }

                _bPT51 = value;
                withEventsField_bPT51 = _bPT51;
                if (withEventsField_bPT51 != null)
                {
                    withEventsField_bPT51.Click += eventHandler;
                    withEventsField_bPT51.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT50
        {
            get
            {
                return _bPT50;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT50 = _bPT50;
                if (withEventsField_bPT50 != null)
                {
                    withEventsField_bPT50.Click -= eventHandler;
                    withEventsField_bPT50.MouseEnter -= eventHandler1;
                }

                _bPT50 = value;
                withEventsField_bPT50 = _bPT50;
                if (withEventsField_bPT50 != null)
                {
                    withEventsField_bPT50.Click += eventHandler;
                    withEventsField_bPT50.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT49
        {
            get
            {
                return _bPT49;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT49 = _bPT49;
                if (withEventsField_bPT49 != null)
                {
                    withEventsField_bPT49.Click -= eventHandler;
                    withEventsField_bPT49.MouseEnter -= eventHandler1;
                }

                _bPT49 = value;
                withEventsField_bPT49 = _bPT49;
                if (withEventsField_bPT49 != null)
                {
                    withEventsField_bPT49.Click += eventHandler;
                    withEventsField_bPT49.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT48
        {
            get
            {
                return _bPT48;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT48 = _bPT48;
                if (withEventsField_bPT48 != null)
                {
                    withEventsField_bPT48.Click -= eventHandler;
                    withEventsField_bPT48.MouseEnter -= eventHandler1;
                }

                _bPT48 = value;
                withEventsField_bPT48 = _bPT48;
                if (withEventsField_bPT48 != null)
                {
                    withEventsField_bPT48.Click += eventHandler;
                    withEventsField_bPT48.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT47
        {
            get
            {
                return _bPT47;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT47 = _bPT47;
                if (withEventsField_bPT47 != null)
                {
                    withEventsField_bPT47.Click -= eventHandler;
                    withEventsField_bPT47.MouseEnter -= eventHandler1;
                }

                _bPT47 = value;
                withEventsField_bPT47 = _bPT47;
                if (withEventsField_bPT47 != null)
                {
                    withEventsField_bPT47.Click += eventHandler;
                    withEventsField_bPT47.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT46
        {
            get
            {
                return _bPT46;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT46 = _bPT46;
                if (withEventsField_bPT46 != null)
                {
                    withEventsField_bPT46.Click -= eventHandler;
                    withEventsField_bPT46.MouseEnter -= eventHandler1;
                }

                _bPT46 = value;
                withEventsField_bPT46 = _bPT46;
                if (withEventsField_bPT46 != null)
                {
                    withEventsField_bPT46.Click += eventHandler;
                    withEventsField_bPT46.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT45
        {
            get
            {
                return _bPT45;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT45 = _bPT45;
                if (withEventsField_bPT45 != null)
                {
                    withEventsField_bPT45.Click -= eventHandler;
                    withEventsField_bPT45.MouseEnter -= eventHandler1;
                }

                _bPT45 = value;
                withEventsField_bPT45 = _bPT45;
                if (withEventsField_bPT45 != null)
                {
                    withEventsField_bPT45.Click += eventHandler;
                    withEventsField_bPT45.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT44
        {
            get
            {
                return _bPT44;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT44 = _bPT44;
                if (withEventsField_bPT44 != null)
                {
                    withEventsField_bPT44.Click -= eventHandler;
                    withEventsField_bPT44.MouseEnter -= eventHandler1;
                }

                _bPT44 = value;
                withEventsField_bPT44 = _bPT44;
                if (withEventsField_bPT44 != null)
                {
                    withEventsField_bPT44.Click += eventHandler;
                    withEventsField_bPT44.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT43
        {
            get
            {
                return _bPT43;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT43 = _bPT43;
                if (withEventsField_bPT43 != null)
                {
                    withEventsField_bPT43.Click -= eventHandler;
                    withEventsField_bPT43.MouseEnter -= eventHandler1;
                }

                _bPT43 = value;
                withEventsField_bPT43 = _bPT43;
                if (withEventsField_bPT43 != null)
                {
                    withEventsField_bPT43.Click += eventHandler;
                    withEventsField_bPT43.MouseEnter += eventHandler1;
                }
            }
        }

        internal virtual Button bPT42
        {
            get
            {
                return _bPT42;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = new EventHandler(PT_Buttons_Click);
                var eventHandler1 = new EventHandler(PT_buttons_MouseEnter);
                var withEventsField_bPT42 = _bPT42;
                if (withEventsField_bPT42 != null)
                {
                    withEventsField_bPT42.Click -= eventHandler;
                    withEventsField_bPT42.MouseEnter -= eventHandler1;
                }

                _bPT42 = value;
                withEventsField_bPT42 = _bPT42;
                if (withEventsField_bPT42 != null)
                {
                    withEventsField_bPT42.Click += eventHandler;
                    withEventsField_bPT42.MouseEnter += eventHandler1;
                }
            }
        }

		/// <summary>
		/// The Line labels are the group marker lines that the hover handler highlights. Their
		/// setters attach no events, so replacing a label needs no detach step.
		/// </summary>
		public virtual Label Line6
		{
			get { return _Line6; }
			// The setter is synchronized on this instance for consistency with the button setters.
			// The getter is not locked.
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Line6 = value; }
		}

		public virtual Label Line5
		{
			get { return _Line5; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Line5 = value; }
		}

		public virtual Label Line4
		{
			get { return _Line4; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Line4 = value; }
		}

		public virtual Label Line3
		{
			get { return _Line3; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Line3 = value; }
		}

		public virtual Label Line2
		{
			get { return _Line2; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Line2 = value; }
		}

		public virtual Label Line1
		{
			get { return _Line1; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Line1 = value; }
		}

		/// <summary>
		/// Buttons with a Click handler are this one, bPT57 to bPT71 and bPT89 to bPT92.
		/// PT_Buttons_Click is the one handler shared by every element; it has to tell from the
		/// sender which element was clicked.
		/// </summary>
		internal virtual Button bPT1
		{
			get { return _bPT1; }
			// Synchronized locks on this form instance for the whole setter. Two threads assigning
			// the same button cannot interleave the detach, store and attach steps, so one button
			// cannot end up with the handler attached twice or not at all.
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				// A new delegate is built on every set. Removal still works because delegates over
				// the same method and the same target instance compare equal, so -= finds the one
				// attached on an earlier set.
				EventHandler clickHandler = PT_Buttons_Click;
				// PT_buttons_MouseEnter is shared by every element button, clickable or not. It
				// has to pick the group line from the sender rather than from any per-button
				// state.
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				// Detach from the button being replaced before the field is overwritten. Otherwise
				// the old button would keep calling into this form after it is swapped out.
				if (_bPT1 != null)
				{
					_bPT1.Click -= clickHandler;
					_bPT1.MouseEnter -= mouseEnterHandler;
				}
				_bPT1 = value;
				// A null assignment clears the field and attaches nothing. Only a non-null button
				// gets the click and hover handlers.
				if (_bPT1 != null)
				{
					// Both handlers attach together, so every button that fills in parameters on
					// click also highlights its group line on hover.
					_bPT1.Click += clickHandler;
					_bPT1.MouseEnter += mouseEnterHandler;
				}
			}
		}

		/// <summary>
		/// This button and the others from here to bPT103, plus bPT112 to bPT118, wire only
		/// MouseEnter and never Click. Hovering them still moves the group marker highlight, but
		/// clicking them sends nothing to the setup form.
		/// </summary>
		internal virtual Button bPT103
		{
			get { return _bPT103; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				// The single-handler setters follow the same order as the two-handler ones: detach
				// from the old button, store the new one, attach to it.
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT103 != null)
				{
					// Without this detach, a replaced button would keep highlighting lines on this
					// form when hovered.
					_bPT103.MouseEnter -= mouseEnterHandler;
				}
				_bPT103 = value;
				if (_bPT103 != null)
				{
					_bPT103.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT102
		{
			get { return _bPT102; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT102 != null)
				{
					_bPT102.MouseEnter -= mouseEnterHandler;
				}
				_bPT102 = value;
				if (_bPT102 != null)
				{
					_bPT102.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT101
		{
			get { return _bPT101; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT101 != null)
				{
					_bPT101.MouseEnter -= mouseEnterHandler;
				}
				_bPT101 = value;
				if (_bPT101 != null)
				{
					_bPT101.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT100
		{
			get { return _bPT100; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT100 != null)
				{
					_bPT100.MouseEnter -= mouseEnterHandler;
				}
				_bPT100 = value;
				if (_bPT100 != null)
				{
					_bPT100.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT99
		{
			get { return _bPT99; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT99 != null)
				{
					_bPT99.MouseEnter -= mouseEnterHandler;
				}
				_bPT99 = value;
				if (_bPT99 != null)
				{
					_bPT99.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT98
		{
			get { return _bPT98; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT98 != null)
				{
					_bPT98.MouseEnter -= mouseEnterHandler;
				}
				_bPT98 = value;
				if (_bPT98 != null)
				{
					_bPT98.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT97
		{
			get { return _bPT97; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT97 != null)
				{
					_bPT97.MouseEnter -= mouseEnterHandler;
				}
				_bPT97 = value;
				if (_bPT97 != null)
				{
					_bPT97.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT96
		{
			get { return _bPT96; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT96 != null)
				{
					_bPT96.MouseEnter -= mouseEnterHandler;
				}
				_bPT96 = value;
				if (_bPT96 != null)
				{
					_bPT96.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT95
		{
			get { return _bPT95; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT95 != null)
				{
					_bPT95.MouseEnter -= mouseEnterHandler;
				}
				_bPT95 = value;
				if (_bPT95 != null)
				{
					_bPT95.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT94
		{
			get { return _bPT94; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT94 != null)
				{
					_bPT94.MouseEnter -= mouseEnterHandler;
				}
				_bPT94 = value;
				if (_bPT94 != null)
				{
					_bPT94.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT93
		{
			get { return _bPT93; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT93 != null)
				{
					_bPT93.MouseEnter -= mouseEnterHandler;
				}
				_bPT93 = value;
				if (_bPT93 != null)
				{
					_bPT93.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT92
		{
			get { return _bPT92; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				// Same two-handler wiring as bPT1. Assigning the same button twice leaves exactly
				// one copy of each handler, because the second set removes before it adds.
				EventHandler clickHandler = PT_Buttons_Click;
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT92 != null)
				{
					_bPT92.Click -= clickHandler;
					_bPT92.MouseEnter -= mouseEnterHandler;
				}
				_bPT92 = value;
				if (_bPT92 != null)
				{
					_bPT92.Click += clickHandler;
					_bPT92.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT91
		{
			get { return _bPT91; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler clickHandler = PT_Buttons_Click;
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT91 != null)
				{
					_bPT91.Click -= clickHandler;
					_bPT91.MouseEnter -= mouseEnterHandler;
				}
				_bPT91 = value;
				if (_bPT91 != null)
				{
					_bPT91.Click += clickHandler;
					_bPT91.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT90
		{
			get { return _bPT90; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler clickHandler = PT_Buttons_Click;
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT90 != null)
				{
					_bPT90.Click -= clickHandler;
					_bPT90.MouseEnter -= mouseEnterHandler;
				}
				_bPT90 = value;
				if (_bPT90 != null)
				{
					_bPT90.Click += clickHandler;
					_bPT90.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT89
		{
			get { return _bPT89; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler clickHandler = PT_Buttons_Click;
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT89 != null)
				{
					_bPT89.Click -= clickHandler;
					_bPT89.MouseEnter -= mouseEnterHandler;
				}
				_bPT89 = value;
				if (_bPT89 != null)
				{
					_bPT89.Click += clickHandler;
					_bPT89.MouseEnter += mouseEnterHandler;
				}
			}
		}

		/// <summary>
		/// The clickable buttons are grouped in ranges, not in numeric order. Adding a Click
		/// handler to another element means changing that element's setter to the two-handler form
		/// used here.
		/// </summary>
		internal virtual Button bPT71
		{
			get { return _bPT71; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler clickHandler = PT_Buttons_Click;
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT71 != null)
				{
					_bPT71.Click -= clickHandler;
					_bPT71.MouseEnter -= mouseEnterHandler;
				}
				_bPT71 = value;
				if (_bPT71 != null)
				{
					_bPT71.Click += clickHandler;
					_bPT71.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT70
		{
			get { return _bPT70; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler clickHandler = PT_Buttons_Click;
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT70 != null)
				{
					_bPT70.Click -= clickHandler;
					_bPT70.MouseEnter -= mouseEnterHandler;
				}
				_bPT70 = value;
				if (_bPT70 != null)
				{
					_bPT70.Click += clickHandler;
					_bPT70.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT69
		{
			get { return _bPT69; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler clickHandler = PT_Buttons_Click;
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT69 != null)
				{
					_bPT69.Click -= clickHandler;
					_bPT69.MouseEnter -= mouseEnterHandler;
				}
				_bPT69 = value;
				if (_bPT69 != null)
				{
					_bPT69.Click += clickHandler;
					_bPT69.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT68
		{
			get { return _bPT68; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler clickHandler = PT_Buttons_Click;
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT68 != null)
				{
					_bPT68.Click -= clickHandler;
					_bPT68.MouseEnter -= mouseEnterHandler;
				}
				_bPT68 = value;
				if (_bPT68 != null)
				{
					_bPT68.Click += clickHandler;
					_bPT68.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT67
		{
			get { return _bPT67; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler clickHandler = PT_Buttons_Click;
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT67 != null)
				{
					_bPT67.Click -= clickHandler;
					_bPT67.MouseEnter -= mouseEnterHandler;
				}
				_bPT67 = value;
				if (_bPT67 != null)
				{
					_bPT67.Click += clickHandler;
					_bPT67.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT66
		{
			get { return _bPT66; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler clickHandler = PT_Buttons_Click;
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT66 != null)
				{
					_bPT66.Click -= clickHandler;
					_bPT66.MouseEnter -= mouseEnterHandler;
				}
				_bPT66 = value;
				if (_bPT66 != null)
				{
					_bPT66.Click += clickHandler;
					_bPT66.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT65
		{
			get { return _bPT65; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler clickHandler = PT_Buttons_Click;
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT65 != null)
				{
					_bPT65.Click -= clickHandler;
					_bPT65.MouseEnter -= mouseEnterHandler;
				}
				_bPT65 = value;
				if (_bPT65 != null)
				{
					_bPT65.Click += clickHandler;
					_bPT65.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT64
		{
			get { return _bPT64; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler clickHandler = PT_Buttons_Click;
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT64 != null)
				{
					_bPT64.Click -= clickHandler;
					_bPT64.MouseEnter -= mouseEnterHandler;
				}
				_bPT64 = value;
				if (_bPT64 != null)
				{
					_bPT64.Click += clickHandler;
					_bPT64.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT63
		{
			get { return _bPT63; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler clickHandler = PT_Buttons_Click;
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT63 != null)
				{
					_bPT63.Click -= clickHandler;
					_bPT63.MouseEnter -= mouseEnterHandler;
				}
				_bPT63 = value;
				if (_bPT63 != null)
				{
					_bPT63.Click += clickHandler;
					_bPT63.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT62
		{
			get { return _bPT62; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler clickHandler = PT_Buttons_Click;
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT62 != null)
				{
					_bPT62.Click -= clickHandler;
					_bPT62.MouseEnter -= mouseEnterHandler;
				}
				_bPT62 = value;
				if (_bPT62 != null)
				{
					_bPT62.Click += clickHandler;
					_bPT62.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT61
		{
			get { return _bPT61; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler clickHandler = PT_Buttons_Click;
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT61 != null)
				{
					_bPT61.Click -= clickHandler;
					_bPT61.MouseEnter -= mouseEnterHandler;
				}
				_bPT61 = value;
				if (_bPT61 != null)
				{
					_bPT61.Click += clickHandler;
					_bPT61.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT60
		{
			get { return _bPT60; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler clickHandler = PT_Buttons_Click;
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT60 != null)
				{
					_bPT60.Click -= clickHandler;
					_bPT60.MouseEnter -= mouseEnterHandler;
				}
				_bPT60 = value;
				if (_bPT60 != null)
				{
					_bPT60.Click += clickHandler;
					_bPT60.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT59
		{
			get { return _bPT59; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler clickHandler = PT_Buttons_Click;
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT59 != null)
				{
					_bPT59.Click -= clickHandler;
					_bPT59.MouseEnter -= mouseEnterHandler;
				}
				_bPT59 = value;
				if (_bPT59 != null)
				{
					_bPT59.Click += clickHandler;
					_bPT59.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT58
		{
			get { return _bPT58; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler clickHandler = PT_Buttons_Click;
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT58 != null)
				{
					_bPT58.Click -= clickHandler;
					_bPT58.MouseEnter -= mouseEnterHandler;
				}
				_bPT58 = value;
				if (_bPT58 != null)
				{
					_bPT58.Click += clickHandler;
					_bPT58.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT57
		{
			get { return _bPT57; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler clickHandler = PT_Buttons_Click;
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT57 != null)
				{
					_bPT57.Click -= clickHandler;
					_bPT57.MouseEnter -= mouseEnterHandler;
				}
				_bPT57 = value;
				if (_bPT57 != null)
				{
					_bPT57.Click += clickHandler;
					_bPT57.MouseEnter += mouseEnterHandler;
				}
			}
		}

		/// <summary>
		/// The highest-numbered buttons hover only, like bPT93 to bPT103.
		/// </summary>
		internal virtual Button bPT118
		{
			get { return _bPT118; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT118 != null)
				{
					_bPT118.MouseEnter -= mouseEnterHandler;
				}
				_bPT118 = value;
				if (_bPT118 != null)
				{
					_bPT118.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT117
		{
			get { return _bPT117; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT117 != null)
				{
					_bPT117.MouseEnter -= mouseEnterHandler;
				}
				_bPT117 = value;
				if (_bPT117 != null)
				{
					_bPT117.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT116
		{
			get { return _bPT116; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT116 != null)
				{
					_bPT116.MouseEnter -= mouseEnterHandler;
				}
				_bPT116 = value;
				if (_bPT116 != null)
				{
					_bPT116.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT115
		{
			get { return _bPT115; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT115 != null)
				{
					_bPT115.MouseEnter -= mouseEnterHandler;
				}
				_bPT115 = value;
				if (_bPT115 != null)
				{
					_bPT115.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT114
		{
			get { return _bPT114; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT114 != null)
				{
					_bPT114.MouseEnter -= mouseEnterHandler;
				}
				_bPT114 = value;
				if (_bPT114 != null)
				{
					_bPT114.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT113
		{
			get { return _bPT113; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT113 != null)
				{
					_bPT113.MouseEnter -= mouseEnterHandler;
				}
				_bPT113 = value;
				if (_bPT113 != null)
				{
					_bPT113.MouseEnter += mouseEnterHandler;
				}
			}
		}

		internal virtual Button bPT112
		{
			get { return _bPT112; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler mouseEnterHandler = PT_buttons_MouseEnter;
				if (_bPT112 != null)
				{
					_bPT112.MouseEnter -= mouseEnterHandler;
				}
				_bPT112 = value;
				if (_bPT112 != null)
				{
					_bPT112.MouseEnter += mouseEnterHandler;
				}
			}
		}

        /// <summary>
        /// Field-backed property whose setter keeps the event subscriptions in step with the stored
        /// button. The button the field holds has PT_Buttons_Click on Click and
        /// PT_buttons_MouseEnter on MouseEnter, and any button it held before has lost both.
        /// Because the property is virtual, an override of the setter that does not call this one
        /// leaves a new button without either handler.
        /// </summary>
        internal virtual Button bPT41
        {
            // The getter is not synchronized; only the setter takes the lock.
            get { return _bPT41; }
            // Synchronized on an instance accessor locks the form instance for the whole setter.
            // The unhook, the field swap and the rehook of one call therefore run as one step
            // relative to every other synchronized setter on this form, including those of the
            // other buttons.
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                // New delegate objects are built on every call. Removal still matches the ones
                // added earlier, because delegates compare equal when they wrap the same method on
                // the same target. All buttons share both handlers, and Windows Forms passes the
                // raising button as sender, so sender is how the handlers tell the buttons apart.
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                // Detach from the outgoing button before the field is overwritten. Once the
                // assignment below runs, the old reference is gone and its handlers can no longer
                // be removed here, so the old button would keep reporting clicks and hovers.
                if (_bPT41 != null)
                {
                    // Each removal drops one matching subscription. If the same Button were stored
                    // in both bPT41 and bPT40, it would carry two Click subscriptions and raise
                    // the handler twice per click. Clearing one of the two properties would then
                    // leave exactly one.
                    _bPT41.Click -= PT_Buttons_Click;
                    _bPT41.MouseEnter -= PT_buttons_MouseEnter;
                }
                // Assigning the button already held does no harm. The removal above drops its
                // single subscription and the block below adds it back. Example: set to A, giving
                // one subscription per event; set to A again, and the count goes 1 → 0 → 1.
                _bPT41 = value;
                // A null value skips the wiring, so assigning null only detaches the old button
                // and leaves the property empty. Only Click and MouseEnter are attached; this
                // setter adds no MouseLeave handler.
                if (_bPT41 != null)
                {
                    _bPT41.Click += PT_Buttons_Click;
                    _bPT41.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Same detach-then-attach wiring as bPT41. The held button, if any, raises both shared
        /// handlers, and the one it replaces no longer does.
        /// </summary>
        internal virtual Button bPT40
        {
            get { return _bPT40; }
            // Locks the form instance, as on bPT41, so this swap cannot interleave with another
            // button's setter.
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT40 != null)
                {
                    _bPT40.Click -= PT_Buttons_Click;
                    _bPT40.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT40 = value;
                if (_bPT40 != null)
                {
                    _bPT40.Click += PT_Buttons_Click;
                    _bPT40.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. Setting null detaches the current button's Click and MouseEnter
        /// handlers and leaves the field null.
        /// </summary>
        internal virtual Button bPT39
        {
            get { return _bPT39; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT39 != null)
                {
                    _bPT39.Click -= PT_Buttons_Click;
                    _bPT39.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT39 = value;
                if (_bPT39 != null)
                {
                    _bPT39.Click += PT_Buttons_Click;
                    _bPT39.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. Reassigning the button already held leaves it with one subscription
        /// per event, not two.
        /// </summary>
        internal virtual Button bPT38
        {
            get { return _bPT38; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT38 != null)
                {
                    _bPT38.Click -= PT_Buttons_Click;
                    _bPT38.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT38 = value;
                if (_bPT38 != null)
                {
                    _bPT38.Click += PT_Buttons_Click;
                    _bPT38.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. The old button is unhooked before the field changes, because
        /// afterwards it can no longer be reached here.
        /// </summary>
        internal virtual Button bPT37
        {
            get { return _bPT37; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT37 != null)
                {
                    _bPT37.Click -= PT_Buttons_Click;
                    _bPT37.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT37 = value;
                if (_bPT37 != null)
                {
                    _bPT37.Click += PT_Buttons_Click;
                    _bPT37.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. Both handlers are shared, so they identify this button only through
        /// sender.
        /// </summary>
        internal virtual Button bPT36
        {
            get { return _bPT36; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT36 != null)
                {
                    _bPT36.Click -= PT_Buttons_Click;
                    _bPT36.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT36 = value;
                if (_bPT36 != null)
                {
                    _bPT36.Click += PT_Buttons_Click;
                    _bPT36.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. An override of this virtual setter must call it, or a new button gets
        /// no handlers.
        /// </summary>
        internal virtual Button bPT35
        {
            get { return _bPT35; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT35 != null)
                {
                    _bPT35.Click -= PT_Buttons_Click;
                    _bPT35.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT35 = value;
                if (_bPT35 != null)
                {
                    _bPT35.Click += PT_Buttons_Click;
                    _bPT35.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. Setting null detaches both handlers and leaves the field null.
        /// </summary>
        internal virtual Button bPT34
        {
            get { return _bPT34; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT34 != null)
                {
                    _bPT34.Click -= PT_Buttons_Click;
                    _bPT34.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT34 = value;
                if (_bPT34 != null)
                {
                    _bPT34.Click += PT_Buttons_Click;
                    _bPT34.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. Fresh delegates still remove the earlier subscriptions, because equal
        /// target and method compare equal.
        /// </summary>
        internal virtual Button bPT33
        {
            get { return _bPT33; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT33 != null)
                {
                    _bPT33.Click -= PT_Buttons_Click;
                    _bPT33.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT33 = value;
                if (_bPT33 != null)
                {
                    _bPT33.Click += PT_Buttons_Click;
                    _bPT33.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. Reassigning the same button gives one subscription per event: 1 → 0 →
        /// 1.
        /// </summary>
        internal virtual Button bPT32
        {
            get { return _bPT32; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT32 != null)
                {
                    _bPT32.Click -= PT_Buttons_Click;
                    _bPT32.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT32 = value;
                if (_bPT32 != null)
                {
                    _bPT32.Click += PT_Buttons_Click;
                    _bPT32.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. The old button is detached first, so it stops reporting clicks and
        /// hovers.
        /// </summary>
        internal virtual Button bPT31
        {
            get { return _bPT31; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT31 != null)
                {
                    _bPT31.Click -= PT_Buttons_Click;
                    _bPT31.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT31 = value;
                if (_bPT31 != null)
                {
                    _bPT31.Click += PT_Buttons_Click;
                    _bPT31.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. Only Click and MouseEnter are attached, under the form-wide lock.
        /// </summary>
        internal virtual Button bPT30
        {
            get { return _bPT30; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT30 != null)
                {
                    _bPT30.Click -= PT_Buttons_Click;
                    _bPT30.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT30 = value;
                if (_bPT30 != null)
                {
                    _bPT30.Click += PT_Buttons_Click;
                    _bPT30.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. A Button also stored in another of these properties would raise each
        /// handler once per property holding it.
        /// </summary>
        internal virtual Button bPT29
        {
            get { return _bPT29; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT29 != null)
                {
                    _bPT29.Click -= PT_Buttons_Click;
                    _bPT29.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT29 = value;
                if (_bPT29 != null)
                {
                    _bPT29.Click += PT_Buttons_Click;
                    _bPT29.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. Setting null detaches both handlers and leaves the field null.
        /// </summary>
        internal virtual Button bPT28
        {
            get { return _bPT28; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT28 != null)
                {
                    _bPT28.Click -= PT_Buttons_Click;
                    _bPT28.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT28 = value;
                if (_bPT28 != null)
                {
                    _bPT28.Click += PT_Buttons_Click;
                    _bPT28.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. The held button raises the shared handlers with itself as sender.
        /// </summary>
        internal virtual Button bPT27
        {
            get { return _bPT27; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT27 != null)
                {
                    _bPT27.Click -= PT_Buttons_Click;
                    _bPT27.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT27 = value;
                if (_bPT27 != null)
                {
                    _bPT27.Click += PT_Buttons_Click;
                    _bPT27.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. Reassigning the button already held does not double its subscriptions.
        /// </summary>
        internal virtual Button bPT26
        {
            get { return _bPT26; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT26 != null)
                {
                    _bPT26.Click -= PT_Buttons_Click;
                    _bPT26.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT26 = value;
                if (_bPT26 != null)
                {
                    _bPT26.Click += PT_Buttons_Click;
                    _bPT26.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. The outgoing button is unhooked while its reference is still in the
        /// field.
        /// </summary>
        internal virtual Button bPT25
        {
            get { return _bPT25; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT25 != null)
                {
                    _bPT25.Click -= PT_Buttons_Click;
                    _bPT25.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT25 = value;
                if (_bPT25 != null)
                {
                    _bPT25.Click += PT_Buttons_Click;
                    _bPT25.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. An override of this virtual setter must call it to keep the handlers
        /// attached.
        /// </summary>
        internal virtual Button bPT24
        {
            get { return _bPT24; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT24 != null)
                {
                    _bPT24.Click -= PT_Buttons_Click;
                    _bPT24.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT24 = value;
                if (_bPT24 != null)
                {
                    _bPT24.Click += PT_Buttons_Click;
                    _bPT24.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. Setting null detaches both handlers and leaves the field null.
        /// </summary>
        internal virtual Button bPT23
        {
            get { return _bPT23; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT23 != null)
                {
                    _bPT23.Click -= PT_Buttons_Click;
                    _bPT23.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT23 = value;
                if (_bPT23 != null)
                {
                    _bPT23.Click += PT_Buttons_Click;
                    _bPT23.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. The getter reads the field without taking the setter's lock.
        /// </summary>
        internal virtual Button bPT22
        {
            get { return _bPT22; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT22 != null)
                {
                    _bPT22.Click -= PT_Buttons_Click;
                    _bPT22.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT22 = value;
                if (_bPT22 != null)
                {
                    _bPT22.Click += PT_Buttons_Click;
                    _bPT22.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. One subscription per event is kept however often the same button is
        /// assigned.
        /// </summary>
        internal virtual Button bPT21
        {
            get { return _bPT21; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT21 != null)
                {
                    _bPT21.Click -= PT_Buttons_Click;
                    _bPT21.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT21 = value;
                if (_bPT21 != null)
                {
                    _bPT21.Click += PT_Buttons_Click;
                    _bPT21.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. Both handlers are shared, so they identify this button only through
        /// sender.
        /// </summary>
        internal virtual Button bPT20
        {
            get { return _bPT20; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT20 != null)
                {
                    _bPT20.Click -= PT_Buttons_Click;
                    _bPT20.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT20 = value;
                if (_bPT20 != null)
                {
                    _bPT20.Click += PT_Buttons_Click;
                    _bPT20.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. The old button is detached before the field changes.
        /// </summary>
        internal virtual Button bPT19
        {
            get { return _bPT19; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT19 != null)
                {
                    _bPT19.Click -= PT_Buttons_Click;
                    _bPT19.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT19 = value;
                if (_bPT19 != null)
                {
                    _bPT19.Click += PT_Buttons_Click;
                    _bPT19.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. Setting null detaches both handlers and leaves the field null.
        /// </summary>
        internal virtual Button bPT18
        {
            get { return _bPT18; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT18 != null)
                {
                    _bPT18.Click -= PT_Buttons_Click;
                    _bPT18.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT18 = value;
                if (_bPT18 != null)
                {
                    _bPT18.Click += PT_Buttons_Click;
                    _bPT18.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. Only Click and MouseEnter are attached.
        /// </summary>
        internal virtual Button bPT17
        {
            get { return _bPT17; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT17 != null)
                {
                    _bPT17.Click -= PT_Buttons_Click;
                    _bPT17.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT17 = value;
                if (_bPT17 != null)
                {
                    _bPT17.Click += PT_Buttons_Click;
                    _bPT17.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. Reassigning the same button gives one subscription per event: 1 → 0 →
        /// 1.
        /// </summary>
        internal virtual Button bPT16
        {
            get { return _bPT16; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT16 != null)
                {
                    _bPT16.Click -= PT_Buttons_Click;
                    _bPT16.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT16 = value;
                if (_bPT16 != null)
                {
                    _bPT16.Click += PT_Buttons_Click;
                    _bPT16.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. Fresh delegates still remove the earlier subscriptions, because equal
        /// target and method compare equal.
        /// </summary>
        internal virtual Button bPT15
        {
            get { return _bPT15; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT15 != null)
                {
                    _bPT15.Click -= PT_Buttons_Click;
                    _bPT15.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT15 = value;
                if (_bPT15 != null)
                {
                    _bPT15.Click += PT_Buttons_Click;
                    _bPT15.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. An override of this virtual setter must call it, or a new button gets
        /// no handlers.
        /// </summary>
        internal virtual Button bPT14
        {
            get { return _bPT14; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT14 != null)
                {
                    _bPT14.Click -= PT_Buttons_Click;
                    _bPT14.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT14 = value;
                if (_bPT14 != null)
                {
                    _bPT14.Click += PT_Buttons_Click;
                    _bPT14.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. Setting null detaches both handlers and leaves the field null.
        /// </summary>
        internal virtual Button bPT13
        {
            get { return _bPT13; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT13 != null)
                {
                    _bPT13.Click -= PT_Buttons_Click;
                    _bPT13.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT13 = value;
                if (_bPT13 != null)
                {
                    _bPT13.Click += PT_Buttons_Click;
                    _bPT13.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. The held button raises the shared handlers with itself as sender.
        /// </summary>
        internal virtual Button bPT12
        {
            get { return _bPT12; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT12 != null)
                {
                    _bPT12.Click -= PT_Buttons_Click;
                    _bPT12.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT12 = value;
                if (_bPT12 != null)
                {
                    _bPT12.Click += PT_Buttons_Click;
                    _bPT12.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. The outgoing button is unhooked while its reference is still in the
        /// field.
        /// </summary>
        internal virtual Button bPT11
        {
            get { return _bPT11; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT11 != null)
                {
                    _bPT11.Click -= PT_Buttons_Click;
                    _bPT11.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT11 = value;
                if (_bPT11 != null)
                {
                    _bPT11.Click += PT_Buttons_Click;
                    _bPT11.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. Reassigning the button already held does not double its subscriptions.
        /// </summary>
        internal virtual Button bPT10
        {
            get { return _bPT10; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT10 != null)
                {
                    _bPT10.Click -= PT_Buttons_Click;
                    _bPT10.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT10 = value;
                if (_bPT10 != null)
                {
                    _bPT10.Click += PT_Buttons_Click;
                    _bPT10.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. Setting null detaches both handlers and leaves the field null.
        /// </summary>
        internal virtual Button bPT9
        {
            get { return _bPT9; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT9 != null)
                {
                    _bPT9.Click -= PT_Buttons_Click;
                    _bPT9.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT9 = value;
                if (_bPT9 != null)
                {
                    _bPT9.Click += PT_Buttons_Click;
                    _bPT9.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. The swap runs under the lock on the form instance.
        /// </summary>
        internal virtual Button bPT8
        {
            get { return _bPT8; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT8 != null)
                {
                    _bPT8.Click -= PT_Buttons_Click;
                    _bPT8.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT8 = value;
                if (_bPT8 != null)
                {
                    _bPT8.Click += PT_Buttons_Click;
                    _bPT8.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. Both handlers are shared, so they identify this button only through
        /// sender.
        /// </summary>
        internal virtual Button bPT7
        {
            get { return _bPT7; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT7 != null)
                {
                    _bPT7.Click -= PT_Buttons_Click;
                    _bPT7.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT7 = value;
                if (_bPT7 != null)
                {
                    _bPT7.Click += PT_Buttons_Click;
                    _bPT7.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. The old button is detached before the field changes.
        /// </summary>
        internal virtual Button bPT6
        {
            get { return _bPT6; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT6 != null)
                {
                    _bPT6.Click -= PT_Buttons_Click;
                    _bPT6.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT6 = value;
                if (_bPT6 != null)
                {
                    _bPT6.Click += PT_Buttons_Click;
                    _bPT6.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. One subscription per event is kept however often the same button is
        /// assigned.
        /// </summary>
        internal virtual Button bPT5
        {
            get { return _bPT5; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT5 != null)
                {
                    _bPT5.Click -= PT_Buttons_Click;
                    _bPT5.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT5 = value;
                if (_bPT5 != null)
                {
                    _bPT5.Click += PT_Buttons_Click;
                    _bPT5.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. Setting null detaches both handlers and leaves the field null.
        /// </summary>
        internal virtual Button bPT4
        {
            get { return _bPT4; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT4 != null)
                {
                    _bPT4.Click -= PT_Buttons_Click;
                    _bPT4.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT4 = value;
                if (_bPT4 != null)
                {
                    _bPT4.Click += PT_Buttons_Click;
                    _bPT4.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

        /// <summary>
        /// Wired like bPT41. Only Click and MouseEnter are attached, and the old button loses both
        /// before the field changes.
        /// </summary>
        internal virtual Button bPT3
        {
            get { return _bPT3; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler PT_Buttons_Click = new EventHandler(this.PT_Buttons_Click);
                EventHandler PT_buttons_MouseEnter = new EventHandler(this.PT_buttons_MouseEnter);
                if (_bPT3 != null)
                {
                    _bPT3.Click -= PT_Buttons_Click;
                    _bPT3.MouseEnter -= PT_buttons_MouseEnter;
                }
                _bPT3 = value;
                if (_bPT3 != null)
                {
                    _bPT3.Click += PT_Buttons_Click;
                    _bPT3.MouseEnter += PT_buttons_MouseEnter;
                }
            }
        }

		/// <summary>
		/// Property over the backing field that keeps the button's event hookup in step with the
		/// field. Both Click and MouseEnter go to the same shared handlers, so clicking and
		/// hovering this button run the same panel update code as the other element buttons.
		/// </summary>
		internal virtual System.Windows.Forms.Button bPT2
		{
			get { return _bPT2; }
			// Synchronized on an instance member locks on this form object. Only the setter takes
			// the lock; the getter reads the field without it.
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				// A new delegate is built on every set. Removal still works because delegates for
				// the same method on the same target compare equal, so -= drops the one added by
				// an earlier set.
				EventHandler clickHandler = new EventHandler(PT_Buttons_Click);
				EventHandler mouseEnterHandler = new EventHandler(PT_buttons_MouseEnter);
				// Unhook the outgoing button before replacing it. Without this, a button swapped
				// out of the field would still raise clicks and hovers into this form, and setting
				// the same button again would attach the handlers a second time.
				System.Windows.Forms.Button button = _bPT2;
				if (button != null)
				{
					button.Click -= clickHandler;
					button.MouseEnter -= mouseEnterHandler;
				}
				// The field must hold the new value before hooking, so the handlers are attached
				// to the button now stored, not the old one.
				_bPT2 = value;
				button = _bPT2;
				// Assigning null only detaches the old button and attaches nothing, so the
				// property can also be used to unwire.
				if (button != null)
				{
					button.Click += clickHandler;
					button.MouseEnter += mouseEnterHandler;
				}
			}
		}
		/// <summary>
		/// The tooltip and labels below have no event wiring, so their setters only store the
		/// field. To give one of them a handler, copy the unhook, assign, rehook pattern used for
		/// bPT2.
		/// </summary>
		internal virtual System.Windows.Forms.ToolTip ToolTip1
		{
			get { return _ToolTip1; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _ToolTip1 = value; }
		}
		internal virtual System.Windows.Forms.Label lbl_g1
		{
			get { return _lbl_g1; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _lbl_g1 = value; }
		}
		internal virtual System.Windows.Forms.Label lbl_g2
		{
			get { return _lbl_g2; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _lbl_g2 = value; }
		}
		internal virtual System.Windows.Forms.Label lbl_g3
		{
			get { return _lbl_g3; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _lbl_g3 = value; }
		}
		internal virtual System.Windows.Forms.Label lbl_g4
		{
			get { return _lbl_g4; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _lbl_g4 = value; }
		}
		internal virtual System.Windows.Forms.Label lbl_g5
		{
			get { return _lbl_g5; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _lbl_g5 = value; }
		}
		internal virtual System.Windows.Forms.Label lbl_g6
		{
			get { return _lbl_g6; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _lbl_g6 = value; }
		}
		internal virtual System.Windows.Forms.Label lbl_g7
		{
			get { return _lbl_g7; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _lbl_g7 = value; }
		}
		internal virtual System.Windows.Forms.Label lbl_g8
		{
			get { return _lbl_g8; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _lbl_g8 = value; }
		}
		internal virtual System.Windows.Forms.Label lbl_g9
		{
			get { return _lbl_g9; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _lbl_g9 = value; }
		}
		internal virtual System.Windows.Forms.Label lbl_g10
		{
			get { return _lbl_g10; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _lbl_g10 = value; }
		}
		internal virtual System.Windows.Forms.Label lbl_g11
		{
			get { return _lbl_g11; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _lbl_g11 = value; }
		}
		internal virtual System.Windows.Forms.Label lbl_g12
		{
			get { return _lbl_g12; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _lbl_g12 = value; }
		}
		internal virtual System.Windows.Forms.Label lbl_g13
		{
			get { return _lbl_g13; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _lbl_g13 = value; }
		}
		internal virtual System.Windows.Forms.Label lbl_g14
		{
			get { return _lbl_g14; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _lbl_g14 = value; }
		}
		internal virtual System.Windows.Forms.Label lbl_g15
		{
			get { return _lbl_g15; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _lbl_g15 = value; }
		}
		internal virtual System.Windows.Forms.Label lbl_g16
		{
			get { return _lbl_g16; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _lbl_g16 = value; }
		}
		internal virtual System.Windows.Forms.Label lbl_g17
		{
			get { return _lbl_g17; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _lbl_g17 = value; }
		}
		internal virtual System.Windows.Forms.Label lbl_g18
		{
			get { return _lbl_g18; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _lbl_g18 = value; }
		}
		internal virtual System.Windows.Forms.Label lbl_p1
		{
			get { return _lbl_p1; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _lbl_p1 = value; }
		}
		internal virtual System.Windows.Forms.Label Label1
		{
			get { return _Label1; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label1 = value; }
		}
		internal virtual System.Windows.Forms.Label Label2
		{
			get { return _Label2; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label2 = value; }
		}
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
		internal virtual System.Windows.Forms.Label Label5
		{
			get { return _Label5; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label5 = value; }
		}
		/// <summary>
		/// Same wiring pattern as bPT2, but only Click is hooked, so hovering this button does not
		/// run PT_btnLabels_Click.
		/// </summary>
		internal virtual System.Windows.Forms.Button PT_btnLabels
		{
			get { return _PT_btnLabels; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				// As with bPT2, the fresh delegate equals the one attached earlier, which lets the
				// removal below find and drop it.
				EventHandler clickHandler = new EventHandler(PT_btnLabels_Click);
				System.Windows.Forms.Button button = _PT_btnLabels;
				if (button != null)
				{
					button.Click -= clickHandler;
				}
				// Store first and then hook the stored value, so a later reassignment unhooks
				// exactly the button that was hooked here.
				_PT_btnLabels = value;
				button = _PT_btnLabels;
				if (button != null)
				{
					button.Click += clickHandler;
				}
			}
		}
		internal virtual System.Windows.Forms.Label LabelZ
		{
			get { return _LabelZ; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _LabelZ = value; }
		}
		internal virtual System.Windows.Forms.Label LabelX
		{
			get { return _LabelX; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _LabelX = value; }
		}
		internal virtual System.Windows.Forms.Label LabelName
		{
			get { return _LabelName; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _LabelName = value; }
		}
		internal virtual System.Windows.Forms.Label Label7
		{
			get { return _Label7; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label7 = value; }
		}
		internal virtual System.Windows.Forms.Label Label8
		{
			get { return _Label8; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label8 = value; }
		}
		internal virtual System.Windows.Forms.Label LabelMAImass
		{
			get { return _LabelMAImass; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _LabelMAImass = value; }
		}
		internal virtual System.Windows.Forms.Label LabelMAIWeight
		{
			get { return _LabelMAIWeight; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _LabelMAIWeight = value; }
		}
		internal virtual System.Windows.Forms.Label Label11
		{
			get { return _Label11; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label11 = value; }
		}
		internal virtual System.Windows.Forms.Label LabelNaturalweight
		{
			get { return _LabelNaturalweight; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _LabelNaturalweight = value; }
		}
		internal virtual System.Windows.Forms.Label Label13
		{
			get { return _Label13; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label13 = value; }
		}
		internal virtual System.Windows.Forms.Label LabelDensity
		{
			get { return _LabelDensity; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _LabelDensity = value; }
		}
		internal virtual System.Windows.Forms.GroupBox GroupBox1
		{
			get { return _GroupBox1; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _GroupBox1 = value; }
		}
		internal virtual System.Windows.Forms.Label LabelGroup
		{
			get { return _LabelGroup; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _LabelGroup = value; }
		}
		internal virtual System.Windows.Forms.Label Label15
		{
			get { return _Label15; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label15 = value; }
		}
		internal virtual System.Windows.Forms.Label LabelRadius
		{
			get { return _LabelRadius; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _LabelRadius = value; }
		}
		internal virtual System.Windows.Forms.Label Label10
		{
			get { return _Label10; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label10 = value; }
		}
		internal virtual System.Windows.Forms.Label LabelHeatSub
		{
			get { return _LabelHeatSub; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _LabelHeatSub = value; }
		}
		internal virtual System.Windows.Forms.Label Label9
		{
			get { return _Label9; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label9 = value; }
		}
		internal virtual System.Windows.Forms.Label Label6
		{
			get { return _Label6; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label6 = value; }
		}
    }
}
