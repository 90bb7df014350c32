<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSetup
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
        Me.components = New System.ComponentModel.Container
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Rb_EndCRLF = New System.Windows.Forms.RadioButton
        Me.Rb_EndCR = New System.Windows.Forms.RadioButton
        Me.Rb_EndNone = New System.Windows.Forms.RadioButton
        Me.Rb_GroupCheckSum = New System.Windows.Forms.RadioButton
        Me.Rb_GroupAdd = New System.Windows.Forms.RadioButton
        Me.Rb_GroupCRC = New System.Windows.Forms.RadioButton
        Me.ChkLocal = New System.Windows.Forms.CheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Rb_DisplayHex = New System.Windows.Forms.RadioButton
        Me.Rb_DisplayChar = New System.Windows.Forms.RadioButton
        Me.ChkCapitalize = New System.Windows.Forms.CheckBox
        Me.ChkDelSpace = New System.Windows.Forms.CheckBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Label8 = New System.Windows.Forms.Label
        Me.ChkRecordProtocols = New System.Windows.Forms.CheckBox
        Me.TxtInterval = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.ChkRecordError = New System.Windows.Forms.CheckBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Rb_WorkMaster = New System.Windows.Forms.RadioButton
        Me.Rb_WorkNormal = New System.Windows.Forms.RadioButton
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Rb_GroupXor = New System.Windows.Forms.RadioButton
        Me.Rb_GroupNone = New System.Windows.Forms.RadioButton
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.ChkPersistent = New System.Windows.Forms.CheckBox
        Me.TxtRemoteHost = New System.Windows.Forms.TextBox
        Me.TxtRemotePort = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.ChkSound = New System.Windows.Forms.CheckBox
        Me.BtCancel = New System.Windows.Forms.Button
        Me.TxtDelay = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.BtOK = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lab_LocalIP = New System.Windows.Forms.Label
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Rb_EndCRLF)
        Me.GroupBox4.Controls.Add(Me.Rb_EndCR)
        Me.GroupBox4.Controls.Add(Me.Rb_EndNone)
        Me.GroupBox4.Location = New System.Drawing.Point(13, 71)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(98, 79)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "End Mark"
        '
        'Rb_EndCRLF
        '
        Me.Rb_EndCRLF.AutoSize = True
        Me.Rb_EndCRLF.Location = New System.Drawing.Point(12, 54)
        Me.Rb_EndCRLF.Name = "Rb_EndCRLF"
        Me.Rb_EndCRLF.Size = New System.Drawing.Size(47, 16)
        Me.Rb_EndCRLF.TabIndex = 3
        Me.Rb_EndCRLF.Text = "CRLF"
        Me.Rb_EndCRLF.UseVisualStyleBackColor = True
        '
        'Rb_EndCR
        '
        Me.Rb_EndCR.AutoSize = True
        Me.Rb_EndCR.Location = New System.Drawing.Point(12, 36)
        Me.Rb_EndCR.Name = "Rb_EndCR"
        Me.Rb_EndCR.Size = New System.Drawing.Size(35, 16)
        Me.Rb_EndCR.TabIndex = 1
        Me.Rb_EndCR.Text = "CR"
        Me.Rb_EndCR.UseVisualStyleBackColor = True
        '
        'Rb_EndNone
        '
        Me.Rb_EndNone.AutoSize = True
        Me.Rb_EndNone.Location = New System.Drawing.Point(12, 18)
        Me.Rb_EndNone.Name = "Rb_EndNone"
        Me.Rb_EndNone.Size = New System.Drawing.Size(47, 16)
        Me.Rb_EndNone.TabIndex = 0
        Me.Rb_EndNone.Text = "None"
        Me.Rb_EndNone.UseVisualStyleBackColor = True
        '
        'Rb_GroupCheckSum
        '
        Me.Rb_GroupCheckSum.AutoSize = True
        Me.Rb_GroupCheckSum.Location = New System.Drawing.Point(12, 91)
        Me.Rb_GroupCheckSum.Name = "Rb_GroupCheckSum"
        Me.Rb_GroupCheckSum.Size = New System.Drawing.Size(71, 16)
        Me.Rb_GroupCheckSum.TabIndex = 4
        Me.Rb_GroupCheckSum.Text = "CheckSum"
        Me.Rb_GroupCheckSum.UseVisualStyleBackColor = True
        '
        'Rb_GroupAdd
        '
        Me.Rb_GroupAdd.AutoSize = True
        Me.Rb_GroupAdd.Location = New System.Drawing.Point(12, 55)
        Me.Rb_GroupAdd.Name = "Rb_GroupAdd"
        Me.Rb_GroupAdd.Size = New System.Drawing.Size(41, 16)
        Me.Rb_GroupAdd.TabIndex = 3
        Me.Rb_GroupAdd.Text = "Add"
        Me.Rb_GroupAdd.UseVisualStyleBackColor = True
        '
        'Rb_GroupCRC
        '
        Me.Rb_GroupCRC.AutoSize = True
        Me.Rb_GroupCRC.Location = New System.Drawing.Point(12, 73)
        Me.Rb_GroupCRC.Name = "Rb_GroupCRC"
        Me.Rb_GroupCRC.Size = New System.Drawing.Size(41, 16)
        Me.Rb_GroupCRC.TabIndex = 2
        Me.Rb_GroupCRC.Text = "CRC"
        Me.Rb_GroupCRC.UseVisualStyleBackColor = True
        '
        'ChkLocal
        '
        Me.ChkLocal.AutoSize = True
        Me.ChkLocal.Location = New System.Drawing.Point(264, 73)
        Me.ChkLocal.Name = "ChkLocal"
        Me.ChkLocal.Size = New System.Drawing.Size(54, 16)
        Me.ChkLocal.TabIndex = 14
        Me.ChkLocal.Text = "Local"
        Me.ChkLocal.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Rb_DisplayHex)
        Me.GroupBox3.Controls.Add(Me.Rb_DisplayChar)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(98, 60)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Display Mode"
        '
        'Rb_DisplayHex
        '
        Me.Rb_DisplayHex.AutoSize = True
        Me.Rb_DisplayHex.Location = New System.Drawing.Point(12, 36)
        Me.Rb_DisplayHex.Name = "Rb_DisplayHex"
        Me.Rb_DisplayHex.Size = New System.Drawing.Size(41, 16)
        Me.Rb_DisplayHex.TabIndex = 1
        Me.Rb_DisplayHex.Text = "Hex"
        Me.Rb_DisplayHex.UseVisualStyleBackColor = True
        '
        'Rb_DisplayChar
        '
        Me.Rb_DisplayChar.AutoSize = True
        Me.Rb_DisplayChar.Location = New System.Drawing.Point(12, 17)
        Me.Rb_DisplayChar.Name = "Rb_DisplayChar"
        Me.Rb_DisplayChar.Size = New System.Drawing.Size(47, 16)
        Me.Rb_DisplayChar.TabIndex = 0
        Me.Rb_DisplayChar.Text = "Char"
        Me.Rb_DisplayChar.UseVisualStyleBackColor = True
        '
        'ChkCapitalize
        '
        Me.ChkCapitalize.AutoSize = True
        Me.ChkCapitalize.Location = New System.Drawing.Point(143, 119)
        Me.ChkCapitalize.Name = "ChkCapitalize"
        Me.ChkCapitalize.Size = New System.Drawing.Size(84, 16)
        Me.ChkCapitalize.TabIndex = 13
        Me.ChkCapitalize.Text = "Capitalize"
        Me.ChkCapitalize.UseVisualStyleBackColor = True
        '
        'ChkDelSpace
        '
        Me.ChkDelSpace.AutoSize = True
        Me.ChkDelSpace.Location = New System.Drawing.Point(264, 119)
        Me.ChkDelSpace.Name = "ChkDelSpace"
        Me.ChkDelSpace.Size = New System.Drawing.Size(72, 16)
        Me.ChkDelSpace.TabIndex = 12
        Me.ChkDelSpace.Text = "DelSpace"
        Me.ChkDelSpace.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(6, 6)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(361, 185)
        Me.TabControl1.TabIndex = 11
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.ChkRecordProtocols)
        Me.TabPage1.Controls.Add(Me.TxtInterval)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.ChkRecordError)
        Me.TabPage1.Controls.Add(Me.GroupBox6)
        Me.TabPage1.Controls.Add(Me.GroupBox5)
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(353, 159)
        Me.TabPage1.TabIndex = 1
        Me.TabPage1.Text = "Protocols"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(127, 139)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(41, 12)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Record"
        '
        'ChkRecordProtocols
        '
        Me.ChkRecordProtocols.AutoSize = True
        Me.ChkRecordProtocols.Enabled = False
        Me.ChkRecordProtocols.Location = New System.Drawing.Point(254, 138)
        Me.ChkRecordProtocols.Name = "ChkRecordProtocols"
        Me.ChkRecordProtocols.Size = New System.Drawing.Size(78, 16)
        Me.ChkRecordProtocols.TabIndex = 10
        Me.ChkRecordProtocols.Text = "Protocols"
        Me.ChkRecordProtocols.UseVisualStyleBackColor = True
        '
        'TxtInterval
        '
        Me.TxtInterval.Enabled = False
        Me.TxtInterval.Location = New System.Drawing.Point(291, 100)
        Me.TxtInterval.MaxLength = 4
        Me.TxtInterval.Name = "TxtInterval"
        Me.TxtInterval.Size = New System.Drawing.Size(48, 21)
        Me.TxtInterval.TabIndex = 9
        Me.TxtInterval.Text = "2000"
        Me.TxtInterval.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TxtInterval, "1000-6000 ms")
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(237, 106)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 12)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Interval"
        '
        'ChkRecordError
        '
        Me.ChkRecordError.AutoSize = True
        Me.ChkRecordError.Enabled = False
        Me.ChkRecordError.Location = New System.Drawing.Point(185, 138)
        Me.ChkRecordError.Name = "ChkRecordError"
        Me.ChkRecordError.Size = New System.Drawing.Size(54, 16)
        Me.ChkRecordError.TabIndex = 5
        Me.ChkRecordError.Text = "Error"
        Me.ChkRecordError.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Rb_WorkMaster)
        Me.GroupBox6.Controls.Add(Me.Rb_WorkNormal)
        Me.GroupBox6.Location = New System.Drawing.Point(242, 7)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(98, 87)
        Me.GroupBox6.TabIndex = 4
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Work Mode"
        '
        'Rb_WorkMaster
        '
        Me.Rb_WorkMaster.AutoSize = True
        Me.Rb_WorkMaster.Location = New System.Drawing.Point(16, 55)
        Me.Rb_WorkMaster.Name = "Rb_WorkMaster"
        Me.Rb_WorkMaster.Size = New System.Drawing.Size(59, 16)
        Me.Rb_WorkMaster.TabIndex = 1
        Me.Rb_WorkMaster.Text = "Master"
        Me.Rb_WorkMaster.UseVisualStyleBackColor = True
        '
        'Rb_WorkNormal
        '
        Me.Rb_WorkNormal.AutoSize = True
        Me.Rb_WorkNormal.Location = New System.Drawing.Point(16, 33)
        Me.Rb_WorkNormal.Name = "Rb_WorkNormal"
        Me.Rb_WorkNormal.Size = New System.Drawing.Size(59, 16)
        Me.Rb_WorkNormal.TabIndex = 0
        Me.Rb_WorkNormal.Text = "Normal"
        Me.Rb_WorkNormal.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Rb_GroupCheckSum)
        Me.GroupBox5.Controls.Add(Me.Rb_GroupAdd)
        Me.GroupBox5.Controls.Add(Me.Rb_GroupCRC)
        Me.GroupBox5.Controls.Add(Me.Rb_GroupXor)
        Me.GroupBox5.Controls.Add(Me.Rb_GroupNone)
        Me.GroupBox5.Location = New System.Drawing.Point(128, 7)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(98, 117)
        Me.GroupBox5.TabIndex = 3
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Group Parity"
        '
        'Rb_GroupXor
        '
        Me.Rb_GroupXor.AutoSize = True
        Me.Rb_GroupXor.Location = New System.Drawing.Point(12, 37)
        Me.Rb_GroupXor.Name = "Rb_GroupXor"
        Me.Rb_GroupXor.Size = New System.Drawing.Size(41, 16)
        Me.Rb_GroupXor.TabIndex = 1
        Me.Rb_GroupXor.Text = "Xor"
        Me.Rb_GroupXor.UseVisualStyleBackColor = True
        '
        'Rb_GroupNone
        '
        Me.Rb_GroupNone.AutoSize = True
        Me.Rb_GroupNone.Location = New System.Drawing.Point(12, 19)
        Me.Rb_GroupNone.Name = "Rb_GroupNone"
        Me.Rb_GroupNone.Size = New System.Drawing.Size(47, 16)
        Me.Rb_GroupNone.TabIndex = 0
        Me.Rb_GroupNone.Text = "None"
        Me.Rb_GroupNone.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.ChkLocal)
        Me.TabPage2.Controls.Add(Me.ChkCapitalize)
        Me.TabPage2.Controls.Add(Me.ChkDelSpace)
        Me.TabPage2.Controls.Add(Me.ChkPersistent)
        Me.TabPage2.Controls.Add(Me.TxtRemoteHost)
        Me.TabPage2.Controls.Add(Me.TxtRemotePort)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(353, 159)
        Me.TabPage2.TabIndex = 2
        Me.TabPage2.Text = "TCP"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'ChkPersistent
        '
        Me.ChkPersistent.AutoSize = True
        Me.ChkPersistent.Location = New System.Drawing.Point(22, 119)
        Me.ChkPersistent.Name = "ChkPersistent"
        Me.ChkPersistent.Size = New System.Drawing.Size(84, 16)
        Me.ChkPersistent.TabIndex = 12
        Me.ChkPersistent.Text = "Persistent"
        Me.ChkPersistent.UseVisualStyleBackColor = True
        '
        'TxtRemoteHost
        '
        Me.TxtRemoteHost.Location = New System.Drawing.Point(88, 32)
        Me.TxtRemoteHost.MaxLength = 0
        Me.TxtRemoteHost.Name = "TxtRemoteHost"
        Me.TxtRemoteHost.Size = New System.Drawing.Size(248, 21)
        Me.TxtRemoteHost.TabIndex = 8
        Me.TxtRemoteHost.Text = "127.0.0.1"
        Me.TxtRemoteHost.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtRemotePort
        '
        Me.TxtRemotePort.Location = New System.Drawing.Point(88, 71)
        Me.TxtRemotePort.MaxLength = 15
        Me.TxtRemotePort.Name = "TxtRemotePort"
        Me.TxtRemotePort.Size = New System.Drawing.Size(74, 21)
        Me.TxtRemotePort.TabIndex = 8
        Me.TxtRemotePort.Text = "1024"
        Me.TxtRemotePort.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "RemoteHost"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 74)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 12)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "RemotePort"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(82, 206)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(17, 12)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "ms"
        '
        'ChkSound
        '
        Me.ChkSound.AutoSize = True
        Me.ChkSound.Location = New System.Drawing.Point(124, 206)
        Me.ChkSound.Name = "ChkSound"
        Me.ChkSound.Size = New System.Drawing.Size(54, 16)
        Me.ChkSound.TabIndex = 18
        Me.ChkSound.Text = "Sound"
        Me.ChkSound.UseVisualStyleBackColor = True
        '
        'BtCancel
        '
        Me.BtCancel.Location = New System.Drawing.Point(299, 204)
        Me.BtCancel.Name = "BtCancel"
        Me.BtCancel.Size = New System.Drawing.Size(64, 21)
        Me.BtCancel.TabIndex = 13
        Me.BtCancel.Text = "Cancel"
        Me.BtCancel.UseVisualStyleBackColor = True
        '
        'TxtDelay
        '
        Me.TxtDelay.Location = New System.Drawing.Point(42, 201)
        Me.TxtDelay.MaxLength = 4
        Me.TxtDelay.Name = "TxtDelay"
        Me.TxtDelay.Size = New System.Drawing.Size(40, 21)
        Me.TxtDelay.TabIndex = 17
        Me.TxtDelay.Text = "500"
        Me.TxtDelay.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(5, 206)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(35, 12)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Delay"
        '
        'BtOK
        '
        Me.BtOK.Location = New System.Drawing.Point(299, 231)
        Me.BtOK.Name = "BtOK"
        Me.BtOK.Size = New System.Drawing.Size(64, 21)
        Me.BtOK.TabIndex = 12
        Me.BtOK.Text = "OK"
        Me.BtOK.UseVisualStyleBackColor = True
        '
        'lab_LocalIP
        '
        Me.lab_LocalIP.Location = New System.Drawing.Point(162, 9)
        Me.lab_LocalIP.Name = "lab_LocalIP"
        Me.lab_LocalIP.Size = New System.Drawing.Size(165, 12)
        Me.lab_LocalIP.TabIndex = 16
        '
        'FrmSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(373, 258)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ChkSound)
        Me.Controls.Add(Me.BtCancel)
        Me.Controls.Add(Me.TxtDelay)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.BtOK)
        Me.Controls.Add(Me.lab_LocalIP)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FrmSetup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Setup"
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_EndCRLF As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_EndCR As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_EndNone As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_GroupCheckSum As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_GroupAdd As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_GroupCRC As System.Windows.Forms.RadioButton
    Friend WithEvents ChkLocal As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_DisplayHex As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_DisplayChar As System.Windows.Forms.RadioButton
    Friend WithEvents ChkCapitalize As System.Windows.Forms.CheckBox
    Friend WithEvents ChkDelSpace As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ChkRecordProtocols As System.Windows.Forms.CheckBox
    Friend WithEvents TxtInterval As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ChkRecordError As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_WorkMaster As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_WorkNormal As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_GroupXor As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_GroupNone As System.Windows.Forms.RadioButton
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents ChkPersistent As System.Windows.Forms.CheckBox
    Friend WithEvents TxtRemoteHost As System.Windows.Forms.TextBox
    Friend WithEvents TxtRemotePort As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ChkSound As System.Windows.Forms.CheckBox
    Friend WithEvents BtCancel As System.Windows.Forms.Button
    Friend WithEvents TxtDelay As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents BtOK As System.Windows.Forms.Button
    Friend WithEvents lab_LocalIP As System.Windows.Forms.Label
End Class
