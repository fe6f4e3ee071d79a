<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class fWnd200SEt00
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fWnd200SEt00))
        Me.grpBase = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkAutoRead = New System.Windows.Forms.CheckBox
        Me.grpDebug = New System.Windows.Forms.GroupBox
        Me.chkDebug = New System.Windows.Forms.CheckBox
        Me.txtVer = New System.Windows.Forms.TextBox
        Me.txtType = New System.Windows.Forms.TextBox
        Me.grpOut7 = New System.Windows.Forms.GroupBox
        Me.chkOut7_Relay = New System.Windows.Forms.CheckBox
        Me.chkOut7_Open = New System.Windows.Forms.CheckBox
        Me.grpOut56 = New System.Windows.Forms.GroupBox
        Me.chkOut56_Relay = New System.Windows.Forms.CheckBox
        Me.chkOut56_Open = New System.Windows.Forms.CheckBox
        Me.grpOut2 = New System.Windows.Forms.GroupBox
        Me.chkOut2_Vol010mv = New System.Windows.Forms.CheckBox
        Me.chkOut2_Cur420 = New System.Windows.Forms.CheckBox
        Me.chkOut2_Vol010 = New System.Windows.Forms.CheckBox
        Me.chkOut2_Vol15 = New System.Windows.Forms.CheckBox
        Me.chkOut2_Vol01 = New System.Windows.Forms.CheckBox
        Me.chkOut2_Open = New System.Windows.Forms.CheckBox
        Me.chkOut2_SSR = New System.Windows.Forms.CheckBox
        Me.chkOut2_Relay = New System.Windows.Forms.CheckBox
        Me.chkOut2_No = New System.Windows.Forms.CheckBox
        Me.chkOut2_Vol05 = New System.Windows.Forms.CheckBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.pnl01 = New System.Windows.Forms.Panel
        Me.btnRead = New System.Windows.Forms.Button
        Me.grpPower = New System.Windows.Forms.GroupBox
        Me.chkPower_ADDC24 = New System.Windows.Forms.CheckBox
        Me.chkPower_Free = New System.Windows.Forms.CheckBox
        Me.grpAI = New System.Windows.Forms.GroupBox
        Me.chkAI = New System.Windows.Forms.CheckBox
        Me.grpOut34 = New System.Windows.Forms.GroupBox
        Me.chkOut34_Relay = New System.Windows.Forms.CheckBox
        Me.chkOut34_Open = New System.Windows.Forms.CheckBox
        Me.grpOpt = New System.Windows.Forms.GroupBox
        Me.chkOpt9_7 = New System.Windows.Forms.CheckBox
        Me.chkOpt10 = New System.Windows.Forms.CheckBox
        Me.chkOpt9_6 = New System.Windows.Forms.CheckBox
        Me.chkOpt9_5 = New System.Windows.Forms.CheckBox
        Me.chkOpt9_4 = New System.Windows.Forms.CheckBox
        Me.chkOpt9_3 = New System.Windows.Forms.CheckBox
        Me.chkOpt9_2 = New System.Windows.Forms.CheckBox
        Me.chkOpt9_1 = New System.Windows.Forms.CheckBox
        Me.grpOut1 = New System.Windows.Forms.GroupBox
        Me.chkOut1_Vol010mv = New System.Windows.Forms.CheckBox
        Me.chkOut1_Cur420 = New System.Windows.Forms.CheckBox
        Me.chkOut1_Vol010 = New System.Windows.Forms.CheckBox
        Me.chkOut1_Vol15 = New System.Windows.Forms.CheckBox
        Me.chkOut1_Vol01 = New System.Windows.Forms.CheckBox
        Me.chkOut1_Open = New System.Windows.Forms.CheckBox
        Me.chkOut1_SSR = New System.Windows.Forms.CheckBox
        Me.chkOut1_Relay = New System.Windows.Forms.CheckBox
        Me.chkOut1_No = New System.Windows.Forms.CheckBox
        Me.chkOut1_Vol05 = New System.Windows.Forms.CheckBox
        Me.grpSize = New System.Windows.Forms.GroupBox
        Me.chkSize209 = New System.Windows.Forms.CheckBox
        Me.chkSize207 = New System.Windows.Forms.CheckBox
        Me.chkSize205 = New System.Windows.Forms.CheckBox
        Me.chkSize204 = New System.Windows.Forms.CheckBox
        Me.grpType = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtType01 = New System.Windows.Forms.TextBox
        Me.txtType05 = New System.Windows.Forms.TextBox
        Me.txtType08 = New System.Windows.Forms.TextBox
        Me.txtType10 = New System.Windows.Forms.TextBox
        Me.txtType02 = New System.Windows.Forms.TextBox
        Me.txtType03 = New System.Windows.Forms.TextBox
        Me.txtType09 = New System.Windows.Forms.TextBox
        Me.txtType07 = New System.Windows.Forms.TextBox
        Me.txtType06 = New System.Windows.Forms.TextBox
        Me.txtType04 = New System.Windows.Forms.TextBox
        Me.txtType00 = New System.Windows.Forms.TextBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblTitle11 = New System.Windows.Forms.Label
        Me.lblTitle10 = New System.Windows.Forms.Label
        Me.lblTitle9 = New System.Windows.Forms.Label
        Me.lblTitle8 = New System.Windows.Forms.Label
        Me.lblTitle7 = New System.Windows.Forms.Label
        Me.lblTitle6 = New System.Windows.Forms.Label
        Me.lblTitle5 = New System.Windows.Forms.Label
        Me.lblTitle4 = New System.Windows.Forms.Label
        Me.lblTitle3 = New System.Windows.Forms.Label
        Me.lblTitle2 = New System.Windows.Forms.Label
        Me.lblTitle1 = New System.Windows.Forms.Label
        Me.grpColor = New System.Windows.Forms.GroupBox
        Me.chkColorGray = New System.Windows.Forms.CheckBox
        Me.chkColorBlack = New System.Windows.Forms.CheckBox
        Me.pnlBase = New System.Windows.Forms.Panel
        Me.grpBase.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grpDebug.SuspendLayout()
        Me.grpOut7.SuspendLayout()
        Me.grpOut56.SuspendLayout()
        Me.grpOut2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnl01.SuspendLayout()
        Me.grpPower.SuspendLayout()
        Me.grpAI.SuspendLayout()
        Me.grpOut34.SuspendLayout()
        Me.grpOpt.SuspendLayout()
        Me.grpOut1.SuspendLayout()
        Me.grpSize.SuspendLayout()
        Me.grpType.SuspendLayout()
        Me.grpColor.SuspendLayout()
        Me.pnlBase.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpBase
        '
        Me.grpBase.AccessibleDescription = Nothing
        Me.grpBase.AccessibleName = Nothing
        resources.ApplyResources(Me.grpBase, "grpBase")
        Me.grpBase.BackgroundImage = Nothing
        Me.grpBase.Controls.Add(Me.GroupBox1)
        Me.grpBase.Controls.Add(Me.grpDebug)
        Me.grpBase.Controls.Add(Me.grpOut7)
        Me.grpBase.Controls.Add(Me.grpOut56)
        Me.grpBase.Controls.Add(Me.grpOut2)
        Me.grpBase.Controls.Add(Me.Panel1)
        Me.grpBase.Controls.Add(Me.btnHelp)
        Me.grpBase.Controls.Add(Me.pnl01)
        Me.grpBase.Controls.Add(Me.grpPower)
        Me.grpBase.Controls.Add(Me.grpAI)
        Me.grpBase.Controls.Add(Me.grpOut34)
        Me.grpBase.Controls.Add(Me.grpOpt)
        Me.grpBase.Controls.Add(Me.grpOut1)
        Me.grpBase.Controls.Add(Me.grpSize)
        Me.grpBase.Controls.Add(Me.grpType)
        Me.grpBase.Controls.Add(Me.grpColor)
        Me.grpBase.Name = "grpBase"
        Me.grpBase.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.AccessibleDescription = Nothing
        Me.GroupBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.BackgroundImage = Nothing
        Me.GroupBox1.Controls.Add(Me.chkAutoRead)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'chkAutoRead
        '
        Me.chkAutoRead.AccessibleDescription = Nothing
        Me.chkAutoRead.AccessibleName = Nothing
        resources.ApplyResources(Me.chkAutoRead, "chkAutoRead")
        Me.chkAutoRead.BackgroundImage = Nothing
        Me.chkAutoRead.Checked = True
        Me.chkAutoRead.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutoRead.Font = Nothing
        Me.chkAutoRead.Name = "chkAutoRead"
        Me.chkAutoRead.UseVisualStyleBackColor = True
        '
        'grpDebug
        '
        Me.grpDebug.AccessibleDescription = Nothing
        Me.grpDebug.AccessibleName = Nothing
        resources.ApplyResources(Me.grpDebug, "grpDebug")
        Me.grpDebug.BackgroundImage = Nothing
        Me.grpDebug.Controls.Add(Me.chkDebug)
        Me.grpDebug.Controls.Add(Me.txtVer)
        Me.grpDebug.Controls.Add(Me.txtType)
        Me.grpDebug.Font = Nothing
        Me.grpDebug.Name = "grpDebug"
        Me.grpDebug.TabStop = False
        '
        'chkDebug
        '
        Me.chkDebug.AccessibleDescription = Nothing
        Me.chkDebug.AccessibleName = Nothing
        resources.ApplyResources(Me.chkDebug, "chkDebug")
        Me.chkDebug.BackgroundImage = Nothing
        Me.chkDebug.Font = Nothing
        Me.chkDebug.Name = "chkDebug"
        Me.chkDebug.UseVisualStyleBackColor = True
        '
        'txtVer
        '
        Me.txtVer.AccessibleDescription = Nothing
        Me.txtVer.AccessibleName = Nothing
        resources.ApplyResources(Me.txtVer, "txtVer")
        Me.txtVer.BackgroundImage = Nothing
        Me.txtVer.Font = Nothing
        Me.txtVer.Name = "txtVer"
        '
        'txtType
        '
        Me.txtType.AccessibleDescription = Nothing
        Me.txtType.AccessibleName = Nothing
        resources.ApplyResources(Me.txtType, "txtType")
        Me.txtType.BackgroundImage = Nothing
        Me.txtType.Font = Nothing
        Me.txtType.Name = "txtType"
        '
        'grpOut7
        '
        Me.grpOut7.AccessibleDescription = Nothing
        Me.grpOut7.AccessibleName = Nothing
        resources.ApplyResources(Me.grpOut7, "grpOut7")
        Me.grpOut7.BackgroundImage = Nothing
        Me.grpOut7.Controls.Add(Me.chkOut7_Relay)
        Me.grpOut7.Controls.Add(Me.chkOut7_Open)
        Me.grpOut7.Name = "grpOut7"
        Me.grpOut7.TabStop = False
        '
        'chkOut7_Relay
        '
        Me.chkOut7_Relay.AccessibleDescription = Nothing
        Me.chkOut7_Relay.AccessibleName = Nothing
        resources.ApplyResources(Me.chkOut7_Relay, "chkOut7_Relay")
        Me.chkOut7_Relay.BackgroundImage = Nothing
        Me.chkOut7_Relay.Name = "chkOut7_Relay"
        Me.chkOut7_Relay.UseVisualStyleBackColor = True
        '
        'chkOut7_Open
        '
        Me.chkOut7_Open.AccessibleDescription = Nothing
        Me.chkOut7_Open.AccessibleName = Nothing
        resources.ApplyResources(Me.chkOut7_Open, "chkOut7_Open")
        Me.chkOut7_Open.BackgroundImage = Nothing
        Me.chkOut7_Open.Name = "chkOut7_Open"
        Me.chkOut7_Open.UseVisualStyleBackColor = True
        '
        'grpOut56
        '
        Me.grpOut56.AccessibleDescription = Nothing
        Me.grpOut56.AccessibleName = Nothing
        resources.ApplyResources(Me.grpOut56, "grpOut56")
        Me.grpOut56.BackgroundImage = Nothing
        Me.grpOut56.Controls.Add(Me.chkOut56_Relay)
        Me.grpOut56.Controls.Add(Me.chkOut56_Open)
        Me.grpOut56.Name = "grpOut56"
        Me.grpOut56.TabStop = False
        '
        'chkOut56_Relay
        '
        Me.chkOut56_Relay.AccessibleDescription = Nothing
        Me.chkOut56_Relay.AccessibleName = Nothing
        resources.ApplyResources(Me.chkOut56_Relay, "chkOut56_Relay")
        Me.chkOut56_Relay.BackgroundImage = Nothing
        Me.chkOut56_Relay.Name = "chkOut56_Relay"
        Me.chkOut56_Relay.UseVisualStyleBackColor = True
        '
        'chkOut56_Open
        '
        Me.chkOut56_Open.AccessibleDescription = Nothing
        Me.chkOut56_Open.AccessibleName = Nothing
        resources.ApplyResources(Me.chkOut56_Open, "chkOut56_Open")
        Me.chkOut56_Open.BackgroundImage = Nothing
        Me.chkOut56_Open.Name = "chkOut56_Open"
        Me.chkOut56_Open.UseVisualStyleBackColor = True
        '
        'grpOut2
        '
        Me.grpOut2.AccessibleDescription = Nothing
        Me.grpOut2.AccessibleName = Nothing
        resources.ApplyResources(Me.grpOut2, "grpOut2")
        Me.grpOut2.BackgroundImage = Nothing
        Me.grpOut2.Controls.Add(Me.chkOut2_Vol010mv)
        Me.grpOut2.Controls.Add(Me.chkOut2_Cur420)
        Me.grpOut2.Controls.Add(Me.chkOut2_Vol010)
        Me.grpOut2.Controls.Add(Me.chkOut2_Vol15)
        Me.grpOut2.Controls.Add(Me.chkOut2_Vol01)
        Me.grpOut2.Controls.Add(Me.chkOut2_Open)
        Me.grpOut2.Controls.Add(Me.chkOut2_SSR)
        Me.grpOut2.Controls.Add(Me.chkOut2_Relay)
        Me.grpOut2.Controls.Add(Me.chkOut2_No)
        Me.grpOut2.Controls.Add(Me.chkOut2_Vol05)
        Me.grpOut2.Name = "grpOut2"
        Me.grpOut2.TabStop = False
        '
        'chkOut2_Vol010mv
        '
        Me.chkOut2_Vol010mv.AccessibleDescription = Nothing
        Me.chkOut2_Vol010mv.AccessibleName = Nothing
        resources.ApplyResources(Me.chkOut2_Vol010mv, "chkOut2_Vol010mv")
        Me.chkOut2_Vol010mv.BackgroundImage = Nothing
        Me.chkOut2_Vol010mv.Name = "chkOut2_Vol010mv"
        Me.chkOut2_Vol010mv.UseVisualStyleBackColor = True
        '
        'chkOut2_Cur420
        '
        Me.chkOut2_Cur420.AccessibleDescription = Nothing
        Me.chkOut2_Cur420.AccessibleName = Nothing
        resources.ApplyResources(Me.chkOut2_Cur420, "chkOut2_Cur420")
        Me.chkOut2_Cur420.BackgroundImage = Nothing
        Me.chkOut2_Cur420.Name = "chkOut2_Cur420"
        Me.chkOut2_Cur420.UseVisualStyleBackColor = True
        '
        'chkOut2_Vol010
        '
        Me.chkOut2_Vol010.AccessibleDescription = Nothing
        Me.chkOut2_Vol010.AccessibleName = Nothing
        resources.ApplyResources(Me.chkOut2_Vol010, "chkOut2_Vol010")
        Me.chkOut2_Vol010.BackgroundImage = Nothing
        Me.chkOut2_Vol010.Name = "chkOut2_Vol010"
        Me.chkOut2_Vol010.UseVisualStyleBackColor = True
        '
        'chkOut2_Vol15
        '
        Me.chkOut2_Vol15.AccessibleDescription = Nothing
        Me.chkOut2_Vol15.AccessibleName = Nothing
        resources.ApplyResources(Me.chkOut2_Vol15, "chkOut2_Vol15")
        Me.chkOut2_Vol15.BackgroundImage = Nothing
        Me.chkOut2_Vol15.Name = "chkOut2_Vol15"
        Me.chkOut2_Vol15.UseVisualStyleBackColor = True
        '
        'chkOut2_Vol01
        '
        Me.chkOut2_Vol01.AccessibleDescription = Nothing
        Me.chkOut2_Vol01.AccessibleName = Nothing
        resources.ApplyResources(Me.chkOut2_Vol01, "chkOut2_Vol01")
        Me.chkOut2_Vol01.BackgroundImage = Nothing
        Me.chkOut2_Vol01.Name = "chkOut2_Vol01"
        Me.chkOut2_Vol01.UseVisualStyleBackColor = True
        '
        'chkOut2_Open
        '
        Me.chkOut2_Open.AccessibleDescription = Nothing
        Me.chkOut2_Open.AccessibleName = Nothing
        resources.ApplyResources(Me.chkOut2_Open, "chkOut2_Open")
        Me.chkOut2_Open.BackgroundImage = Nothing
        Me.chkOut2_Open.Name = "chkOut2_Open"
        Me.chkOut2_Open.UseVisualStyleBackColor = True
        '
        'chkOut2_SSR
        '
        Me.chkOut2_SSR.AccessibleDescription = Nothing
        Me.chkOut2_SSR.AccessibleName = Nothing
        resources.ApplyResources(Me.chkOut2_SSR, "chkOut2_SSR")
        Me.chkOut2_SSR.BackgroundImage = Nothing
        Me.chkOut2_SSR.Name = "chkOut2_SSR"
        Me.chkOut2_SSR.UseVisualStyleBackColor = True
        '
        'chkOut2_Relay
        '
        Me.chkOut2_Relay.AccessibleDescription = Nothing
        Me.chkOut2_Relay.AccessibleName = Nothing
        resources.ApplyResources(Me.chkOut2_Relay, "chkOut2_Relay")
        Me.chkOut2_Relay.BackgroundImage = Nothing
        Me.chkOut2_Relay.Name = "chkOut2_Relay"
        Me.chkOut2_Relay.UseVisualStyleBackColor = True
        '
        'chkOut2_No
        '
        Me.chkOut2_No.AccessibleDescription = Nothing
        Me.chkOut2_No.AccessibleName = Nothing
        resources.ApplyResources(Me.chkOut2_No, "chkOut2_No")
        Me.chkOut2_No.BackgroundImage = Nothing
        Me.chkOut2_No.Name = "chkOut2_No"
        Me.chkOut2_No.UseVisualStyleBackColor = True
        '
        'chkOut2_Vol05
        '
        Me.chkOut2_Vol05.AccessibleDescription = Nothing
        Me.chkOut2_Vol05.AccessibleName = Nothing
        resources.ApplyResources(Me.chkOut2_Vol05, "chkOut2_Vol05")
        Me.chkOut2_Vol05.BackgroundImage = Nothing
        Me.chkOut2_Vol05.Name = "chkOut2_Vol05"
        Me.chkOut2_Vol05.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.AccessibleDescription = Nothing
        Me.Panel1.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Panel1.BackgroundImage = Nothing
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.btnClear)
        Me.Panel1.Font = Nothing
        Me.Panel1.Name = "Panel1"
        '
        'btnClear
        '
        Me.btnClear.AccessibleDescription = Nothing
        Me.btnClear.AccessibleName = Nothing
        resources.ApplyResources(Me.btnClear, "btnClear")
        Me.btnClear.BackColor = System.Drawing.SystemColors.Control
        Me.btnClear.BackgroundImage = Nothing
        Me.btnClear.Name = "btnClear"
        Me.btnClear.UseVisualStyleBackColor = False
        '
        'btnHelp
        '
        Me.btnHelp.AccessibleDescription = Nothing
        Me.btnHelp.AccessibleName = Nothing
        resources.ApplyResources(Me.btnHelp, "btnHelp")
        Me.btnHelp.BackgroundImage = Nothing
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'pnl01
        '
        Me.pnl01.AccessibleDescription = Nothing
        Me.pnl01.AccessibleName = Nothing
        resources.ApplyResources(Me.pnl01, "pnl01")
        Me.pnl01.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pnl01.BackgroundImage = Nothing
        Me.pnl01.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnl01.Controls.Add(Me.btnRead)
        Me.pnl01.Font = Nothing
        Me.pnl01.Name = "pnl01"
        '
        'btnRead
        '
        Me.btnRead.AccessibleDescription = Nothing
        Me.btnRead.AccessibleName = Nothing
        resources.ApplyResources(Me.btnRead, "btnRead")
        Me.btnRead.BackColor = System.Drawing.SystemColors.Control
        Me.btnRead.BackgroundImage = Nothing
        Me.btnRead.Name = "btnRead"
        Me.btnRead.UseVisualStyleBackColor = False
        '
        'grpPower
        '
        Me.grpPower.AccessibleDescription = Nothing
        Me.grpPower.AccessibleName = Nothing
        resources.ApplyResources(Me.grpPower, "grpPower")
        Me.grpPower.BackgroundImage = Nothing
        Me.grpPower.Controls.Add(Me.chkPower_ADDC24)
        Me.grpPower.Controls.Add(Me.chkPower_Free)
        Me.grpPower.Name = "grpPower"
        Me.grpPower.TabStop = False
        '
        'chkPower_ADDC24
        '
        Me.chkPower_ADDC24.AccessibleDescription = Nothing
        Me.chkPower_ADDC24.AccessibleName = Nothing
        resources.ApplyResources(Me.chkPower_ADDC24, "chkPower_ADDC24")
        Me.chkPower_ADDC24.BackgroundImage = Nothing
        Me.chkPower_ADDC24.Name = "chkPower_ADDC24"
        Me.chkPower_ADDC24.UseVisualStyleBackColor = True
        '
        'chkPower_Free
        '
        Me.chkPower_Free.AccessibleDescription = Nothing
        Me.chkPower_Free.AccessibleName = Nothing
        resources.ApplyResources(Me.chkPower_Free, "chkPower_Free")
        Me.chkPower_Free.BackgroundImage = Nothing
        Me.chkPower_Free.Name = "chkPower_Free"
        Me.chkPower_Free.UseVisualStyleBackColor = True
        '
        'grpAI
        '
        Me.grpAI.AccessibleDescription = Nothing
        Me.grpAI.AccessibleName = Nothing
        resources.ApplyResources(Me.grpAI, "grpAI")
        Me.grpAI.BackgroundImage = Nothing
        Me.grpAI.Controls.Add(Me.chkAI)
        Me.grpAI.Name = "grpAI"
        Me.grpAI.TabStop = False
        '
        'chkAI
        '
        Me.chkAI.AccessibleDescription = Nothing
        Me.chkAI.AccessibleName = Nothing
        resources.ApplyResources(Me.chkAI, "chkAI")
        Me.chkAI.BackgroundImage = Nothing
        Me.chkAI.Name = "chkAI"
        Me.chkAI.UseVisualStyleBackColor = True
        '
        'grpOut34
        '
        Me.grpOut34.AccessibleDescription = Nothing
        Me.grpOut34.AccessibleName = Nothing
        resources.ApplyResources(Me.grpOut34, "grpOut34")
        Me.grpOut34.BackgroundImage = Nothing
        Me.grpOut34.Controls.Add(Me.chkOut34_Relay)
        Me.grpOut34.Controls.Add(Me.chkOut34_Open)
        Me.grpOut34.Name = "grpOut34"
        Me.grpOut34.TabStop = False
        '
        'chkOut34_Relay
        '
        Me.chkOut34_Relay.AccessibleDescription = Nothing
        Me.chkOut34_Relay.AccessibleName = Nothing
        resources.ApplyResources(Me.chkOut34_Relay, "chkOut34_Relay")
        Me.chkOut34_Relay.BackgroundImage = Nothing
        Me.chkOut34_Relay.Name = "chkOut34_Relay"
        Me.chkOut34_Relay.UseVisualStyleBackColor = True
        '
        'chkOut34_Open
        '
        Me.chkOut34_Open.AccessibleDescription = Nothing
        Me.chkOut34_Open.AccessibleName = Nothing
        resources.ApplyResources(Me.chkOut34_Open, "chkOut34_Open")
        Me.chkOut34_Open.BackgroundImage = Nothing
        Me.chkOut34_Open.Name = "chkOut34_Open"
        Me.chkOut34_Open.UseVisualStyleBackColor = True
        '
        'grpOpt
        '
        Me.grpOpt.AccessibleDescription = Nothing
        Me.grpOpt.AccessibleName = Nothing
        resources.ApplyResources(Me.grpOpt, "grpOpt")
        Me.grpOpt.BackgroundImage = Nothing
        Me.grpOpt.Controls.Add(Me.chkOpt9_7)
        Me.grpOpt.Controls.Add(Me.chkOpt10)
        Me.grpOpt.Controls.Add(Me.chkOpt9_6)
        Me.grpOpt.Controls.Add(Me.chkOpt9_5)
        Me.grpOpt.Controls.Add(Me.chkOpt9_4)
        Me.grpOpt.Controls.Add(Me.chkOpt9_3)
        Me.grpOpt.Controls.Add(Me.chkOpt9_2)
        Me.grpOpt.Controls.Add(Me.chkOpt9_1)
        Me.grpOpt.Name = "grpOpt"
        Me.grpOpt.TabStop = False
        '
        'chkOpt9_7
        '
        Me.chkOpt9_7.AccessibleDescription = Nothing
        Me.chkOpt9_7.AccessibleName = Nothing
        resources.ApplyResources(Me.chkOpt9_7, "chkOpt9_7")
        Me.chkOpt9_7.BackgroundImage = Nothing
        Me.chkOpt9_7.Name = "chkOpt9_7"
        Me.chkOpt9_7.UseVisualStyleBackColor = True
        '
        'chkOpt10
        '
        Me.chkOpt10.AccessibleDescription = Nothing
        Me.chkOpt10.AccessibleName = Nothing
        resources.ApplyResources(Me.chkOpt10, "chkOpt10")
        Me.chkOpt10.BackgroundImage = Nothing
        Me.chkOpt10.Name = "chkOpt10"
        Me.chkOpt10.UseVisualStyleBackColor = True
        '
        'chkOpt9_6
        '
        Me.chkOpt9_6.AccessibleDescription = Nothing
        Me.chkOpt9_6.AccessibleName = Nothing
        resources.ApplyResources(Me.chkOpt9_6, "chkOpt9_6")
        Me.chkOpt9_6.BackgroundImage = Nothing
        Me.chkOpt9_6.Name = "chkOpt9_6"
        Me.chkOpt9_6.UseVisualStyleBackColor = True
        '
        'chkOpt9_5
        '
        Me.chkOpt9_5.AccessibleDescription = Nothing
        Me.chkOpt9_5.AccessibleName = Nothing
        resources.ApplyResources(Me.chkOpt9_5, "chkOpt9_5")
        Me.chkOpt9_5.BackgroundImage = Nothing
        Me.chkOpt9_5.Name = "chkOpt9_5"
        Me.chkOpt9_5.UseVisualStyleBackColor = True
        '
        'chkOpt9_4
        '
        Me.chkOpt9_4.AccessibleDescription = Nothing
        Me.chkOpt9_4.AccessibleName = Nothing
        resources.ApplyResources(Me.chkOpt9_4, "chkOpt9_4")
        Me.chkOpt9_4.BackgroundImage = Nothing
        Me.chkOpt9_4.Name = "chkOpt9_4"
        Me.chkOpt9_4.UseVisualStyleBackColor = True
        '
        'chkOpt9_3
        '
        Me.chkOpt9_3.AccessibleDescription = Nothing
        Me.chkOpt9_3.AccessibleName = Nothing
        resources.ApplyResources(Me.chkOpt9_3, "chkOpt9_3")
        Me.chkOpt9_3.BackgroundImage = Nothing
        Me.chkOpt9_3.Name = "chkOpt9_3"
        Me.chkOpt9_3.UseVisualStyleBackColor = True
        '
        'chkOpt9_2
        '
        Me.chkOpt9_2.AccessibleDescription = Nothing
        Me.chkOpt9_2.AccessibleName = Nothing
        resources.ApplyResources(Me.chkOpt9_2, "chkOpt9_2")
        Me.chkOpt9_2.BackgroundImage = Nothing
        Me.chkOpt9_2.Name = "chkOpt9_2"
        Me.chkOpt9_2.UseVisualStyleBackColor = True
        '
        'chkOpt9_1
        '
        Me.chkOpt9_1.AccessibleDescription = Nothing
        Me.chkOpt9_1.AccessibleName = Nothing
        resources.ApplyResources(Me.chkOpt9_1, "chkOpt9_1")
        Me.chkOpt9_1.BackgroundImage = Nothing
        Me.chkOpt9_1.Name = "chkOpt9_1"
        Me.chkOpt9_1.UseVisualStyleBackColor = True
        '
        'grpOut1
        '
        Me.grpOut1.AccessibleDescription = Nothing
        Me.grpOut1.AccessibleName = Nothing
        resources.ApplyResources(Me.grpOut1, "grpOut1")
        Me.grpOut1.BackgroundImage = Nothing
        Me.grpOut1.Controls.Add(Me.chkOut1_Vol010mv)
        Me.grpOut1.Controls.Add(Me.chkOut1_Cur420)
        Me.grpOut1.Controls.Add(Me.chkOut1_Vol010)
        Me.grpOut1.Controls.Add(Me.chkOut1_Vol15)
        Me.grpOut1.Controls.Add(Me.chkOut1_Vol01)
        Me.grpOut1.Controls.Add(Me.chkOut1_Open)
        Me.grpOut1.Controls.Add(Me.chkOut1_SSR)
        Me.grpOut1.Controls.Add(Me.chkOut1_Relay)
        Me.grpOut1.Controls.Add(Me.chkOut1_No)
        Me.grpOut1.Controls.Add(Me.chkOut1_Vol05)
        Me.grpOut1.Name = "grpOut1"
        Me.grpOut1.TabStop = False
        '
        'chkOut1_Vol010mv
        '
        Me.chkOut1_Vol010mv.AccessibleDescription = Nothing
        Me.chkOut1_Vol010mv.AccessibleName = Nothing
        resources.ApplyResources(Me.chkOut1_Vol010mv, "chkOut1_Vol010mv")
        Me.chkOut1_Vol010mv.BackgroundImage = Nothing
        Me.chkOut1_Vol010mv.Name = "chkOut1_Vol010mv"
        Me.chkOut1_Vol010mv.UseVisualStyleBackColor = True
        '
        'chkOut1_Cur420
        '
        Me.chkOut1_Cur420.AccessibleDescription = Nothing
        Me.chkOut1_Cur420.AccessibleName = Nothing
        resources.ApplyResources(Me.chkOut1_Cur420, "chkOut1_Cur420")
        Me.chkOut1_Cur420.BackgroundImage = Nothing
        Me.chkOut1_Cur420.Name = "chkOut1_Cur420"
        Me.chkOut1_Cur420.UseVisualStyleBackColor = True
        '
        'chkOut1_Vol010
        '
        Me.chkOut1_Vol010.AccessibleDescription = Nothing
        Me.chkOut1_Vol010.AccessibleName = Nothing
        resources.ApplyResources(Me.chkOut1_Vol010, "chkOut1_Vol010")
        Me.chkOut1_Vol010.BackgroundImage = Nothing
        Me.chkOut1_Vol010.Name = "chkOut1_Vol010"
        Me.chkOut1_Vol010.UseVisualStyleBackColor = True
        '
        'chkOut1_Vol15
        '
        Me.chkOut1_Vol15.AccessibleDescription = Nothing
        Me.chkOut1_Vol15.AccessibleName = Nothing
        resources.ApplyResources(Me.chkOut1_Vol15, "chkOut1_Vol15")
        Me.chkOut1_Vol15.BackgroundImage = Nothing
        Me.chkOut1_Vol15.Name = "chkOut1_Vol15"
        Me.chkOut1_Vol15.UseVisualStyleBackColor = True
        '
        'chkOut1_Vol01
        '
        Me.chkOut1_Vol01.AccessibleDescription = Nothing
        Me.chkOut1_Vol01.AccessibleName = Nothing
        resources.ApplyResources(Me.chkOut1_Vol01, "chkOut1_Vol01")
        Me.chkOut1_Vol01.BackgroundImage = Nothing
        Me.chkOut1_Vol01.Name = "chkOut1_Vol01"
        Me.chkOut1_Vol01.UseVisualStyleBackColor = True
        '
        'chkOut1_Open
        '
        Me.chkOut1_Open.AccessibleDescription = Nothing
        Me.chkOut1_Open.AccessibleName = Nothing
        resources.ApplyResources(Me.chkOut1_Open, "chkOut1_Open")
        Me.chkOut1_Open.BackgroundImage = Nothing
        Me.chkOut1_Open.Name = "chkOut1_Open"
        Me.chkOut1_Open.UseVisualStyleBackColor = True
        '
        'chkOut1_SSR
        '
        Me.chkOut1_SSR.AccessibleDescription = Nothing
        Me.chkOut1_SSR.AccessibleName = Nothing
        resources.ApplyResources(Me.chkOut1_SSR, "chkOut1_SSR")
        Me.chkOut1_SSR.BackgroundImage = Nothing
        Me.chkOut1_SSR.Name = "chkOut1_SSR"
        Me.chkOut1_SSR.UseVisualStyleBackColor = True
        '
        'chkOut1_Relay
        '
        Me.chkOut1_Relay.AccessibleDescription = Nothing
        Me.chkOut1_Relay.AccessibleName = Nothing
        resources.ApplyResources(Me.chkOut1_Relay, "chkOut1_Relay")
        Me.chkOut1_Relay.BackgroundImage = Nothing
        Me.chkOut1_Relay.Name = "chkOut1_Relay"
        Me.chkOut1_Relay.UseVisualStyleBackColor = True
        '
        'chkOut1_No
        '
        Me.chkOut1_No.AccessibleDescription = Nothing
        Me.chkOut1_No.AccessibleName = Nothing
        resources.ApplyResources(Me.chkOut1_No, "chkOut1_No")
        Me.chkOut1_No.BackgroundImage = Nothing
        Me.chkOut1_No.Name = "chkOut1_No"
        Me.chkOut1_No.UseVisualStyleBackColor = True
        '
        'chkOut1_Vol05
        '
        Me.chkOut1_Vol05.AccessibleDescription = Nothing
        Me.chkOut1_Vol05.AccessibleName = Nothing
        resources.ApplyResources(Me.chkOut1_Vol05, "chkOut1_Vol05")
        Me.chkOut1_Vol05.BackgroundImage = Nothing
        Me.chkOut1_Vol05.Name = "chkOut1_Vol05"
        Me.chkOut1_Vol05.UseVisualStyleBackColor = True
        '
        'grpSize
        '
        Me.grpSize.AccessibleDescription = Nothing
        Me.grpSize.AccessibleName = Nothing
        resources.ApplyResources(Me.grpSize, "grpSize")
        Me.grpSize.BackgroundImage = Nothing
        Me.grpSize.Controls.Add(Me.chkSize209)
        Me.grpSize.Controls.Add(Me.chkSize207)
        Me.grpSize.Controls.Add(Me.chkSize205)
        Me.grpSize.Controls.Add(Me.chkSize204)
        Me.grpSize.Name = "grpSize"
        Me.grpSize.TabStop = False
        '
        'chkSize209
        '
        Me.chkSize209.AccessibleDescription = Nothing
        Me.chkSize209.AccessibleName = Nothing
        resources.ApplyResources(Me.chkSize209, "chkSize209")
        Me.chkSize209.BackgroundImage = Nothing
        Me.chkSize209.Font = Nothing
        Me.chkSize209.Name = "chkSize209"
        Me.chkSize209.UseVisualStyleBackColor = True
        '
        'chkSize207
        '
        Me.chkSize207.AccessibleDescription = Nothing
        Me.chkSize207.AccessibleName = Nothing
        resources.ApplyResources(Me.chkSize207, "chkSize207")
        Me.chkSize207.BackgroundImage = Nothing
        Me.chkSize207.Font = Nothing
        Me.chkSize207.Name = "chkSize207"
        Me.chkSize207.UseVisualStyleBackColor = True
        '
        'chkSize205
        '
        Me.chkSize205.AccessibleDescription = Nothing
        Me.chkSize205.AccessibleName = Nothing
        resources.ApplyResources(Me.chkSize205, "chkSize205")
        Me.chkSize205.BackgroundImage = Nothing
        Me.chkSize205.Font = Nothing
        Me.chkSize205.Name = "chkSize205"
        Me.chkSize205.UseVisualStyleBackColor = True
        '
        'chkSize204
        '
        Me.chkSize204.AccessibleDescription = Nothing
        Me.chkSize204.AccessibleName = Nothing
        resources.ApplyResources(Me.chkSize204, "chkSize204")
        Me.chkSize204.BackgroundImage = Nothing
        Me.chkSize204.Font = Nothing
        Me.chkSize204.Name = "chkSize204"
        Me.chkSize204.UseVisualStyleBackColor = True
        '
        'grpType
        '
        Me.grpType.AccessibleDescription = Nothing
        Me.grpType.AccessibleName = Nothing
        resources.ApplyResources(Me.grpType, "grpType")
        Me.grpType.BackgroundImage = Nothing
        Me.grpType.Controls.Add(Me.Label4)
        Me.grpType.Controls.Add(Me.Label3)
        Me.grpType.Controls.Add(Me.Label2)
        Me.grpType.Controls.Add(Me.Label1)
        Me.grpType.Controls.Add(Me.txtType01)
        Me.grpType.Controls.Add(Me.txtType05)
        Me.grpType.Controls.Add(Me.txtType08)
        Me.grpType.Controls.Add(Me.txtType10)
        Me.grpType.Controls.Add(Me.txtType02)
        Me.grpType.Controls.Add(Me.txtType03)
        Me.grpType.Controls.Add(Me.txtType09)
        Me.grpType.Controls.Add(Me.txtType07)
        Me.grpType.Controls.Add(Me.txtType06)
        Me.grpType.Controls.Add(Me.txtType04)
        Me.grpType.Controls.Add(Me.txtType00)
        Me.grpType.Controls.Add(Me.lblTitle)
        Me.grpType.Controls.Add(Me.lblTitle11)
        Me.grpType.Controls.Add(Me.lblTitle10)
        Me.grpType.Controls.Add(Me.lblTitle9)
        Me.grpType.Controls.Add(Me.lblTitle8)
        Me.grpType.Controls.Add(Me.lblTitle7)
        Me.grpType.Controls.Add(Me.lblTitle6)
        Me.grpType.Controls.Add(Me.lblTitle5)
        Me.grpType.Controls.Add(Me.lblTitle4)
        Me.grpType.Controls.Add(Me.lblTitle3)
        Me.grpType.Controls.Add(Me.lblTitle2)
        Me.grpType.Controls.Add(Me.lblTitle1)
        Me.grpType.Name = "grpType"
        Me.grpType.TabStop = False
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = Nothing
        Me.Label4.AccessibleName = Nothing
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = Nothing
        Me.Label3.AccessibleName = Nothing
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtType01
        '
        Me.txtType01.AccessibleDescription = Nothing
        Me.txtType01.AccessibleName = Nothing
        resources.ApplyResources(Me.txtType01, "txtType01")
        Me.txtType01.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtType01.BackgroundImage = Nothing
        Me.txtType01.Name = "txtType01"
        Me.txtType01.ReadOnly = True
        '
        'txtType05
        '
        Me.txtType05.AccessibleDescription = Nothing
        Me.txtType05.AccessibleName = Nothing
        resources.ApplyResources(Me.txtType05, "txtType05")
        Me.txtType05.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtType05.BackgroundImage = Nothing
        Me.txtType05.Name = "txtType05"
        Me.txtType05.ReadOnly = True
        '
        'txtType08
        '
        Me.txtType08.AccessibleDescription = Nothing
        Me.txtType08.AccessibleName = Nothing
        resources.ApplyResources(Me.txtType08, "txtType08")
        Me.txtType08.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtType08.BackgroundImage = Nothing
        Me.txtType08.Name = "txtType08"
        Me.txtType08.ReadOnly = True
        '
        'txtType10
        '
        Me.txtType10.AccessibleDescription = Nothing
        Me.txtType10.AccessibleName = Nothing
        resources.ApplyResources(Me.txtType10, "txtType10")
        Me.txtType10.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtType10.BackgroundImage = Nothing
        Me.txtType10.Name = "txtType10"
        Me.txtType10.ReadOnly = True
        '
        'txtType02
        '
        Me.txtType02.AccessibleDescription = Nothing
        Me.txtType02.AccessibleName = Nothing
        resources.ApplyResources(Me.txtType02, "txtType02")
        Me.txtType02.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtType02.BackgroundImage = Nothing
        Me.txtType02.Name = "txtType02"
        Me.txtType02.ReadOnly = True
        '
        'txtType03
        '
        Me.txtType03.AccessibleDescription = Nothing
        Me.txtType03.AccessibleName = Nothing
        resources.ApplyResources(Me.txtType03, "txtType03")
        Me.txtType03.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtType03.BackgroundImage = Nothing
        Me.txtType03.Name = "txtType03"
        Me.txtType03.ReadOnly = True
        '
        'txtType09
        '
        Me.txtType09.AccessibleDescription = Nothing
        Me.txtType09.AccessibleName = Nothing
        resources.ApplyResources(Me.txtType09, "txtType09")
        Me.txtType09.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtType09.BackgroundImage = Nothing
        Me.txtType09.Name = "txtType09"
        Me.txtType09.ReadOnly = True
        '
        'txtType07
        '
        Me.txtType07.AccessibleDescription = Nothing
        Me.txtType07.AccessibleName = Nothing
        resources.ApplyResources(Me.txtType07, "txtType07")
        Me.txtType07.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtType07.BackgroundImage = Nothing
        Me.txtType07.Name = "txtType07"
        Me.txtType07.ReadOnly = True
        '
        'txtType06
        '
        Me.txtType06.AccessibleDescription = Nothing
        Me.txtType06.AccessibleName = Nothing
        resources.ApplyResources(Me.txtType06, "txtType06")
        Me.txtType06.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtType06.BackgroundImage = Nothing
        Me.txtType06.Name = "txtType06"
        Me.txtType06.ReadOnly = True
        '
        'txtType04
        '
        Me.txtType04.AccessibleDescription = Nothing
        Me.txtType04.AccessibleName = Nothing
        resources.ApplyResources(Me.txtType04, "txtType04")
        Me.txtType04.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtType04.BackgroundImage = Nothing
        Me.txtType04.Name = "txtType04"
        Me.txtType04.ReadOnly = True
        '
        'txtType00
        '
        Me.txtType00.AccessibleDescription = Nothing
        Me.txtType00.AccessibleName = Nothing
        resources.ApplyResources(Me.txtType00, "txtType00")
        Me.txtType00.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtType00.BackgroundImage = Nothing
        Me.txtType00.Name = "txtType00"
        Me.txtType00.ReadOnly = True
        '
        'lblTitle
        '
        Me.lblTitle.AccessibleDescription = Nothing
        Me.lblTitle.AccessibleName = Nothing
        resources.ApplyResources(Me.lblTitle, "lblTitle")
        Me.lblTitle.Name = "lblTitle"
        '
        'lblTitle11
        '
        Me.lblTitle11.AccessibleDescription = Nothing
        Me.lblTitle11.AccessibleName = Nothing
        Me.lblTitle11.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        resources.ApplyResources(Me.lblTitle11, "lblTitle11")
        Me.lblTitle11.Name = "lblTitle11"
        '
        'lblTitle10
        '
        Me.lblTitle10.AccessibleDescription = Nothing
        Me.lblTitle10.AccessibleName = Nothing
        resources.ApplyResources(Me.lblTitle10, "lblTitle10")
        Me.lblTitle10.Name = "lblTitle10"
        '
        'lblTitle9
        '
        Me.lblTitle9.AccessibleDescription = Nothing
        Me.lblTitle9.AccessibleName = Nothing
        resources.ApplyResources(Me.lblTitle9, "lblTitle9")
        Me.lblTitle9.Name = "lblTitle9"
        '
        'lblTitle8
        '
        Me.lblTitle8.AccessibleDescription = Nothing
        Me.lblTitle8.AccessibleName = Nothing
        resources.ApplyResources(Me.lblTitle8, "lblTitle8")
        Me.lblTitle8.Name = "lblTitle8"
        '
        'lblTitle7
        '
        Me.lblTitle7.AccessibleDescription = Nothing
        Me.lblTitle7.AccessibleName = Nothing
        resources.ApplyResources(Me.lblTitle7, "lblTitle7")
        Me.lblTitle7.Name = "lblTitle7"
        '
        'lblTitle6
        '
        Me.lblTitle6.AccessibleDescription = Nothing
        Me.lblTitle6.AccessibleName = Nothing
        resources.ApplyResources(Me.lblTitle6, "lblTitle6")
        Me.lblTitle6.Name = "lblTitle6"
        '
        'lblTitle5
        '
        Me.lblTitle5.AccessibleDescription = Nothing
        Me.lblTitle5.AccessibleName = Nothing
        resources.ApplyResources(Me.lblTitle5, "lblTitle5")
        Me.lblTitle5.Name = "lblTitle5"
        '
        'lblTitle4
        '
        Me.lblTitle4.AccessibleDescription = Nothing
        Me.lblTitle4.AccessibleName = Nothing
        resources.ApplyResources(Me.lblTitle4, "lblTitle4")
        Me.lblTitle4.Name = "lblTitle4"
        '
        'lblTitle3
        '
        Me.lblTitle3.AccessibleDescription = Nothing
        Me.lblTitle3.AccessibleName = Nothing
        resources.ApplyResources(Me.lblTitle3, "lblTitle3")
        Me.lblTitle3.Name = "lblTitle3"
        '
        'lblTitle2
        '
        Me.lblTitle2.AccessibleDescription = Nothing
        Me.lblTitle2.AccessibleName = Nothing
        resources.ApplyResources(Me.lblTitle2, "lblTitle2")
        Me.lblTitle2.Name = "lblTitle2"
        '
        'lblTitle1
        '
        Me.lblTitle1.AccessibleDescription = Nothing
        Me.lblTitle1.AccessibleName = Nothing
        resources.ApplyResources(Me.lblTitle1, "lblTitle1")
        Me.lblTitle1.Name = "lblTitle1"
        '
        'grpColor
        '
        Me.grpColor.AccessibleDescription = Nothing
        Me.grpColor.AccessibleName = Nothing
        resources.ApplyResources(Me.grpColor, "grpColor")
        Me.grpColor.BackgroundImage = Nothing
        Me.grpColor.Controls.Add(Me.chkColorGray)
        Me.grpColor.Controls.Add(Me.chkColorBlack)
        Me.grpColor.Name = "grpColor"
        Me.grpColor.TabStop = False
        '
        'chkColorGray
        '
        Me.chkColorGray.AccessibleDescription = Nothing
        Me.chkColorGray.AccessibleName = Nothing
        resources.ApplyResources(Me.chkColorGray, "chkColorGray")
        Me.chkColorGray.BackgroundImage = Nothing
        Me.chkColorGray.Name = "chkColorGray"
        Me.chkColorGray.UseVisualStyleBackColor = True
        '
        'chkColorBlack
        '
        Me.chkColorBlack.AccessibleDescription = Nothing
        Me.chkColorBlack.AccessibleName = Nothing
        resources.ApplyResources(Me.chkColorBlack, "chkColorBlack")
        Me.chkColorBlack.BackgroundImage = Nothing
        Me.chkColorBlack.Name = "chkColorBlack"
        Me.chkColorBlack.UseVisualStyleBackColor = True
        '
        'pnlBase
        '
        Me.pnlBase.AccessibleDescription = Nothing
        Me.pnlBase.AccessibleName = Nothing
        resources.ApplyResources(Me.pnlBase, "pnlBase")
        Me.pnlBase.BackgroundImage = Nothing
        Me.pnlBase.Controls.Add(Me.grpBase)
        Me.pnlBase.Font = Nothing
        Me.pnlBase.Name = "pnlBase"
        '
        'fWnd200SEt00
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.pnlBase)
        Me.Font = Nothing
        Me.Icon = Nothing
        Me.Name = "fWnd200SEt00"
        Me.grpBase.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.grpDebug.ResumeLayout(False)
        Me.grpDebug.PerformLayout()
        Me.grpOut7.ResumeLayout(False)
        Me.grpOut56.ResumeLayout(False)
        Me.grpOut2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.pnl01.ResumeLayout(False)
        Me.grpPower.ResumeLayout(False)
        Me.grpAI.ResumeLayout(False)
        Me.grpOut34.ResumeLayout(False)
        Me.grpOpt.ResumeLayout(False)
        Me.grpOut1.ResumeLayout(False)
        Me.grpSize.ResumeLayout(False)
        Me.grpType.ResumeLayout(False)
        Me.grpType.PerformLayout()
        Me.grpColor.ResumeLayout(False)
        Me.pnlBase.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpBase As System.Windows.Forms.GroupBox
    Friend WithEvents grpOpt As System.Windows.Forms.GroupBox
    Friend WithEvents grpAI As System.Windows.Forms.GroupBox
    Friend WithEvents grpOut34 As System.Windows.Forms.GroupBox
    Friend WithEvents grpOut1 As System.Windows.Forms.GroupBox
    Friend WithEvents grpSize As System.Windows.Forms.GroupBox
    Friend WithEvents grpType As System.Windows.Forms.GroupBox
    Friend WithEvents grpColor As System.Windows.Forms.GroupBox
    Friend WithEvents txtType00 As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtType01 As System.Windows.Forms.TextBox
    Friend WithEvents txtType05 As System.Windows.Forms.TextBox
    Friend WithEvents txtType08 As System.Windows.Forms.TextBox
    Friend WithEvents txtType10 As System.Windows.Forms.TextBox
    Friend WithEvents txtType02 As System.Windows.Forms.TextBox
    Friend WithEvents txtType03 As System.Windows.Forms.TextBox
    Friend WithEvents txtType09 As System.Windows.Forms.TextBox
    Friend WithEvents txtType07 As System.Windows.Forms.TextBox
    Friend WithEvents txtType06 As System.Windows.Forms.TextBox
    Friend WithEvents txtType04 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblTitle1 As System.Windows.Forms.Label
    Friend WithEvents lblTitle11 As System.Windows.Forms.Label
    Friend WithEvents lblTitle10 As System.Windows.Forms.Label
    Friend WithEvents lblTitle9 As System.Windows.Forms.Label
    Friend WithEvents lblTitle8 As System.Windows.Forms.Label
    Friend WithEvents lblTitle7 As System.Windows.Forms.Label
    Friend WithEvents lblTitle6 As System.Windows.Forms.Label
    Friend WithEvents lblTitle5 As System.Windows.Forms.Label
    Friend WithEvents lblTitle4 As System.Windows.Forms.Label
    Friend WithEvents lblTitle3 As System.Windows.Forms.Label
    Friend WithEvents lblTitle2 As System.Windows.Forms.Label
    Friend WithEvents grpPower As System.Windows.Forms.GroupBox
    Friend WithEvents chkOut1_No As System.Windows.Forms.CheckBox
    Friend WithEvents chkOut1_Vol05 As System.Windows.Forms.CheckBox
    Friend WithEvents chkOut1_Vol01 As System.Windows.Forms.CheckBox
    Friend WithEvents chkOut1_Open As System.Windows.Forms.CheckBox
    Friend WithEvents chkOut1_SSR As System.Windows.Forms.CheckBox
    Friend WithEvents chkOut1_Relay As System.Windows.Forms.CheckBox
    Friend WithEvents chkOut34_Relay As System.Windows.Forms.CheckBox
    Friend WithEvents chkOut34_Open As System.Windows.Forms.CheckBox
    Friend WithEvents chkSize209 As System.Windows.Forms.CheckBox
    Friend WithEvents chkSize207 As System.Windows.Forms.CheckBox
    Friend WithEvents chkSize205 As System.Windows.Forms.CheckBox
    Friend WithEvents chkSize204 As System.Windows.Forms.CheckBox
    Friend WithEvents chkColorGray As System.Windows.Forms.CheckBox
    Friend WithEvents chkColorBlack As System.Windows.Forms.CheckBox
    Friend WithEvents chkAI As System.Windows.Forms.CheckBox
    Friend WithEvents chkOpt10 As System.Windows.Forms.CheckBox
    Friend WithEvents chkOpt9_6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkOpt9_5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkOpt9_4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkOpt9_3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkOpt9_2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkOpt9_1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkOut1_Vol010mv As System.Windows.Forms.CheckBox
    Friend WithEvents chkOut1_Cur420 As System.Windows.Forms.CheckBox
    Friend WithEvents chkOut1_Vol010 As System.Windows.Forms.CheckBox
    Friend WithEvents chkOut1_Vol15 As System.Windows.Forms.CheckBox
    Friend WithEvents pnl01 As System.Windows.Forms.Panel
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnRead As System.Windows.Forms.Button
    Friend WithEvents grpOut2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkOut2_Vol010mv As System.Windows.Forms.CheckBox
    Friend WithEvents chkOut2_Cur420 As System.Windows.Forms.CheckBox
    Friend WithEvents chkOut2_Vol010 As System.Windows.Forms.CheckBox
    Friend WithEvents chkOut2_Vol15 As System.Windows.Forms.CheckBox
    Friend WithEvents chkOut2_Vol01 As System.Windows.Forms.CheckBox
    Friend WithEvents chkOut2_Open As System.Windows.Forms.CheckBox
    Friend WithEvents chkOut2_SSR As System.Windows.Forms.CheckBox
    Friend WithEvents chkOut2_Relay As System.Windows.Forms.CheckBox
    Friend WithEvents chkOut2_No As System.Windows.Forms.CheckBox
    Friend WithEvents chkOut2_Vol05 As System.Windows.Forms.CheckBox
    Friend WithEvents grpOut7 As System.Windows.Forms.GroupBox
    Friend WithEvents chkOut7_Relay As System.Windows.Forms.CheckBox
    Friend WithEvents chkOut7_Open As System.Windows.Forms.CheckBox
    Friend WithEvents grpOut56 As System.Windows.Forms.GroupBox
    Friend WithEvents chkOut56_Relay As System.Windows.Forms.CheckBox
    Friend WithEvents chkOut56_Open As System.Windows.Forms.CheckBox
    Friend WithEvents chkPower_ADDC24 As System.Windows.Forms.CheckBox
    Friend WithEvents chkPower_Free As System.Windows.Forms.CheckBox
    Friend WithEvents chkOpt9_7 As System.Windows.Forms.CheckBox
    Friend WithEvents txtVer As System.Windows.Forms.TextBox
    Friend WithEvents txtType As System.Windows.Forms.TextBox
    Friend WithEvents grpDebug As System.Windows.Forms.GroupBox
    Friend WithEvents chkDebug As System.Windows.Forms.CheckBox
    Friend WithEvents pnlBase As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAutoRead As System.Windows.Forms.CheckBox

End Class
