Partial Class fWndTrend
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fWndTrend))
        Me.ChartAI = New C1.Win.C1Chart.C1Chart()
        Me.mnuBase = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuClip = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEnd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMonitor = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMonitorTest = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMonitorOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMonitorSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOpt = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptSet = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMonitorWrite = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtPeriod = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox18 = New System.Windows.Forms.PictureBox()
        Me.CheckBox18 = New System.Windows.Forms.CheckBox()
        Me.PictureBox19 = New System.Windows.Forms.PictureBox()
        Me.CheckBox19 = New System.Windows.Forms.CheckBox()
        Me.PictureBox20 = New System.Windows.Forms.PictureBox()
        Me.CheckBox20 = New System.Windows.Forms.CheckBox()
        Me.PictureBox21 = New System.Windows.Forms.PictureBox()
        Me.CheckBox21 = New System.Windows.Forms.CheckBox()
        Me.PictureBox22 = New System.Windows.Forms.PictureBox()
        Me.CheckBox22 = New System.Windows.Forms.CheckBox()
        Me.PictureBox23 = New System.Windows.Forms.PictureBox()
        Me.CheckBox23 = New System.Windows.Forms.CheckBox()
        Me.PictureBox24 = New System.Windows.Forms.PictureBox()
        Me.CheckBox24 = New System.Windows.Forms.CheckBox()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.CheckBox9 = New System.Windows.Forms.CheckBox()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.CheckBox10 = New System.Windows.Forms.CheckBox()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.CheckBox11 = New System.Windows.Forms.CheckBox()
        Me.PictureBox12 = New System.Windows.Forms.PictureBox()
        Me.CheckBox12 = New System.Windows.Forms.CheckBox()
        Me.PictureBox13 = New System.Windows.Forms.PictureBox()
        Me.CheckBox13 = New System.Windows.Forms.CheckBox()
        Me.PictureBox14 = New System.Windows.Forms.PictureBox()
        Me.CheckBox14 = New System.Windows.Forms.CheckBox()
        Me.PictureBox15 = New System.Windows.Forms.PictureBox()
        Me.CheckBox15 = New System.Windows.Forms.CheckBox()
        Me.PictureBox16 = New System.Windows.Forms.PictureBox()
        Me.CheckBox16 = New System.Windows.Forms.CheckBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.ChartDO = New C1.Win.C1Chart.C1Chart()
        Me.btnTest = New System.Windows.Forms.Button()
        Me.pnlToolBar = New System.Windows.Forms.Panel()
        Me.cboXInterval = New SystemDef.NotWheelComboBox()
        Me.cboMin = New SystemDef.NotWheelComboBox()
        Me.cboHour = New SystemDef.NotWheelComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dteDate = New System.Windows.Forms.DateTimePicker()
        Me.btnZoomIn = New System.Windows.Forms.Button()
        Me.btnUndo = New System.Windows.Forms.Button()
        Me.btnZoomOut = New System.Windows.Forms.Button()
        Me.btnright3 = New System.Windows.Forms.Button()
        Me.btnRight2 = New System.Windows.Forms.Button()
        Me.btnRight1 = New System.Windows.Forms.Button()
        Me.btnLeft1 = New System.Windows.Forms.Button()
        Me.btnLeft2 = New System.Windows.Forms.Button()
        Me.btnLeft3 = New System.Windows.Forms.Button()
        Me.btnSet = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnClip = New System.Windows.Forms.Button()
        Me.btnWrite = New System.Windows.Forms.Button()
        Me.btnRead = New System.Windows.Forms.Button()
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog()
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog()
        Me.dlgPrint = New System.Windows.Forms.PrintDialog()
        Me.tmrDraw = New System.Windows.Forms.Timer(Me.components)
        Me.pnlBase = New System.Windows.Forms.Panel()
        CType(Me.ChartAI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuBase.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChartDO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlToolBar.SuspendLayout()
        Me.pnlBase.SuspendLayout()
        Me.SuspendLayout()
        '
        'ChartAI
        '
        resources.ApplyResources(Me.ChartAI, "ChartAI")
        Me.ChartAI.Name = "ChartAI"
        Me.ChartAI.PropBag = resources.GetString("ChartAI.PropBag")
        '
        'mnuBase
        '
        Me.mnuBase.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuMonitor, Me.mnuOpt})
        resources.ApplyResources(Me.mnuBase, "mnuBase")
        Me.mnuBase.Name = "mnuBase"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuClip, Me.mnuPrint, Me.mnuSeparator, Me.mnuEnd})
        Me.mnuFile.Name = "mnuFile"
        resources.ApplyResources(Me.mnuFile, "mnuFile")
        '
        'mnuClip
        '
        Me.mnuClip.Name = "mnuClip"
        resources.ApplyResources(Me.mnuClip, "mnuClip")
        '
        'mnuPrint
        '
        Me.mnuPrint.Name = "mnuPrint"
        resources.ApplyResources(Me.mnuPrint, "mnuPrint")
        '
        'mnuSeparator
        '
        Me.mnuSeparator.Name = "mnuSeparator"
        resources.ApplyResources(Me.mnuSeparator, "mnuSeparator")
        '
        'mnuEnd
        '
        Me.mnuEnd.Name = "mnuEnd"
        resources.ApplyResources(Me.mnuEnd, "mnuEnd")
        '
        'mnuMonitor
        '
        Me.mnuMonitor.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMonitorTest, Me.mnuMonitorOpen, Me.mnuMonitorSave})
        Me.mnuMonitor.Name = "mnuMonitor"
        resources.ApplyResources(Me.mnuMonitor, "mnuMonitor")
        '
        'mnuMonitorTest
        '
        Me.mnuMonitorTest.Name = "mnuMonitorTest"
        resources.ApplyResources(Me.mnuMonitorTest, "mnuMonitorTest")
        '
        'mnuMonitorOpen
        '
        Me.mnuMonitorOpen.Name = "mnuMonitorOpen"
        resources.ApplyResources(Me.mnuMonitorOpen, "mnuMonitorOpen")
        '
        'mnuMonitorSave
        '
        Me.mnuMonitorSave.Name = "mnuMonitorSave"
        resources.ApplyResources(Me.mnuMonitorSave, "mnuMonitorSave")
        '
        'mnuOpt
        '
        Me.mnuOpt.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOptSet})
        Me.mnuOpt.Name = "mnuOpt"
        resources.ApplyResources(Me.mnuOpt, "mnuOpt")
        '
        'mnuOptSet
        '
        Me.mnuOptSet.Name = "mnuOptSet"
        resources.ApplyResources(Me.mnuOptSet, "mnuOptSet")
        '
        'mnuMonitorWrite
        '
        Me.mnuMonitorWrite.Name = "mnuMonitorWrite"
        resources.ApplyResources(Me.mnuMonitorWrite, "mnuMonitorWrite")
        '
        'Panel1
        '
        Me.Panel1.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.Panel1.Controls.Add(Me.txtPeriod)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.PictureBox18)
        Me.Panel1.Controls.Add(Me.CheckBox18)
        Me.Panel1.Controls.Add(Me.PictureBox19)
        Me.Panel1.Controls.Add(Me.CheckBox19)
        Me.Panel1.Controls.Add(Me.PictureBox20)
        Me.Panel1.Controls.Add(Me.CheckBox20)
        Me.Panel1.Controls.Add(Me.PictureBox21)
        Me.Panel1.Controls.Add(Me.CheckBox21)
        Me.Panel1.Controls.Add(Me.PictureBox22)
        Me.Panel1.Controls.Add(Me.CheckBox22)
        Me.Panel1.Controls.Add(Me.PictureBox23)
        Me.Panel1.Controls.Add(Me.CheckBox23)
        Me.Panel1.Controls.Add(Me.PictureBox24)
        Me.Panel1.Controls.Add(Me.CheckBox24)
        Me.Panel1.Controls.Add(Me.PictureBox9)
        Me.Panel1.Controls.Add(Me.CheckBox9)
        Me.Panel1.Controls.Add(Me.PictureBox10)
        Me.Panel1.Controls.Add(Me.CheckBox10)
        Me.Panel1.Controls.Add(Me.PictureBox11)
        Me.Panel1.Controls.Add(Me.CheckBox11)
        Me.Panel1.Controls.Add(Me.PictureBox12)
        Me.Panel1.Controls.Add(Me.CheckBox12)
        Me.Panel1.Controls.Add(Me.PictureBox13)
        Me.Panel1.Controls.Add(Me.CheckBox13)
        Me.Panel1.Controls.Add(Me.PictureBox14)
        Me.Panel1.Controls.Add(Me.CheckBox14)
        Me.Panel1.Controls.Add(Me.PictureBox15)
        Me.Panel1.Controls.Add(Me.CheckBox15)
        Me.Panel1.Controls.Add(Me.PictureBox16)
        Me.Panel1.Controls.Add(Me.CheckBox16)
        Me.Panel1.Controls.Add(Me.PictureBox8)
        Me.Panel1.Controls.Add(Me.CheckBox8)
        Me.Panel1.Controls.Add(Me.PictureBox7)
        Me.Panel1.Controls.Add(Me.CheckBox7)
        Me.Panel1.Controls.Add(Me.PictureBox6)
        Me.Panel1.Controls.Add(Me.CheckBox6)
        Me.Panel1.Controls.Add(Me.PictureBox5)
        Me.Panel1.Controls.Add(Me.CheckBox5)
        Me.Panel1.Controls.Add(Me.PictureBox4)
        Me.Panel1.Controls.Add(Me.CheckBox4)
        Me.Panel1.Controls.Add(Me.PictureBox3)
        Me.Panel1.Controls.Add(Me.CheckBox3)
        Me.Panel1.Controls.Add(Me.PictureBox2)
        Me.Panel1.Controls.Add(Me.CheckBox2)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.CheckBox1)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        Me.Panel1.TabStop = True
        '
        'txtPeriod
        '
        Me.txtPeriod.BackColor = System.Drawing.SystemColors.ControlLightLight
        resources.ApplyResources(Me.txtPeriod, "txtPeriod")
        Me.txtPeriod.ForeColor = System.Drawing.Color.Black
        Me.txtPeriod.Name = "txtPeriod"
        Me.txtPeriod.ReadOnly = True
        Me.txtPeriod.TabStop = False
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'PictureBox18
        '
        resources.ApplyResources(Me.PictureBox18, "PictureBox18")
        Me.PictureBox18.Name = "PictureBox18"
        Me.PictureBox18.TabStop = False
        '
        'CheckBox18
        '
        resources.ApplyResources(Me.CheckBox18, "CheckBox18")
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox18.UseVisualStyleBackColor = True
        '
        'PictureBox19
        '
        resources.ApplyResources(Me.PictureBox19, "PictureBox19")
        Me.PictureBox19.Name = "PictureBox19"
        Me.PictureBox19.TabStop = False
        '
        'CheckBox19
        '
        resources.ApplyResources(Me.CheckBox19, "CheckBox19")
        Me.CheckBox19.Name = "CheckBox19"
        Me.CheckBox19.UseVisualStyleBackColor = True
        '
        'PictureBox20
        '
        resources.ApplyResources(Me.PictureBox20, "PictureBox20")
        Me.PictureBox20.Name = "PictureBox20"
        Me.PictureBox20.TabStop = False
        '
        'CheckBox20
        '
        resources.ApplyResources(Me.CheckBox20, "CheckBox20")
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox20.UseVisualStyleBackColor = True
        '
        'PictureBox21
        '
        resources.ApplyResources(Me.PictureBox21, "PictureBox21")
        Me.PictureBox21.Name = "PictureBox21"
        Me.PictureBox21.TabStop = False
        '
        'CheckBox21
        '
        resources.ApplyResources(Me.CheckBox21, "CheckBox21")
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox21.UseVisualStyleBackColor = True
        '
        'PictureBox22
        '
        resources.ApplyResources(Me.PictureBox22, "PictureBox22")
        Me.PictureBox22.Name = "PictureBox22"
        Me.PictureBox22.TabStop = False
        '
        'CheckBox22
        '
        resources.ApplyResources(Me.CheckBox22, "CheckBox22")
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox22.UseVisualStyleBackColor = True
        '
        'PictureBox23
        '
        resources.ApplyResources(Me.PictureBox23, "PictureBox23")
        Me.PictureBox23.Name = "PictureBox23"
        Me.PictureBox23.TabStop = False
        '
        'CheckBox23
        '
        resources.ApplyResources(Me.CheckBox23, "CheckBox23")
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox23.UseVisualStyleBackColor = True
        '
        'PictureBox24
        '
        resources.ApplyResources(Me.PictureBox24, "PictureBox24")
        Me.PictureBox24.Name = "PictureBox24"
        Me.PictureBox24.TabStop = False
        '
        'CheckBox24
        '
        resources.ApplyResources(Me.CheckBox24, "CheckBox24")
        Me.CheckBox24.Name = "CheckBox24"
        Me.CheckBox24.UseVisualStyleBackColor = True
        '
        'PictureBox9
        '
        resources.ApplyResources(Me.PictureBox9, "PictureBox9")
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.TabStop = False
        '
        'CheckBox9
        '
        resources.ApplyResources(Me.CheckBox9, "CheckBox9")
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.UseVisualStyleBackColor = True
        '
        'PictureBox10
        '
        resources.ApplyResources(Me.PictureBox10, "PictureBox10")
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.TabStop = False
        '
        'CheckBox10
        '
        resources.ApplyResources(Me.CheckBox10, "CheckBox10")
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.UseVisualStyleBackColor = True
        '
        'PictureBox11
        '
        resources.ApplyResources(Me.PictureBox11, "PictureBox11")
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.TabStop = False
        '
        'CheckBox11
        '
        resources.ApplyResources(Me.CheckBox11, "CheckBox11")
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.UseVisualStyleBackColor = True
        '
        'PictureBox12
        '
        resources.ApplyResources(Me.PictureBox12, "PictureBox12")
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.TabStop = False
        '
        'CheckBox12
        '
        resources.ApplyResources(Me.CheckBox12, "CheckBox12")
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.UseVisualStyleBackColor = True
        '
        'PictureBox13
        '
        resources.ApplyResources(Me.PictureBox13, "PictureBox13")
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.TabStop = False
        '
        'CheckBox13
        '
        resources.ApplyResources(Me.CheckBox13, "CheckBox13")
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.UseVisualStyleBackColor = True
        '
        'PictureBox14
        '
        resources.ApplyResources(Me.PictureBox14, "PictureBox14")
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.TabStop = False
        '
        'CheckBox14
        '
        resources.ApplyResources(Me.CheckBox14, "CheckBox14")
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.UseVisualStyleBackColor = True
        '
        'PictureBox15
        '
        resources.ApplyResources(Me.PictureBox15, "PictureBox15")
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.TabStop = False
        '
        'CheckBox15
        '
        resources.ApplyResources(Me.CheckBox15, "CheckBox15")
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15.UseVisualStyleBackColor = True
        '
        'PictureBox16
        '
        resources.ApplyResources(Me.PictureBox16, "PictureBox16")
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.TabStop = False
        '
        'CheckBox16
        '
        resources.ApplyResources(Me.CheckBox16, "CheckBox16")
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox16.UseVisualStyleBackColor = True
        '
        'PictureBox8
        '
        resources.ApplyResources(Me.PictureBox8, "PictureBox8")
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.TabStop = False
        '
        'CheckBox8
        '
        resources.ApplyResources(Me.CheckBox8, "CheckBox8")
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'PictureBox7
        '
        resources.ApplyResources(Me.PictureBox7, "PictureBox7")
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.TabStop = False
        '
        'CheckBox7
        '
        resources.ApplyResources(Me.CheckBox7, "CheckBox7")
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'PictureBox6
        '
        resources.ApplyResources(Me.PictureBox6, "PictureBox6")
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.TabStop = False
        '
        'CheckBox6
        '
        resources.ApplyResources(Me.CheckBox6, "CheckBox6")
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'PictureBox5
        '
        resources.ApplyResources(Me.PictureBox5, "PictureBox5")
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.TabStop = False
        '
        'CheckBox5
        '
        resources.ApplyResources(Me.CheckBox5, "CheckBox5")
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'PictureBox4
        '
        resources.ApplyResources(Me.PictureBox4, "PictureBox4")
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.TabStop = False
        '
        'CheckBox4
        '
        resources.ApplyResources(Me.CheckBox4, "CheckBox4")
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'PictureBox3
        '
        resources.ApplyResources(Me.PictureBox3, "PictureBox3")
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.TabStop = False
        '
        'CheckBox3
        '
        resources.ApplyResources(Me.CheckBox3, "CheckBox3")
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        '
        'CheckBox2
        '
        resources.ApplyResources(Me.CheckBox2, "CheckBox2")
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.SystemColors.ActiveCaption
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'CheckBox1
        '
        resources.ApplyResources(Me.CheckBox1, "CheckBox1")
        Me.CheckBox1.BackColor = System.Drawing.SystemColors.Control
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.UseVisualStyleBackColor = False
        '
        'ChartDO
        '
        resources.ApplyResources(Me.ChartDO, "ChartDO")
        Me.ChartDO.Name = "ChartDO"
        Me.ChartDO.PropBag = resources.GetString("ChartDO.PropBag")
        '
        'btnTest
        '
        resources.ApplyResources(Me.btnTest, "btnTest")
        Me.btnTest.Name = "btnTest"
        Me.btnTest.UseVisualStyleBackColor = True
        '
        'pnlToolBar
        '
        Me.pnlToolBar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlToolBar.Controls.Add(Me.cboXInterval)
        Me.pnlToolBar.Controls.Add(Me.cboMin)
        Me.pnlToolBar.Controls.Add(Me.cboHour)
        Me.pnlToolBar.Controls.Add(Me.Label4)
        Me.pnlToolBar.Controls.Add(Me.Label1)
        Me.pnlToolBar.Controls.Add(Me.dteDate)
        Me.pnlToolBar.Controls.Add(Me.btnZoomIn)
        Me.pnlToolBar.Controls.Add(Me.btnUndo)
        Me.pnlToolBar.Controls.Add(Me.btnZoomOut)
        Me.pnlToolBar.Controls.Add(Me.btnright3)
        Me.pnlToolBar.Controls.Add(Me.btnRight2)
        Me.pnlToolBar.Controls.Add(Me.btnRight1)
        Me.pnlToolBar.Controls.Add(Me.btnLeft1)
        Me.pnlToolBar.Controls.Add(Me.btnLeft2)
        Me.pnlToolBar.Controls.Add(Me.btnLeft3)
        Me.pnlToolBar.Controls.Add(Me.btnSet)
        Me.pnlToolBar.Controls.Add(Me.btnPrint)
        Me.pnlToolBar.Controls.Add(Me.btnClip)
        Me.pnlToolBar.Controls.Add(Me.btnWrite)
        Me.pnlToolBar.Controls.Add(Me.btnRead)
        Me.pnlToolBar.Controls.Add(Me.btnTest)
        resources.ApplyResources(Me.pnlToolBar, "pnlToolBar")
        Me.pnlToolBar.Name = "pnlToolBar"
        '
        'cboXInterval
        '
        Me.cboXInterval.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboXInterval.DropDownWidth = 44
        resources.ApplyResources(Me.cboXInterval, "cboXInterval")
        Me.cboXInterval.FormattingEnabled = True
        Me.cboXInterval.Name = "cboXInterval"
        '
        'cboMin
        '
        Me.cboMin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMin.DropDownWidth = 44
        resources.ApplyResources(Me.cboMin, "cboMin")
        Me.cboMin.FormattingEnabled = True
        Me.cboMin.Items.AddRange(New Object() {resources.GetString("cboMin.Items"), resources.GetString("cboMin.Items1"), resources.GetString("cboMin.Items2"), resources.GetString("cboMin.Items3"), resources.GetString("cboMin.Items4"), resources.GetString("cboMin.Items5"), resources.GetString("cboMin.Items6"), resources.GetString("cboMin.Items7"), resources.GetString("cboMin.Items8"), resources.GetString("cboMin.Items9"), resources.GetString("cboMin.Items10"), resources.GetString("cboMin.Items11"), resources.GetString("cboMin.Items12"), resources.GetString("cboMin.Items13"), resources.GetString("cboMin.Items14"), resources.GetString("cboMin.Items15"), resources.GetString("cboMin.Items16"), resources.GetString("cboMin.Items17"), resources.GetString("cboMin.Items18"), resources.GetString("cboMin.Items19"), resources.GetString("cboMin.Items20"), resources.GetString("cboMin.Items21"), resources.GetString("cboMin.Items22"), resources.GetString("cboMin.Items23"), resources.GetString("cboMin.Items24"), resources.GetString("cboMin.Items25"), resources.GetString("cboMin.Items26"), resources.GetString("cboMin.Items27"), resources.GetString("cboMin.Items28"), resources.GetString("cboMin.Items29"), resources.GetString("cboMin.Items30"), resources.GetString("cboMin.Items31"), resources.GetString("cboMin.Items32"), resources.GetString("cboMin.Items33"), resources.GetString("cboMin.Items34"), resources.GetString("cboMin.Items35"), resources.GetString("cboMin.Items36"), resources.GetString("cboMin.Items37"), resources.GetString("cboMin.Items38"), resources.GetString("cboMin.Items39"), resources.GetString("cboMin.Items40"), resources.GetString("cboMin.Items41"), resources.GetString("cboMin.Items42"), resources.GetString("cboMin.Items43"), resources.GetString("cboMin.Items44"), resources.GetString("cboMin.Items45"), resources.GetString("cboMin.Items46"), resources.GetString("cboMin.Items47"), resources.GetString("cboMin.Items48"), resources.GetString("cboMin.Items49"), resources.GetString("cboMin.Items50"), resources.GetString("cboMin.Items51"), resources.GetString("cboMin.Items52"), resources.GetString("cboMin.Items53"), resources.GetString("cboMin.Items54"), resources.GetString("cboMin.Items55"), resources.GetString("cboMin.Items56"), resources.GetString("cboMin.Items57"), resources.GetString("cboMin.Items58"), resources.GetString("cboMin.Items59"), resources.GetString("cboMin.Items60")})
        Me.cboMin.Name = "cboMin"
        '
        'cboHour
        '
        Me.cboHour.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHour.DropDownWidth = 44
        resources.ApplyResources(Me.cboHour, "cboHour")
        Me.cboHour.FormattingEnabled = True
        Me.cboHour.Items.AddRange(New Object() {resources.GetString("cboHour.Items"), resources.GetString("cboHour.Items1"), resources.GetString("cboHour.Items2"), resources.GetString("cboHour.Items3"), resources.GetString("cboHour.Items4"), resources.GetString("cboHour.Items5"), resources.GetString("cboHour.Items6"), resources.GetString("cboHour.Items7"), resources.GetString("cboHour.Items8"), resources.GetString("cboHour.Items9"), resources.GetString("cboHour.Items10"), resources.GetString("cboHour.Items11"), resources.GetString("cboHour.Items12"), resources.GetString("cboHour.Items13"), resources.GetString("cboHour.Items14"), resources.GetString("cboHour.Items15"), resources.GetString("cboHour.Items16"), resources.GetString("cboHour.Items17"), resources.GetString("cboHour.Items18"), resources.GetString("cboHour.Items19"), resources.GetString("cboHour.Items20"), resources.GetString("cboHour.Items21"), resources.GetString("cboHour.Items22"), resources.GetString("cboHour.Items23"), resources.GetString("cboHour.Items24")})
        Me.cboHour.Name = "cboHour"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'dteDate
        '
        resources.ApplyResources(Me.dteDate, "dteDate")
        Me.dteDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dteDate.Name = "dteDate"
        Me.dteDate.Value = New Date(2008, 11, 5, 0, 0, 0, 0)
        '
        'btnZoomIn
        '
        resources.ApplyResources(Me.btnZoomIn, "btnZoomIn")
        Me.btnZoomIn.Name = "btnZoomIn"
        Me.btnZoomIn.UseVisualStyleBackColor = True
        '
        'btnUndo
        '
        resources.ApplyResources(Me.btnUndo, "btnUndo")
        Me.btnUndo.Name = "btnUndo"
        Me.btnUndo.UseVisualStyleBackColor = True
        '
        'btnZoomOut
        '
        resources.ApplyResources(Me.btnZoomOut, "btnZoomOut")
        Me.btnZoomOut.Name = "btnZoomOut"
        Me.btnZoomOut.UseVisualStyleBackColor = True
        '
        'btnright3
        '
        resources.ApplyResources(Me.btnright3, "btnright3")
        Me.btnright3.Name = "btnright3"
        Me.btnright3.UseVisualStyleBackColor = True
        '
        'btnRight2
        '
        resources.ApplyResources(Me.btnRight2, "btnRight2")
        Me.btnRight2.Name = "btnRight2"
        Me.btnRight2.UseVisualStyleBackColor = True
        '
        'btnRight1
        '
        resources.ApplyResources(Me.btnRight1, "btnRight1")
        Me.btnRight1.Name = "btnRight1"
        Me.btnRight1.UseVisualStyleBackColor = True
        '
        'btnLeft1
        '
        resources.ApplyResources(Me.btnLeft1, "btnLeft1")
        Me.btnLeft1.Name = "btnLeft1"
        Me.btnLeft1.UseVisualStyleBackColor = True
        '
        'btnLeft2
        '
        resources.ApplyResources(Me.btnLeft2, "btnLeft2")
        Me.btnLeft2.Name = "btnLeft2"
        Me.btnLeft2.UseVisualStyleBackColor = True
        '
        'btnLeft3
        '
        resources.ApplyResources(Me.btnLeft3, "btnLeft3")
        Me.btnLeft3.Name = "btnLeft3"
        Me.btnLeft3.UseVisualStyleBackColor = True
        '
        'btnSet
        '
        resources.ApplyResources(Me.btnSet, "btnSet")
        Me.btnSet.Name = "btnSet"
        Me.btnSet.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        resources.ApplyResources(Me.btnPrint, "btnPrint")
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnClip
        '
        resources.ApplyResources(Me.btnClip, "btnClip")
        Me.btnClip.Name = "btnClip"
        Me.btnClip.UseVisualStyleBackColor = True
        '
        'btnWrite
        '
        resources.ApplyResources(Me.btnWrite, "btnWrite")
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.UseVisualStyleBackColor = True
        '
        'btnRead
        '
        resources.ApplyResources(Me.btnRead, "btnRead")
        Me.btnRead.Name = "btnRead"
        Me.btnRead.UseVisualStyleBackColor = True
        '
        'dlgSave
        '
        '
        'dlgOpen
        '
        Me.dlgOpen.FileName = "OpenFileDialog1"
        '
        'dlgPrint
        '
        Me.dlgPrint.UseEXDialog = True
        '
        'tmrDraw
        '
        Me.tmrDraw.Interval = 1000
        '
        'pnlBase
        '
        resources.ApplyResources(Me.pnlBase, "pnlBase")
        Me.pnlBase.Controls.Add(Me.Panel1)
        Me.pnlBase.Controls.Add(Me.pnlToolBar)
        Me.pnlBase.Controls.Add(Me.ChartAI)
        Me.pnlBase.Controls.Add(Me.ChartDO)
        Me.pnlBase.Name = "pnlBase"
        '
        'fWndTrend
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlBase)
        Me.Controls.Add(Me.mnuBase)
        Me.MaximizeBox = False
        Me.Name = "fWndTrend"
        CType(Me.ChartAI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuBase.ResumeLayout(False)
        Me.mnuBase.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChartDO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlToolBar.ResumeLayout(False)
        Me.pnlToolBar.PerformLayout()
        Me.pnlBase.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
