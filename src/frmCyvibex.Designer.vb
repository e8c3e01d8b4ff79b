<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCyvibex
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFlanges = New System.Windows.Forms.ToolStripMenuItem()
        Me.FlangeTab1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FlangeTab2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FlangeTab3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FlangeTab4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FlangeTab5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FlangeTab6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FlangeTab7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FlangeTab8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FlangeTab9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FlangeTab10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FlangeTab11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFittings = New System.Windows.Forms.ToolStripMenuItem()
        Me.FittingTab1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FittingTab2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FittingTab3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FittingTab4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGaskets = New System.Windows.Forms.ToolStripMenuItem()
        Me.GasketTab1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GasketTab2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GasketTab3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuValves = New System.Windows.Forms.ToolStripMenuItem()
        Me.ValveTab1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ValveTab2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ValveTab3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ValveTab4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLineBlanks = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWeldedBranches = New System.Windows.Forms.ToolStripMenuItem()
        Me.WeldedBranchesTab1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.WeldedBranchesTab2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNuts = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuStrainers = New System.Windows.Forms.ToolStripMenuItem()
        Me.StrainersTab1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.StrainersTab2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.StrainersTab3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.StrainersTab4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.StrainersTab5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPipe = New System.Windows.Forms.ToolStripMenuItem()
        Me.PipeTab1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PipeTab2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSpacing = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuASMEComposite = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSafeSpans = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPipeFlexibility = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWallThicknesCalculator = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFlangeSafePressure = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPipeSize = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox3 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripComboBox6 = New System.Windows.Forms.ToolStripComboBox()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.Combo1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.Combo1_Tab1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Combo1_Tab2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Combo1_Tab3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Combo1_Tab4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Combo1_Tab5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Combo1_Tab6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Combo1_Tab7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Combo1_Tab8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Combo1_Tab9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Combo1_Tab10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Combo1_Tab11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Combo1_Tab12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Combo1_Tab13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Combo1_Tab14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Combo1_Tab15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Combo1_Tab16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Combo1_Tab17 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Combo1_Tab18 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Combo1_Tab19 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Combo1_Tab20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Combo1_Tab21 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Combo1_Tab22 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Combo1_Tab23 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Combo1_Tab24 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Combo1_Tab25 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.Btn1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.Btn1_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_17 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_18 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_19 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_21 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_22 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_23 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_24 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_25 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_26 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_27 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_28 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_29 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_30 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_31 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_32 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_33 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_34 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_35 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_36 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_37 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_38 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_39 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_40 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_41 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_42 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_43 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn1_44 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.Btn2_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_17 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_18 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_19 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_21 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_22 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_23 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_24 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_25 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_26 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_27 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_28 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_29 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_30 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_31 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_32 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_33 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_34 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_35 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_36 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_37 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_38 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_39 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_40 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_41 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_42 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_43 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn2_44 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.Btn3_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_17 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_18 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_19 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_21 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_22 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_23 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_24 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_25 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_26 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_27 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_28 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_29 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_30 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_31 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_32 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_33 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_34 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_35 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_36 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_37 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_38 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_39 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_40 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_41 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_42 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_43 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn3_44 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.Btn4_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_17 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_18 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_19 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_21 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_22 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_23 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_24 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_25 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_26 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_27 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_28 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_29 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_30 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_31 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_32 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_33 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_34 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_35 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_36 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_37 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_38 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_39 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_40 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_41 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_42 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_43 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn4_44 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn5 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.Btn5_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn5_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn5_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn5_4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn5_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn5_6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn5_7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn5_8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn5_9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn6 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.Btn6_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn6_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn6_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn6_4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn6_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn6_6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn6_7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn6_8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn6_9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton15 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton17 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton18 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton19 = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip2 = New System.Windows.Forms.StatusStrip()
        Me.StatusStrip_Tab_Label = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusStrip_Btn1_Label = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusStrip_Btn2_Label = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusStrip_Btn3_Label = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusStrip_Btn4_Label = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusStrip_Btn5_Label = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusStrip_Btn6_Label = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.StatusStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFlanges, Me.mnuFittings, Me.mnuGaskets, Me.mnuValves, Me.mnuLineBlanks, Me.mnuWeldedBranches, Me.mnuNuts, Me.mnuStrainers, Me.mnuPipe, Me.mnuSpacing, Me.mnuASMEComposite, Me.mnuSafeSpans, Me.mnuPipeFlexibility, Me.mnuWallThicknesCalculator, Me.mnuFlangeSafePressure, Me.mnuPipeSize, Me.ToolStripMenuItem2, Me.ToolStripTextBox3, Me.ToolStripMenuItem1, Me.ToolStripComboBox6})
        Me.MenuStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.TabIndex = 0
        '
        'mnuFlanges
        '
        Me.mnuFlanges.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FlangeTab1, Me.FlangeTab2, Me.FlangeTab3, Me.FlangeTab4, Me.FlangeTab5, Me.FlangeTab6, Me.FlangeTab7, Me.FlangeTab8, Me.FlangeTab9, Me.FlangeTab10, Me.FlangeTab11})
        Me.mnuFlanges.Name = "mnuFlanges"
        Me.mnuFlanges.Text = "Flanges"
        '
        'FlangeTab1
        '
        Me.FlangeTab1.Name = "FlangeTab1"
        Me.FlangeTab1.Tag = "Flan"
        Me.FlangeTab1.Text = "Flanges"
        '
        'FlangeTab2
        '
        Me.FlangeTab2.Name = "FlangeTab2"
        Me.FlangeTab2.Tag = "Flaa"
        Me.FlangeTab2.Text = "Large Flanges A"
        '
        'FlangeTab3
        '
        Me.FlangeTab3.Name = "FlangeTab3"
        Me.FlangeTab3.Tag = "Flap"
        Me.FlangeTab3.Text = "Large Flanges B"
        '
        'FlangeTab4
        '
        Me.FlangeTab4.Name = "FlangeTab4"
        Me.FlangeTab4.Tag = "Orif"
        Me.FlangeTab4.Text = "Orifice Flanges"
        '
        'FlangeTab5
        '
        Me.FlangeTab5.Name = "FlangeTab5"
        Me.FlangeTab5.Tag = "Flre"
        Me.FlangeTab5.Text = "Reducing Flanges"
        '
        'FlangeTab6
        '
        Me.FlangeTab6.Name = "FlangeTab6"
        Me.FlangeTab6.Tag = "Flco"
        Me.FlangeTab6.Text = "Compact Flanges"
        '
        'FlangeTab7
        '
        Me.FlangeTab7.Name = "FlangeTab7"
        Me.FlangeTab7.Tag = "Fl6b"
        Me.FlangeTab7.Text = "API 6B Flanges"
        '
        'FlangeTab8
        '
        Me.FlangeTab8.Name = "FlangeTab8"
        Me.FlangeTab8.Tag = "Flbx"
        Me.FlangeTab8.Text = "API 6BX Flanges"
        '
        'FlangeTab9
        '
        Me.FlangeTab9.Name = "FlangeTab9"
        Me.FlangeTab9.Tag = "Fldi"
        Me.FlangeTab9.Text = "EN / DIN Flanges"
        '
        'FlangeTab10
        '
        Me.FlangeTab10.Name = "FlangeTab10"
        Me.FlangeTab10.Tag = "Flhb"
        Me.FlangeTab10.Text = "Hub Connectors"
        '
        'FlangeTab11
        '
        Me.FlangeTab11.Name = "FlangeTab11"
        Me.FlangeTab11.Tag = "Flbs"
        Me.FlangeTab11.Text = "BS 10 Flanges"
        '
        'mnuFittings
        '
        Me.mnuFittings.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FittingTab1, Me.FittingTab2, Me.FittingTab3, Me.FittingTab4})
        Me.mnuFittings.Name = "mnuFittings"
        Me.mnuFittings.Text = "Fittings"
        '
        'FittingTab1
        '
        Me.FittingTab1.Name = "FittingTab1"
        Me.FittingTab1.Tag = "Ftbw"
        Me.FittingTab1.Text = "Butt-Weld Fittings"
        '
        'FittingTab2
        '
        Me.FittingTab2.Name = "FittingTab2"
        Me.FittingTab2.Tag = "Ftsc"
        Me.FittingTab2.Text = "Threaded Fittings"
        '
        'FittingTab3
        '
        Me.FittingTab3.Name = "FittingTab3"
        Me.FittingTab3.Tag = "Ftsw"
        Me.FittingTab3.Text = "Socket-Weld Fittings"
        '
        'FittingTab4
        '
        Me.FittingTab4.Name = "FittingTab4"
        Me.FittingTab4.Tag = "Fswa"
        Me.FittingTab4.Text = "Swages"
        '
        'mnuGaskets
        '
        Me.mnuGaskets.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GasketTab1, Me.GasketTab2, Me.GasketTab3})
        Me.mnuGaskets.Name = "mnuGaskets"
        Me.mnuGaskets.Text = "Gaskets"
        '
        'GasketTab1
        '
        Me.GasketTab1.Name = "GasketTab1"
        Me.GasketTab1.Tag = "Gflt"
        Me.GasketTab1.Text = "Flat Gaskets"
        '
        'GasketTab2
        '
        Me.GasketTab2.Name = "GasketTab2"
        Me.GasketTab2.Tag = "Gspr"
        Me.GasketTab2.Text = "Spiral-Wound Gaskets"
        '
        'GasketTab3
        '
        Me.GasketTab3.Name = "GasketTab3"
        Me.GasketTab3.Tag = "Grtj"
        Me.GasketTab3.Text = "Ring-Joint Gaskets"
        '
        'mnuValves
        '
        Me.mnuValves.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ValveTab1, Me.ValveTab2, Me.ValveTab3, Me.ValveTab4})
        Me.mnuValves.Name = "mnuValves"
        Me.mnuValves.Text = "Valves"
        '
        'ValveTab1
        '
        Me.ValveTab1.Name = "ValveTab1"
        Me.ValveTab1.Tag = "Vlfl"
        Me.ValveTab1.Text = "Flanged Valves"
        '
        'ValveTab2
        '
        Me.ValveTab2.Name = "ValveTab2"
        Me.ValveTab2.Tag = "Vlbw"
        Me.ValveTab2.Text = "Butt-Weld Valves"
        '
        'ValveTab3
        '
        Me.ValveTab3.Name = "ValveTab3"
        Me.ValveTab3.Tag = "Vlsc"
        Me.ValveTab3.Text = "Threaded Valves"
        '
        'ValveTab4
        '
        Me.ValveTab4.Name = "ValveTab4"
        Me.ValveTab4.Tag = "Vlsw"
        Me.ValveTab4.Text = "Socket-Weld Valves"
        '
        'mnuLineBlanks
        '
        Me.mnuLineBlanks.Name = "mnuLineBlanks"
        Me.mnuLineBlanks.Tag = "Blnu"
        Me.mnuLineBlanks.Text = "Line Blanks"
        '
        'mnuWeldedBranches
        '
        Me.mnuWeldedBranches.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WeldedBranchesTab1, Me.WeldedBranchesTab2})
        Me.mnuWeldedBranches.Name = "mnuWeldedBranches"
        Me.mnuWeldedBranches.Text = "Branches"
        '
        'WeldedBranchesTab1
        '
        Me.WeldedBranchesTab1.Name = "WeldedBranchesTab1"
        Me.WeldedBranchesTab1.Tag = "Wbol"
        Me.WeldedBranchesTab1.Text = "Branch Outlet Fittings"
        '
        'WeldedBranchesTab2
        '
        Me.WeldedBranchesTab2.Name = "WeldedBranchesTab2"
        Me.WeldedBranchesTab2.Tag = "Wbpi"
        Me.WeldedBranchesTab2.Text = "Pipe-to-Pipe Branches"
        '
        'mnuNuts
        '
        Me.mnuNuts.Name = "mnuNuts"
        Me.mnuNuts.Tag = "Nuts"
        Me.mnuNuts.Text = "Nuts"
        '
        'mnuStrainers
        '
        Me.mnuStrainers.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StrainersTab1, Me.StrainersTab2, Me.StrainersTab3, Me.StrainersTab4, Me.StrainersTab5})
        Me.mnuStrainers.Name = "mnuStrainers"
        Me.mnuStrainers.Text = "Strainers"
        '
        'StrainersTab1
        '
        Me.StrainersTab1.Name = "StrainersTab1"
        Me.StrainersTab1.Tag = "Srra"
        Me.StrainersTab1.Text = "Strainers Type A"
        '
        'StrainersTab2
        '
        Me.StrainersTab2.Name = "StrainersTab2"
        Me.StrainersTab2.Tag = "Srrb"
        Me.StrainersTab2.Text = "Strainers Type B"
        '
        'StrainersTab3
        '
        Me.StrainersTab3.Name = "StrainersTab3"
        Me.StrainersTab3.Tag = "Srrc"
        Me.StrainersTab3.Text = "Strainers Type C"
        '
        'StrainersTab4
        '
        Me.StrainersTab4.Name = "StrainersTab4"
        Me.StrainersTab4.Tag = "Srrd"
        Me.StrainersTab4.Text = "Strainers Type D"
        '
        'StrainersTab5
        '
        Me.StrainersTab5.Name = "StrainersTab5"
        Me.StrainersTab5.Tag = "Srre"
        Me.StrainersTab5.Text = "Strainers Type E"
        '
        'mnuPipe
        '
        Me.mnuPipe.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PipeTab1, Me.PipeTab2})
        Me.mnuPipe.Name = "mnuPipe"
        Me.mnuPipe.Text = "Pipe"
        '
        'PipeTab1
        '
        Me.PipeTab1.Name = "PipeTab1"
        Me.PipeTab1.Tag = "Pipe"
        Me.PipeTab1.Text = "Pipe Dimensions"
        '
        'PipeTab2
        '
        Me.PipeTab2.Name = "PipeTab2"
        Me.PipeTab2.Tag = "Piwt"
        Me.PipeTab2.Text = "Wall Thickness"
        '
        'mnuSpacing
        '
        Me.mnuSpacing.Name = "mnuSpacing"
        Me.mnuSpacing.Tag = "Gpas"
        Me.mnuSpacing.Text = "Spacing"
        '
        'mnuASMEComposite
        '
        Me.mnuASMEComposite.Name = "mnuASMEComposite"
        Me.mnuASMEComposite.Tag = "Comp"
        Me.mnuASMEComposite.Text = "Composite"
        '
        'mnuSafeSpans
        '
        Me.mnuSafeSpans.Name = "mnuSafeSpans"
        Me.mnuSafeSpans.Tag = "Span"
        Me.mnuSafeSpans.Text = "Spans"
        '
        'mnuPipeFlexibility
        '
        Me.mnuPipeFlexibility.Name = "mnuPipeFlexibility"
        Me.mnuPipeFlexibility.Tag = "Fxly"
        Me.mnuPipeFlexibility.Text = "Flexibility"
        '
        'mnuWallThicknesCalculator
        '
        Me.mnuWallThicknesCalculator.Name = "mnuWallThicknesCalculator"
        Me.mnuWallThicknesCalculator.Tag = "Pwal"
        Me.mnuWallThicknesCalculator.Text = "Wall Thickness Calculator"
        '
        'mnuFlangeSafePressure
        '
        Me.mnuFlangeSafePressure.Name = "mnuFlangeSafePressure"
        Me.mnuFlangeSafePressure.Tag = "Ptem"
        Me.mnuFlangeSafePressure.Text = "Flange Safe Pressure"
        '
        'mnuPipeSize
        '
        Me.mnuPipeSize.Name = "mnuPipeSize"
        Me.mnuPipeSize.Tag = "Psiz"
        Me.mnuPipeSize.Text = "Pipe Size"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Text = "◄"
        Me.ToolStripMenuItem2.ToolTipText = "Back"
        '
        'ToolStripTextBox3
        '
        Me.ToolStripTextBox3.AutoSize = False
        Me.ToolStripTextBox3.Name = "ToolStripTextBox3"
        Me.ToolStripTextBox3.ReadOnly = True
        Me.ToolStripTextBox3.Size = New System.Drawing.Size(30, 23)
        Me.ToolStripTextBox3.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Text = "►"
        Me.ToolStripMenuItem1.ToolTipText = "Forward"
        '
        'ToolStripComboBox6
        '
        Me.ToolStripComboBox6.Name = "ToolStripComboBox6"
        Me.ToolStripComboBox6.Size = New System.Drawing.Size(120, 23)
        Me.ToolStripComboBox6.Text = "Maint"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripButton2, Me.Combo1, Me.ToolStripButton3, Me.ToolStripButton4, Me.Btn1, Me.Btn2, Me.Btn3, Me.Btn4, Me.Btn5, Me.Btn6, Me.ToolStripButton9, Me.ToolStripButton15, Me.ToolStripButton17, Me.ToolStripButton18, Me.ToolStripButton19})
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 1
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Text = "|◄"
        Me.ToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.ToolStripButton1.ToolTipText = "First"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Text = "◄"
        Me.ToolStripButton2.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.ToolStripButton2.ToolTipText = "Back"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Text = "►"
        Me.ToolStripButton3.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.ToolStripButton3.ToolTipText = "Forward"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Text = "►|"
        Me.ToolStripButton4.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.ToolStripButton4.ToolTipText = "Last"
        '
        'Combo1
        '
        Me.Combo1.AutoSize = False
        Me.Combo1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Combo1_Tab1, Me.Combo1_Tab2, Me.Combo1_Tab3, Me.Combo1_Tab4, Me.Combo1_Tab5, Me.Combo1_Tab6, Me.Combo1_Tab7, Me.Combo1_Tab8, Me.Combo1_Tab9, Me.Combo1_Tab10, Me.Combo1_Tab11, Me.Combo1_Tab12, Me.Combo1_Tab13, Me.Combo1_Tab14, Me.Combo1_Tab15, Me.Combo1_Tab16, Me.Combo1_Tab17, Me.Combo1_Tab18, Me.Combo1_Tab19, Me.Combo1_Tab20, Me.Combo1_Tab21, Me.Combo1_Tab22, Me.Combo1_Tab23, Me.Combo1_Tab24, Me.Combo1_Tab25})
        Me.Combo1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Combo1.Name = "Combo1"
        Me.Combo1.Size = New System.Drawing.Size(220, 20)
        Me.Combo1.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        '
        'Combo1_Tab1
        '
        Me.Combo1_Tab1.Name = "Combo1_Tab1"
        '
        'Combo1_Tab2
        '
        Me.Combo1_Tab2.Name = "Combo1_Tab2"
        '
        'Combo1_Tab3
        '
        Me.Combo1_Tab3.Name = "Combo1_Tab3"
        '
        'Combo1_Tab4
        '
        Me.Combo1_Tab4.Name = "Combo1_Tab4"
        '
        'Combo1_Tab5
        '
        Me.Combo1_Tab5.Name = "Combo1_Tab5"
        '
        'Combo1_Tab6
        '
        Me.Combo1_Tab6.Name = "Combo1_Tab6"
        '
        'Combo1_Tab7
        '
        Me.Combo1_Tab7.Name = "Combo1_Tab7"
        '
        'Combo1_Tab8
        '
        Me.Combo1_Tab8.Name = "Combo1_Tab8"
        '
        'Combo1_Tab9
        '
        Me.Combo1_Tab9.Name = "Combo1_Tab9"
        '
        'Combo1_Tab10
        '
        Me.Combo1_Tab10.Name = "Combo1_Tab10"
        '
        'Combo1_Tab11
        '
        Me.Combo1_Tab11.Name = "Combo1_Tab11"
        '
        'Combo1_Tab12
        '
        Me.Combo1_Tab12.Name = "Combo1_Tab12"
        '
        'Combo1_Tab13
        '
        Me.Combo1_Tab13.Name = "Combo1_Tab13"
        '
        'Combo1_Tab14
        '
        Me.Combo1_Tab14.Name = "Combo1_Tab14"
        '
        'Combo1_Tab15
        '
        Me.Combo1_Tab15.Name = "Combo1_Tab15"
        '
        'Combo1_Tab16
        '
        Me.Combo1_Tab16.Name = "Combo1_Tab16"
        '
        'Combo1_Tab17
        '
        Me.Combo1_Tab17.Name = "Combo1_Tab17"
        '
        'Combo1_Tab18
        '
        Me.Combo1_Tab18.Name = "Combo1_Tab18"
        '
        'Combo1_Tab19
        '
        Me.Combo1_Tab19.Name = "Combo1_Tab19"
        '
        'Combo1_Tab20
        '
        Me.Combo1_Tab20.Name = "Combo1_Tab20"
        '
        'Combo1_Tab21
        '
        Me.Combo1_Tab21.Name = "Combo1_Tab21"
        '
        'Combo1_Tab22
        '
        Me.Combo1_Tab22.Name = "Combo1_Tab22"
        '
        'Combo1_Tab23
        '
        Me.Combo1_Tab23.Name = "Combo1_Tab23"
        '
        'Combo1_Tab24
        '
        Me.Combo1_Tab24.Name = "Combo1_Tab24"
        '
        'Combo1_Tab25
        '
        Me.Combo1_Tab25.Name = "Combo1_Tab25"
        '
        'Btn1
        '
        Me.Btn1.AutoSize = False
        Me.Btn1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Btn1_1, Me.Btn1_2, Me.Btn1_3, Me.Btn1_4, Me.Btn1_5, Me.Btn1_6, Me.Btn1_7, Me.Btn1_8, Me.Btn1_9, Me.Btn1_10, Me.Btn1_11, Me.Btn1_12, Me.Btn1_13, Me.Btn1_14, Me.Btn1_15, Me.Btn1_16, Me.Btn1_17, Me.Btn1_18, Me.Btn1_19, Me.Btn1_20, Me.Btn1_21, Me.Btn1_22, Me.Btn1_23, Me.Btn1_24, Me.Btn1_25, Me.Btn1_26, Me.Btn1_27, Me.Btn1_28, Me.Btn1_29, Me.Btn1_30, Me.Btn1_31, Me.Btn1_32, Me.Btn1_33, Me.Btn1_34, Me.Btn1_35, Me.Btn1_36, Me.Btn1_37, Me.Btn1_38, Me.Btn1_39, Me.Btn1_40, Me.Btn1_41, Me.Btn1_42, Me.Btn1_43, Me.Btn1_44})
        Me.Btn1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Btn1.Name = "Btn1"
        Me.Btn1.Size = New System.Drawing.Size(110, 20)
        Me.Btn1.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.Btn1.ToolTipText = "Btn1"
        '
        'Btn1_1
        '
        Me.Btn1_1.Name = "Btn1_1"
        '
        'Btn1_2
        '
        Me.Btn1_2.Name = "Btn1_2"
        '
        'Btn1_3
        '
        Me.Btn1_3.Name = "Btn1_3"
        '
        'Btn1_4
        '
        Me.Btn1_4.Name = "Btn1_4"
        '
        'Btn1_5
        '
        Me.Btn1_5.Name = "Btn1_5"
        '
        'Btn1_6
        '
        Me.Btn1_6.Name = "Btn1_6"
        '
        'Btn1_7
        '
        Me.Btn1_7.Name = "Btn1_7"
        '
        'Btn1_8
        '
        Me.Btn1_8.Name = "Btn1_8"
        '
        'Btn1_9
        '
        Me.Btn1_9.Name = "Btn1_9"
        '
        'Btn1_10
        '
        Me.Btn1_10.Name = "Btn1_10"
        '
        'Btn1_11
        '
        Me.Btn1_11.Name = "Btn1_11"
        '
        'Btn1_12
        '
        Me.Btn1_12.Name = "Btn1_12"
        '
        'Btn1_13
        '
        Me.Btn1_13.Name = "Btn1_13"
        '
        'Btn1_14
        '
        Me.Btn1_14.Name = "Btn1_14"
        '
        'Btn1_15
        '
        Me.Btn1_15.Name = "Btn1_15"
        '
        'Btn1_16
        '
        Me.Btn1_16.Name = "Btn1_16"
        '
        'Btn1_17
        '
        Me.Btn1_17.Name = "Btn1_17"
        '
        'Btn1_18
        '
        Me.Btn1_18.Name = "Btn1_18"
        '
        'Btn1_19
        '
        Me.Btn1_19.Name = "Btn1_19"
        '
        'Btn1_20
        '
        Me.Btn1_20.Name = "Btn1_20"
        '
        'Btn1_21
        '
        Me.Btn1_21.Name = "Btn1_21"
        '
        'Btn1_22
        '
        Me.Btn1_22.Name = "Btn1_22"
        '
        'Btn1_23
        '
        Me.Btn1_23.Name = "Btn1_23"
        '
        'Btn1_24
        '
        Me.Btn1_24.Name = "Btn1_24"
        '
        'Btn1_25
        '
        Me.Btn1_25.Name = "Btn1_25"
        '
        'Btn1_26
        '
        Me.Btn1_26.Name = "Btn1_26"
        '
        'Btn1_27
        '
        Me.Btn1_27.Name = "Btn1_27"
        '
        'Btn1_28
        '
        Me.Btn1_28.Name = "Btn1_28"
        '
        'Btn1_29
        '
        Me.Btn1_29.Name = "Btn1_29"
        '
        'Btn1_30
        '
        Me.Btn1_30.Name = "Btn1_30"
        '
        'Btn1_31
        '
        Me.Btn1_31.Name = "Btn1_31"
        '
        'Btn1_32
        '
        Me.Btn1_32.Name = "Btn1_32"
        '
        'Btn1_33
        '
        Me.Btn1_33.Name = "Btn1_33"
        '
        'Btn1_34
        '
        Me.Btn1_34.Name = "Btn1_34"
        '
        'Btn1_35
        '
        Me.Btn1_35.Name = "Btn1_35"
        '
        'Btn1_36
        '
        Me.Btn1_36.Name = "Btn1_36"
        '
        'Btn1_37
        '
        Me.Btn1_37.Name = "Btn1_37"
        '
        'Btn1_38
        '
        Me.Btn1_38.Name = "Btn1_38"
        '
        'Btn1_39
        '
        Me.Btn1_39.Name = "Btn1_39"
        '
        'Btn1_40
        '
        Me.Btn1_40.Name = "Btn1_40"
        '
        'Btn1_41
        '
        Me.Btn1_41.Name = "Btn1_41"
        '
        'Btn1_42
        '
        Me.Btn1_42.Name = "Btn1_42"
        '
        'Btn1_43
        '
        Me.Btn1_43.Name = "Btn1_43"
        '
        'Btn1_44
        '
        Me.Btn1_44.Name = "Btn1_44"
        '
        'Btn2
        '
        Me.Btn2.AutoSize = False
        Me.Btn2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Btn2_1, Me.Btn2_2, Me.Btn2_3, Me.Btn2_4, Me.Btn2_5, Me.Btn2_6, Me.Btn2_7, Me.Btn2_8, Me.Btn2_9, Me.Btn2_10, Me.Btn2_11, Me.Btn2_12, Me.Btn2_13, Me.Btn2_14, Me.Btn2_15, Me.Btn2_16, Me.Btn2_17, Me.Btn2_18, Me.Btn2_19, Me.Btn2_20, Me.Btn2_21, Me.Btn2_22, Me.Btn2_23, Me.Btn2_24, Me.Btn2_25, Me.Btn2_26, Me.Btn2_27, Me.Btn2_28, Me.Btn2_29, Me.Btn2_30, Me.Btn2_31, Me.Btn2_32, Me.Btn2_33, Me.Btn2_34, Me.Btn2_35, Me.Btn2_36, Me.Btn2_37, Me.Btn2_38, Me.Btn2_39, Me.Btn2_40, Me.Btn2_41, Me.Btn2_42, Me.Btn2_43, Me.Btn2_44})
        Me.Btn2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Btn2.Name = "Btn2"
        Me.Btn2.Size = New System.Drawing.Size(110, 20)
        Me.Btn2.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.Btn2.ToolTipText = "Btn2"
        '
        'Btn2_1
        '
        Me.Btn2_1.Name = "Btn2_1"
        '
        'Btn2_2
        '
        Me.Btn2_2.Name = "Btn2_2"
        '
        'Btn2_3
        '
        Me.Btn2_3.Name = "Btn2_3"
        '
        'Btn2_4
        '
        Me.Btn2_4.Name = "Btn2_4"
        '
        'Btn2_5
        '
        Me.Btn2_5.Name = "Btn2_5"
        '
        'Btn2_6
        '
        Me.Btn2_6.Name = "Btn2_6"
        '
        'Btn2_7
        '
        Me.Btn2_7.Name = "Btn2_7"
        '
        'Btn2_8
        '
        Me.Btn2_8.Name = "Btn2_8"
        '
        'Btn2_9
        '
        Me.Btn2_9.Name = "Btn2_9"
        '
        'Btn2_10
        '
        Me.Btn2_10.Name = "Btn2_10"
        '
        'Btn2_11
        '
        Me.Btn2_11.Name = "Btn2_11"
        '
        'Btn2_12
        '
        Me.Btn2_12.Name = "Btn2_12"
        '
        'Btn2_13
        '
        Me.Btn2_13.Name = "Btn2_13"
        '
        'Btn2_14
        '
        Me.Btn2_14.Name = "Btn2_14"
        '
        'Btn2_15
        '
        Me.Btn2_15.Name = "Btn2_15"
        '
        'Btn2_16
        '
        Me.Btn2_16.Name = "Btn2_16"
        '
        'Btn2_17
        '
        Me.Btn2_17.Name = "Btn2_17"
        '
        'Btn2_18
        '
        Me.Btn2_18.Name = "Btn2_18"
        '
        'Btn2_19
        '
        Me.Btn2_19.Name = "Btn2_19"
        '
        'Btn2_20
        '
        Me.Btn2_20.Name = "Btn2_20"
        '
        'Btn2_21
        '
        Me.Btn2_21.Name = "Btn2_21"
        '
        'Btn2_22
        '
        Me.Btn2_22.Name = "Btn2_22"
        '
        'Btn2_23
        '
        Me.Btn2_23.Name = "Btn2_23"
        '
        'Btn2_24
        '
        Me.Btn2_24.Name = "Btn2_24"
        '
        'Btn2_25
        '
        Me.Btn2_25.Name = "Btn2_25"
        '
        'Btn2_26
        '
        Me.Btn2_26.Name = "Btn2_26"
        '
        'Btn2_27
        '
        Me.Btn2_27.Name = "Btn2_27"
        '
        'Btn2_28
        '
        Me.Btn2_28.Name = "Btn2_28"
        '
        'Btn2_29
        '
        Me.Btn2_29.Name = "Btn2_29"
        '
        'Btn2_30
        '
        Me.Btn2_30.Name = "Btn2_30"
        '
        'Btn2_31
        '
        Me.Btn2_31.Name = "Btn2_31"
        '
        'Btn2_32
        '
        Me.Btn2_32.Name = "Btn2_32"
        '
        'Btn2_33
        '
        Me.Btn2_33.Name = "Btn2_33"
        '
        'Btn2_34
        '
        Me.Btn2_34.Name = "Btn2_34"
        '
        'Btn2_35
        '
        Me.Btn2_35.Name = "Btn2_35"
        '
        'Btn2_36
        '
        Me.Btn2_36.Name = "Btn2_36"
        '
        'Btn2_37
        '
        Me.Btn2_37.Name = "Btn2_37"
        '
        'Btn2_38
        '
        Me.Btn2_38.Name = "Btn2_38"
        '
        'Btn2_39
        '
        Me.Btn2_39.Name = "Btn2_39"
        '
        'Btn2_40
        '
        Me.Btn2_40.Name = "Btn2_40"
        '
        'Btn2_41
        '
        Me.Btn2_41.Name = "Btn2_41"
        '
        'Btn2_42
        '
        Me.Btn2_42.Name = "Btn2_42"
        '
        'Btn2_43
        '
        Me.Btn2_43.Name = "Btn2_43"
        '
        'Btn2_44
        '
        Me.Btn2_44.Name = "Btn2_44"
        '
        'Btn3
        '
        Me.Btn3.AutoSize = False
        Me.Btn3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Btn3_1, Me.Btn3_2, Me.Btn3_3, Me.Btn3_4, Me.Btn3_5, Me.Btn3_6, Me.Btn3_7, Me.Btn3_8, Me.Btn3_9, Me.Btn3_10, Me.Btn3_11, Me.Btn3_12, Me.Btn3_13, Me.Btn3_14, Me.Btn3_15, Me.Btn3_16, Me.Btn3_17, Me.Btn3_18, Me.Btn3_19, Me.Btn3_20, Me.Btn3_21, Me.Btn3_22, Me.Btn3_23, Me.Btn3_24, Me.Btn3_25, Me.Btn3_26, Me.Btn3_27, Me.Btn3_28, Me.Btn3_29, Me.Btn3_30, Me.Btn3_31, Me.Btn3_32, Me.Btn3_33, Me.Btn3_34, Me.Btn3_35, Me.Btn3_36, Me.Btn3_37, Me.Btn3_38, Me.Btn3_39, Me.Btn3_40, Me.Btn3_41, Me.Btn3_42, Me.Btn3_43, Me.Btn3_44})
        Me.Btn3.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Btn3.Name = "Btn3"
        Me.Btn3.Size = New System.Drawing.Size(110, 20)
        Me.Btn3.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.Btn3.ToolTipText = "Btn3"
        '
        'Btn3_1
        '
        Me.Btn3_1.Name = "Btn3_1"
        '
        'Btn3_2
        '
        Me.Btn3_2.Name = "Btn3_2"
        '
        'Btn3_3
        '
        Me.Btn3_3.Name = "Btn3_3"
        '
        'Btn3_4
        '
        Me.Btn3_4.Name = "Btn3_4"
        '
        'Btn3_5
        '
        Me.Btn3_5.Name = "Btn3_5"
        '
        'Btn3_6
        '
        Me.Btn3_6.Name = "Btn3_6"
        '
        'Btn3_7
        '
        Me.Btn3_7.Name = "Btn3_7"
        '
        'Btn3_8
        '
        Me.Btn3_8.Name = "Btn3_8"
        '
        'Btn3_9
        '
        Me.Btn3_9.Name = "Btn3_9"
        '
        'Btn3_10
        '
        Me.Btn3_10.Name = "Btn3_10"
        '
        'Btn3_11
        '
        Me.Btn3_11.Name = "Btn3_11"
        '
        'Btn3_12
        '
        Me.Btn3_12.Name = "Btn3_12"
        '
        'Btn3_13
        '
        Me.Btn3_13.Name = "Btn3_13"
        '
        'Btn3_14
        '
        Me.Btn3_14.Name = "Btn3_14"
        '
        'Btn3_15
        '
        Me.Btn3_15.Name = "Btn3_15"
        '
        'Btn3_16
        '
        Me.Btn3_16.Name = "Btn3_16"
        '
        'Btn3_17
        '
        Me.Btn3_17.Name = "Btn3_17"
        '
        'Btn3_18
        '
        Me.Btn3_18.Name = "Btn3_18"
        '
        'Btn3_19
        '
        Me.Btn3_19.Name = "Btn3_19"
        '
        'Btn3_20
        '
        Me.Btn3_20.Name = "Btn3_20"
        '
        'Btn3_21
        '
        Me.Btn3_21.Name = "Btn3_21"
        '
        'Btn3_22
        '
        Me.Btn3_22.Name = "Btn3_22"
        '
        'Btn3_23
        '
        Me.Btn3_23.Name = "Btn3_23"
        '
        'Btn3_24
        '
        Me.Btn3_24.Name = "Btn3_24"
        '
        'Btn3_25
        '
        Me.Btn3_25.Name = "Btn3_25"
        '
        'Btn3_26
        '
        Me.Btn3_26.Name = "Btn3_26"
        '
        'Btn3_27
        '
        Me.Btn3_27.Name = "Btn3_27"
        '
        'Btn3_28
        '
        Me.Btn3_28.Name = "Btn3_28"
        '
        'Btn3_29
        '
        Me.Btn3_29.Name = "Btn3_29"
        '
        'Btn3_30
        '
        Me.Btn3_30.Name = "Btn3_30"
        '
        'Btn3_31
        '
        Me.Btn3_31.Name = "Btn3_31"
        '
        'Btn3_32
        '
        Me.Btn3_32.Name = "Btn3_32"
        '
        'Btn3_33
        '
        Me.Btn3_33.Name = "Btn3_33"
        '
        'Btn3_34
        '
        Me.Btn3_34.Name = "Btn3_34"
        '
        'Btn3_35
        '
        Me.Btn3_35.Name = "Btn3_35"
        '
        'Btn3_36
        '
        Me.Btn3_36.Name = "Btn3_36"
        '
        'Btn3_37
        '
        Me.Btn3_37.Name = "Btn3_37"
        '
        'Btn3_38
        '
        Me.Btn3_38.Name = "Btn3_38"
        '
        'Btn3_39
        '
        Me.Btn3_39.Name = "Btn3_39"
        '
        'Btn3_40
        '
        Me.Btn3_40.Name = "Btn3_40"
        '
        'Btn3_41
        '
        Me.Btn3_41.Name = "Btn3_41"
        '
        'Btn3_42
        '
        Me.Btn3_42.Name = "Btn3_42"
        '
        'Btn3_43
        '
        Me.Btn3_43.Name = "Btn3_43"
        '
        'Btn3_44
        '
        Me.Btn3_44.Name = "Btn3_44"
        '
        'Btn4
        '
        Me.Btn4.AutoSize = False
        Me.Btn4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Btn4_1, Me.Btn4_2, Me.Btn4_3, Me.Btn4_4, Me.Btn4_5, Me.Btn4_6, Me.Btn4_7, Me.Btn4_8, Me.Btn4_9, Me.Btn4_10, Me.Btn4_11, Me.Btn4_12, Me.Btn4_13, Me.Btn4_14, Me.Btn4_15, Me.Btn4_16, Me.Btn4_17, Me.Btn4_18, Me.Btn4_19, Me.Btn4_20, Me.Btn4_21, Me.Btn4_22, Me.Btn4_23, Me.Btn4_24, Me.Btn4_25, Me.Btn4_26, Me.Btn4_27, Me.Btn4_28, Me.Btn4_29, Me.Btn4_30, Me.Btn4_31, Me.Btn4_32, Me.Btn4_33, Me.Btn4_34, Me.Btn4_35, Me.Btn4_36, Me.Btn4_37, Me.Btn4_38, Me.Btn4_39, Me.Btn4_40, Me.Btn4_41, Me.Btn4_42, Me.Btn4_43, Me.Btn4_44})
        Me.Btn4.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Btn4.Name = "Btn4"
        Me.Btn4.Size = New System.Drawing.Size(110, 20)
        Me.Btn4.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.Btn4.ToolTipText = "Btn4"
        '
        'Btn4_1
        '
        Me.Btn4_1.Name = "Btn4_1"
        '
        'Btn4_2
        '
        Me.Btn4_2.Name = "Btn4_2"
        '
        'Btn4_3
        '
        Me.Btn4_3.Name = "Btn4_3"
        '
        'Btn4_4
        '
        Me.Btn4_4.Name = "Btn4_4"
        '
        'Btn4_5
        '
        Me.Btn4_5.Name = "Btn4_5"
        '
        'Btn4_6
        '
        Me.Btn4_6.Name = "Btn4_6"
        '
        'Btn4_7
        '
        Me.Btn4_7.Name = "Btn4_7"
        '
        'Btn4_8
        '
        Me.Btn4_8.Name = "Btn4_8"
        '
        'Btn4_9
        '
        Me.Btn4_9.Name = "Btn4_9"
        '
        'Btn4_10
        '
        Me.Btn4_10.Name = "Btn4_10"
        '
        'Btn4_11
        '
        Me.Btn4_11.Name = "Btn4_11"
        '
        'Btn4_12
        '
        Me.Btn4_12.Name = "Btn4_12"
        '
        'Btn4_13
        '
        Me.Btn4_13.Name = "Btn4_13"
        '
        'Btn4_14
        '
        Me.Btn4_14.Name = "Btn4_14"
        '
        'Btn4_15
        '
        Me.Btn4_15.Name = "Btn4_15"
        '
        'Btn4_16
        '
        Me.Btn4_16.Name = "Btn4_16"
        '
        'Btn4_17
        '
        Me.Btn4_17.Name = "Btn4_17"
        '
        'Btn4_18
        '
        Me.Btn4_18.Name = "Btn4_18"
        '
        'Btn4_19
        '
        Me.Btn4_19.Name = "Btn4_19"
        '
        'Btn4_20
        '
        Me.Btn4_20.Name = "Btn4_20"
        '
        'Btn4_21
        '
        Me.Btn4_21.Name = "Btn4_21"
        '
        'Btn4_22
        '
        Me.Btn4_22.Name = "Btn4_22"
        '
        'Btn4_23
        '
        Me.Btn4_23.Name = "Btn4_23"
        '
        'Btn4_24
        '
        Me.Btn4_24.Name = "Btn4_24"
        '
        'Btn4_25
        '
        Me.Btn4_25.Name = "Btn4_25"
        '
        'Btn4_26
        '
        Me.Btn4_26.Name = "Btn4_26"
        '
        'Btn4_27
        '
        Me.Btn4_27.Name = "Btn4_27"
        '
        'Btn4_28
        '
        Me.Btn4_28.Name = "Btn4_28"
        '
        'Btn4_29
        '
        Me.Btn4_29.Name = "Btn4_29"
        '
        'Btn4_30
        '
        Me.Btn4_30.Name = "Btn4_30"
        '
        'Btn4_31
        '
        Me.Btn4_31.Name = "Btn4_31"
        '
        'Btn4_32
        '
        Me.Btn4_32.Name = "Btn4_32"
        '
        'Btn4_33
        '
        Me.Btn4_33.Name = "Btn4_33"
        '
        'Btn4_34
        '
        Me.Btn4_34.Name = "Btn4_34"
        '
        'Btn4_35
        '
        Me.Btn4_35.Name = "Btn4_35"
        '
        'Btn4_36
        '
        Me.Btn4_36.Name = "Btn4_36"
        '
        'Btn4_37
        '
        Me.Btn4_37.Name = "Btn4_37"
        '
        'Btn4_38
        '
        Me.Btn4_38.Name = "Btn4_38"
        '
        'Btn4_39
        '
        Me.Btn4_39.Name = "Btn4_39"
        '
        'Btn4_40
        '
        Me.Btn4_40.Name = "Btn4_40"
        '
        'Btn4_41
        '
        Me.Btn4_41.Name = "Btn4_41"
        '
        'Btn4_42
        '
        Me.Btn4_42.Name = "Btn4_42"
        '
        'Btn4_43
        '
        Me.Btn4_43.Name = "Btn4_43"
        '
        'Btn4_44
        '
        Me.Btn4_44.Name = "Btn4_44"
        '
        'Btn5
        '
        Me.Btn5.AutoSize = False
        Me.Btn5.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Btn5_1, Me.Btn5_2, Me.Btn5_3, Me.Btn5_4, Me.Btn5_5, Me.Btn5_6, Me.Btn5_7, Me.Btn5_8, Me.Btn5_9})
        Me.Btn5.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Btn5.Name = "Btn5"
        Me.Btn5.Size = New System.Drawing.Size(110, 20)
        Me.Btn5.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.Btn5.ToolTipText = "Btn5"
        '
        'Btn5_1
        '
        Me.Btn5_1.Name = "Btn5_1"
        '
        'Btn5_2
        '
        Me.Btn5_2.Name = "Btn5_2"
        '
        'Btn5_3
        '
        Me.Btn5_3.Name = "Btn5_3"
        '
        'Btn5_4
        '
        Me.Btn5_4.Name = "Btn5_4"
        '
        'Btn5_5
        '
        Me.Btn5_5.Name = "Btn5_5"
        '
        'Btn5_6
        '
        Me.Btn5_6.Name = "Btn5_6"
        '
        'Btn5_7
        '
        Me.Btn5_7.Name = "Btn5_7"
        '
        'Btn5_8
        '
        Me.Btn5_8.Name = "Btn5_8"
        '
        'Btn5_9
        '
        Me.Btn5_9.Name = "Btn5_9"
        '
        'Btn6
        '
        Me.Btn6.AutoSize = False
        Me.Btn6.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Btn6_1, Me.Btn6_2, Me.Btn6_3, Me.Btn6_4, Me.Btn6_5, Me.Btn6_6, Me.Btn6_7, Me.Btn6_8, Me.Btn6_9})
        Me.Btn6.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Btn6.Name = "Btn6"
        Me.Btn6.Size = New System.Drawing.Size(110, 20)
        Me.Btn6.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.Btn6.ToolTipText = "Btn6"
        '
        'Btn6_1
        '
        Me.Btn6_1.Name = "Btn6_1"
        '
        'Btn6_2
        '
        Me.Btn6_2.Name = "Btn6_2"
        '
        'Btn6_3
        '
        Me.Btn6_3.Name = "Btn6_3"
        '
        'Btn6_4
        '
        Me.Btn6_4.Name = "Btn6_4"
        '
        'Btn6_5
        '
        Me.Btn6_5.Name = "Btn6_5"
        '
        'Btn6_6
        '
        Me.Btn6_6.Name = "Btn6_6"
        '
        'Btn6_7
        '
        Me.Btn6_7.Name = "Btn6_7"
        '
        'Btn6_8
        '
        Me.Btn6_8.Name = "Btn6_8"
        '
        'Btn6_9
        '
        Me.Btn6_9.Name = "Btn6_9"
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Text = "Settings"
        '
        'ToolStripButton15
        '
        Me.ToolStripButton15.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton15.Name = "ToolStripButton15"
        Me.ToolStripButton15.Text = "Search"
        '
        'ToolStripButton17
        '
        Me.ToolStripButton17.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton17.Name = "ToolStripButton17"
        '
        'ToolStripButton18
        '
        Me.ToolStripButton18.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton18.Name = "ToolStripButton18"
        '
        'ToolStripButton19
        '
        Me.ToolStripButton19.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton19.Name = "ToolStripButton19"
        '
        'StatusStrip2
        '
        Me.StatusStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusStrip_Tab_Label, Me.StatusStrip_Btn1_Label, Me.StatusStrip_Btn2_Label, Me.StatusStrip_Btn3_Label, Me.StatusStrip_Btn4_Label, Me.StatusStrip_Btn5_Label, Me.StatusStrip_Btn6_Label})
        Me.StatusStrip2.Name = "StatusStrip2"
        Me.StatusStrip2.SizingGrip = False
        Me.StatusStrip2.TabIndex = 2
        '
        'StatusStrip_Tab_Label
        '
        Me.StatusStrip_Tab_Label.AutoSize = False
        Me.StatusStrip_Tab_Label.Name = "StatusStrip_Tab_Label"
        Me.StatusStrip_Tab_Label.Size = New System.Drawing.Size(347, 17)
        Me.StatusStrip_Tab_Label.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StatusStrip_Btn1_Label
        '
        Me.StatusStrip_Btn1_Label.AutoSize = False
        Me.StatusStrip_Btn1_Label.Name = "StatusStrip_Btn1_Label"
        Me.StatusStrip_Btn1_Label.Size = New System.Drawing.Size(110, 17)
        Me.StatusStrip_Btn1_Label.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StatusStrip_Btn2_Label
        '
        Me.StatusStrip_Btn2_Label.AutoSize = False
        Me.StatusStrip_Btn2_Label.Name = "StatusStrip_Btn2_Label"
        Me.StatusStrip_Btn2_Label.Size = New System.Drawing.Size(110, 17)
        Me.StatusStrip_Btn2_Label.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StatusStrip_Btn3_Label
        '
        Me.StatusStrip_Btn3_Label.AutoSize = False
        Me.StatusStrip_Btn3_Label.Name = "StatusStrip_Btn3_Label"
        Me.StatusStrip_Btn3_Label.Size = New System.Drawing.Size(110, 17)
        Me.StatusStrip_Btn3_Label.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StatusStrip_Btn4_Label
        '
        Me.StatusStrip_Btn4_Label.AutoSize = False
        Me.StatusStrip_Btn4_Label.Name = "StatusStrip_Btn4_Label"
        Me.StatusStrip_Btn4_Label.Size = New System.Drawing.Size(110, 17)
        Me.StatusStrip_Btn4_Label.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StatusStrip_Btn5_Label
        '
        Me.StatusStrip_Btn5_Label.AutoSize = False
        Me.StatusStrip_Btn5_Label.Name = "StatusStrip_Btn5_Label"
        Me.StatusStrip_Btn5_Label.Size = New System.Drawing.Size(110, 17)
        Me.StatusStrip_Btn5_Label.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StatusStrip_Btn6_Label
        '
        Me.StatusStrip_Btn6_Label.AutoSize = False
        Me.StatusStrip_Btn6_Label.Name = "StatusStrip_Btn6_Label"
        Me.StatusStrip_Btn6_Label.Size = New System.Drawing.Size(110, 17)
        Me.StatusStrip_Btn6_Label.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(12, 58)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(12, 78)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(12, 98)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(12, 680)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(12, 700)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 7
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(12, 720)
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 8
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(550, 720)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(550, 16)
        Me.Label7.TabIndex = 9
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel1.Location = New System.Drawing.Point(12, 660)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabIndex = 10
        Me.LinkLabel1.Visible = False
        '
        'frmCyvibex
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1104, 801)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.StatusStrip2)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Location = New System.Drawing.Point(400, 180)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmCyvibex"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "NorraNix"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.StatusStrip2.ResumeLayout(False)
        Me.StatusStrip2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFlanges As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FlangeTab1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FlangeTab2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FlangeTab3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FlangeTab4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FlangeTab5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FlangeTab6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FlangeTab7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FlangeTab8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FlangeTab9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FlangeTab10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FlangeTab11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFittings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FittingTab1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FittingTab2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FittingTab3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FittingTab4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGaskets As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GasketTab1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GasketTab2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GasketTab3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuValves As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ValveTab1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ValveTab2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ValveTab3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ValveTab4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLineBlanks As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWeldedBranches As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WeldedBranchesTab1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WeldedBranchesTab2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNuts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuStrainers As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StrainersTab1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StrainersTab2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StrainersTab3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StrainersTab4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StrainersTab5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPipe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PipeTab1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PipeTab2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSpacing As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuASMEComposite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSafeSpans As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPipeFlexibility As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWallThicknesCalculator As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFlangeSafePressure As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPipeSize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripTextBox3 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripComboBox6 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Combo1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents Combo1_Tab1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Combo1_Tab2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Combo1_Tab3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Combo1_Tab4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Combo1_Tab5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Combo1_Tab6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Combo1_Tab7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Combo1_Tab8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Combo1_Tab9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Combo1_Tab10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Combo1_Tab11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Combo1_Tab12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Combo1_Tab13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Combo1_Tab14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Combo1_Tab15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Combo1_Tab16 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Combo1_Tab17 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Combo1_Tab18 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Combo1_Tab19 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Combo1_Tab20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Combo1_Tab21 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Combo1_Tab22 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Combo1_Tab23 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Combo1_Tab24 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Combo1_Tab25 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Btn1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents Btn1_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_16 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_17 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_18 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_19 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_21 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_22 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_23 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_24 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_25 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_26 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_27 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_28 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_29 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_30 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_31 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_32 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_33 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_34 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_35 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_36 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_37 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_38 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_39 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_40 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_41 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_42 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_43 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn1_44 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents Btn2_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_16 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_17 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_18 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_19 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_21 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_22 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_23 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_24 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_25 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_26 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_27 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_28 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_29 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_30 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_31 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_32 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_33 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_34 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_35 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_36 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_37 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_38 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_39 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_40 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_41 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_42 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_43 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn2_44 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents Btn3_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_16 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_17 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_18 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_19 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_21 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_22 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_23 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_24 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_25 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_26 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_27 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_28 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_29 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_30 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_31 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_32 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_33 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_34 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_35 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_36 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_37 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_38 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_39 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_40 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_41 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_42 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_43 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn3_44 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents Btn4_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_16 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_17 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_18 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_19 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_21 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_22 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_23 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_24 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_25 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_26 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_27 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_28 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_29 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_30 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_31 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_32 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_33 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_34 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_35 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_36 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_37 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_38 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_39 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_40 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_41 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_42 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_43 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn4_44 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn5 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents Btn5_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn5_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn5_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn5_4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn5_5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn5_6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn5_7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn5_8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn5_9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn6 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents Btn6_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn6_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn6_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn6_4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn6_5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn6_6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn6_7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn6_8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn6_9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton9 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton15 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton17 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton18 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton19 As System.Windows.Forms.ToolStripButton
    Friend WithEvents StatusStrip2 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusStrip_Tab_Label As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusStrip_Btn1_Label As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusStrip_Btn2_Label As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusStrip_Btn3_Label As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusStrip_Btn4_Label As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusStrip_Btn5_Label As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusStrip_Btn6_Label As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
End Class
