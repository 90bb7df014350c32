<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Me.Timer_Master = New System.Windows.Forms.Timer(Me.components)
        Me.Menu_Tools = New System.Windows.Forms.ToolStripMenuItem()
        Me.Item_Parity = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.Item_Report = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.Item_Clear = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help = New System.Windows.Forms.ToolStripMenuItem()
        Me.Item_About = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.TsBt_Setup = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.TsBt_Connect = New System.Windows.Forms.ToolStripButton()
        Me.TsBt_Close = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.TsBt_Send = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.TsBt_Clear = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.TsBt_Exit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.Item_Send = New System.Windows.Forms.ToolStripMenuItem()
        Me.Timer_AutoConnect = New System.Windows.Forms.Timer(Me.components)
        Me.Item_Close = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.Menu_System = New System.Windows.Forms.ToolStripMenuItem()
        Me.Item_Setup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Item_Protocols = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.Item_Exit = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_View = New System.Windows.Forms.ToolStripMenuItem()
        Me.Item_Topmost = New System.Windows.Forms.ToolStripMenuItem()
        Me.Item_InsertSpace = New System.Windows.Forms.ToolStripMenuItem()
        Me.Item_DeleteSpace = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Operation = New System.Windows.Forms.ToolStripMenuItem()
        Me.Item_Connect = New System.Windows.Forms.ToolStripMenuItem()
        Me.TxtResult = New System.Windows.Forms.TextBox()
        Me.lblChar = New System.Windows.Forms.Label()
        Me.TxtData = New System.Windows.Forms.TextBox()
        Me.Timer_Receive = New System.Windows.Forms.Timer(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lab_Remote = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Ts_Remote = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lab_Status = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Ts_Status = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblHex = New System.Windows.Forms.Label()
        Me.ToolStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer_Master
        '
        Me.Timer_Master.Interval = 2000
        '
        'Menu_Tools
        '
        Me.Menu_Tools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Item_Parity, Me.ToolStripSeparator5, Me.Item_Report, Me.ToolStripSeparator6, Me.Item_Clear})
        Me.Menu_Tools.Name = "Menu_Tools"
        Me.Menu_Tools.Size = New System.Drawing.Size(52, 21)
        Me.Menu_Tools.Text = "Tools"
        '
        'Item_Parity
        '
        Me.Item_Parity.Name = "Item_Parity"
        Me.Item_Parity.Size = New System.Drawing.Size(116, 22)
        Me.Item_Parity.Text = "Parity"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(113, 6)
        '
        'Item_Report
        '
        Me.Item_Report.Name = "Item_Report"
        Me.Item_Report.Size = New System.Drawing.Size(116, 22)
        Me.Item_Report.Text = "Report"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(113, 6)
        '
        'Item_Clear
        '
        Me.Item_Clear.Name = "Item_Clear"
        Me.Item_Clear.Size = New System.Drawing.Size(116, 22)
        Me.Item_Clear.Text = "Clear"
        '
        'Menu_Help
        '
        Me.Menu_Help.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Item_About})
        Me.Menu_Help.Name = "Menu_Help"
        Me.Menu_Help.Size = New System.Drawing.Size(47, 21)
        Me.Menu_Help.Text = "Help"
        '
        'Item_About
        '
        Me.Item_About.Name = "Item_About"
        Me.Item_About.Size = New System.Drawing.Size(111, 22)
        Me.Item_About.Text = "About"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TsBt_Setup, Me.ToolStripSeparator8, Me.TsBt_Connect, Me.TsBt_Close, Me.ToolStripSeparator10, Me.TsBt_Send, Me.ToolStripSeparator9, Me.TsBt_Clear, Me.ToolStripSeparator13, Me.TsBt_Exit, Me.ToolStripSeparator12})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 25)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(397, 25)
        Me.ToolStrip1.TabIndex = 24
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'TsBt_Setup
        '
        Me.TsBt_Setup.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsBt_Setup.Image = CType(resources.GetObject("TsBt_Setup.Image"), System.Drawing.Image)
        Me.TsBt_Setup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsBt_Setup.Name = "TsBt_Setup"
        Me.TsBt_Setup.Size = New System.Drawing.Size(23, 22)
        Me.TsBt_Setup.Text = "Setup"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 25)
        '
        'TsBt_Connect
        '
        Me.TsBt_Connect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsBt_Connect.Image = CType(resources.GetObject("TsBt_Connect.Image"), System.Drawing.Image)
        Me.TsBt_Connect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsBt_Connect.Name = "TsBt_Connect"
        Me.TsBt_Connect.Size = New System.Drawing.Size(23, 22)
        Me.TsBt_Connect.Text = "Connect"
        '
        'TsBt_Close
        '
        Me.TsBt_Close.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsBt_Close.Enabled = False
        Me.TsBt_Close.Image = CType(resources.GetObject("TsBt_Close.Image"), System.Drawing.Image)
        Me.TsBt_Close.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsBt_Close.Name = "TsBt_Close"
        Me.TsBt_Close.Size = New System.Drawing.Size(23, 22)
        Me.TsBt_Close.Text = "Close"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 25)
        '
        'TsBt_Send
        '
        Me.TsBt_Send.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsBt_Send.Enabled = False
        Me.TsBt_Send.Image = CType(resources.GetObject("TsBt_Send.Image"), System.Drawing.Image)
        Me.TsBt_Send.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsBt_Send.Name = "TsBt_Send"
        Me.TsBt_Send.Size = New System.Drawing.Size(23, 22)
        Me.TsBt_Send.Text = "Send"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 25)
        '
        'TsBt_Clear
        '
        Me.TsBt_Clear.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsBt_Clear.Image = CType(resources.GetObject("TsBt_Clear.Image"), System.Drawing.Image)
        Me.TsBt_Clear.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsBt_Clear.Name = "TsBt_Clear"
        Me.TsBt_Clear.Size = New System.Drawing.Size(23, 22)
        Me.TsBt_Clear.Text = "Clear"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 25)
        '
        'TsBt_Exit
        '
        Me.TsBt_Exit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsBt_Exit.Image = CType(resources.GetObject("TsBt_Exit.Image"), System.Drawing.Image)
        Me.TsBt_Exit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsBt_Exit.Name = "TsBt_Exit"
        Me.TsBt_Exit.Size = New System.Drawing.Size(23, 22)
        Me.TsBt_Exit.Text = "Exit"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 25)
        '
        'Item_Send
        '
        Me.Item_Send.Enabled = False
        Me.Item_Send.Name = "Item_Send"
        Me.Item_Send.Size = New System.Drawing.Size(123, 22)
        Me.Item_Send.Text = "Send"
        '
        'Timer_AutoConnect
        '
        Me.Timer_AutoConnect.Interval = 1000
        '
        'Item_Close
        '
        Me.Item_Close.Enabled = False
        Me.Item_Close.Name = "Item_Close"
        Me.Item_Close.Size = New System.Drawing.Size(123, 22)
        Me.Item_Close.Text = "Close"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_System, Me.Menu_View, Me.Menu_Operation, Me.Menu_Tools, Me.Menu_Help})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(397, 25)
        Me.MenuStrip1.TabIndex = 23
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'Menu_System
        '
        Me.Menu_System.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Item_Setup, Me.ToolStripSeparator1, Me.Item_Protocols, Me.ToolStripSeparator2, Me.Item_Exit})
        Me.Menu_System.Name = "Menu_System"
        Me.Menu_System.Size = New System.Drawing.Size(61, 21)
        Me.Menu_System.Text = "System"
        '
        'Item_Setup
        '
        Me.Item_Setup.Name = "Item_Setup"
        Me.Item_Setup.Size = New System.Drawing.Size(131, 22)
        Me.Item_Setup.Text = "Setup"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(128, 6)
        '
        'Item_Protocols
        '
        Me.Item_Protocols.Name = "Item_Protocols"
        Me.Item_Protocols.Size = New System.Drawing.Size(131, 22)
        Me.Item_Protocols.Text = "Protocols"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(128, 6)
        '
        'Item_Exit
        '
        Me.Item_Exit.Name = "Item_Exit"
        Me.Item_Exit.Size = New System.Drawing.Size(131, 22)
        Me.Item_Exit.Text = "Exit"
        '
        'Menu_View
        '
        Me.Menu_View.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Item_Topmost, Me.Item_InsertSpace, Me.Item_DeleteSpace})
        Me.Menu_View.Name = "Menu_View"
        Me.Menu_View.Size = New System.Drawing.Size(47, 21)
        Me.Menu_View.Text = "View"
        '
        'Item_Topmost
        '
        Me.Item_Topmost.Name = "Item_Topmost"
        Me.Item_Topmost.Size = New System.Drawing.Size(152, 22)
        Me.Item_Topmost.Text = "TopMost"
        '
        'Item_InsertSpace
        '
        Me.Item_InsertSpace.Name = "Item_InsertSpace"
        Me.Item_InsertSpace.Size = New System.Drawing.Size(152, 22)
        Me.Item_InsertSpace.Text = "Insert Space"
        '
        'Item_DeleteSpace
        '
        Me.Item_DeleteSpace.Name = "Item_DeleteSpace"
        Me.Item_DeleteSpace.Size = New System.Drawing.Size(152, 22)
        Me.Item_DeleteSpace.Text = "Delete Space"
        '
        'Menu_Operation
        '
        Me.Menu_Operation.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Item_Connect, Me.Item_Close, Me.Item_Send})
        Me.Menu_Operation.Name = "Menu_Operation"
        Me.Menu_Operation.Size = New System.Drawing.Size(79, 21)
        Me.Menu_Operation.Text = "Operation"
        '
        'Item_Connect
        '
        Me.Item_Connect.Name = "Item_Connect"
        Me.Item_Connect.Size = New System.Drawing.Size(123, 22)
        Me.Item_Connect.Text = "Connect"
        '
        'TxtResult
        '
        Me.TxtResult.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TxtResult.ForeColor = System.Drawing.Color.Blue
        Me.TxtResult.Location = New System.Drawing.Point(10, 81)
        Me.TxtResult.Multiline = True
        Me.TxtResult.Name = "TxtResult"
        Me.TxtResult.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtResult.Size = New System.Drawing.Size(379, 217)
        Me.TxtResult.TabIndex = 21
        '
        'lblChar
        '
        Me.lblChar.AutoSize = True
        Me.lblChar.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblChar.Location = New System.Drawing.Point(8, 52)
        Me.lblChar.Name = "lblChar"
        Me.lblChar.Size = New System.Drawing.Size(40, 16)
        Me.lblChar.TabIndex = 20
        Me.lblChar.Text = "Char"
        Me.lblChar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtData
        '
        Me.TxtData.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TxtData.Location = New System.Drawing.Point(50, 46)
        Me.TxtData.Name = "TxtData"
        Me.TxtData.Size = New System.Drawing.Size(339, 26)
        Me.TxtData.TabIndex = 19
        '
        'Timer_Receive
        '
        Me.Timer_Receive.Interval = 1
        '
        'StatusStrip1
        '
        Me.StatusStrip1.AllowMerge = False
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lab_Remote, Me.Ts_Remote, Me.lab_Status, Me.Ts_Status})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 299)
        Me.StatusStrip1.Margin = New System.Windows.Forms.Padding(0, 0, 0, 20)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(397, 24)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 22
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lab_Remote
        '
        Me.lab_Remote.Name = "lab_Remote"
        Me.lab_Remote.Size = New System.Drawing.Size(56, 19)
        Me.lab_Remote.Text = "Remote:"
        '
        'Ts_Remote
        '
        Me.Ts_Remote.AutoSize = False
        Me.Ts_Remote.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.Ts_Remote.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.Ts_Remote.Name = "Ts_Remote"
        Me.Ts_Remote.Size = New System.Drawing.Size(130, 19)
        '
        'lab_Status
        '
        Me.lab_Status.Name = "lab_Status"
        Me.lab_Status.Size = New System.Drawing.Size(46, 19)
        Me.lab_Status.Text = "Status:"
        '
        'Ts_Status
        '
        Me.Ts_Status.AutoSize = False
        Me.Ts_Status.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.Ts_Status.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.Ts_Status.Name = "Ts_Status"
        Me.Ts_Status.Size = New System.Drawing.Size(148, 19)
        '
        'lblHex
        '
        Me.lblHex.AutoSize = True
        Me.lblHex.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblHex.Location = New System.Drawing.Point(17, 53)
        Me.lblHex.Name = "lblHex"
        Me.lblHex.Size = New System.Drawing.Size(32, 16)
        Me.lblHex.TabIndex = 18
        Me.lblHex.Text = "Hex"
        Me.lblHex.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FrmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(397, 323)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.TxtResult)
        Me.Controls.Add(Me.lblChar)
        Me.Controls.Add(Me.TxtData)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.lblHex)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "FrmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Communication Test on TCP"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Timer_Master As Timer
    Friend WithEvents Menu_Tools As ToolStripMenuItem
    Friend WithEvents Item_Parity As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents Item_Report As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents Item_Clear As ToolStripMenuItem
    Friend WithEvents Menu_Help As ToolStripMenuItem
    Friend WithEvents Item_About As ToolStripMenuItem
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents TsBt_Setup As ToolStripButton
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents TsBt_Connect As ToolStripButton
    Friend WithEvents TsBt_Close As ToolStripButton
    Friend WithEvents ToolStripSeparator10 As ToolStripSeparator
    Friend WithEvents TsBt_Send As ToolStripButton
    Friend WithEvents ToolStripSeparator9 As ToolStripSeparator
    Friend WithEvents TsBt_Clear As ToolStripButton
    Friend WithEvents ToolStripSeparator13 As ToolStripSeparator
    Friend WithEvents TsBt_Exit As ToolStripButton
    Friend WithEvents ToolStripSeparator12 As ToolStripSeparator
    Friend WithEvents Item_Send As ToolStripMenuItem
    Friend WithEvents Timer_AutoConnect As Timer
    Friend WithEvents Item_Close As ToolStripMenuItem
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents Menu_System As ToolStripMenuItem
    Friend WithEvents Item_Setup As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents Item_Protocols As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents Item_Exit As ToolStripMenuItem
    Friend WithEvents Menu_View As ToolStripMenuItem
    Friend WithEvents Item_Topmost As ToolStripMenuItem
    Friend WithEvents Item_InsertSpace As ToolStripMenuItem
    Friend WithEvents Item_DeleteSpace As ToolStripMenuItem
    Friend WithEvents Menu_Operation As ToolStripMenuItem
    Friend WithEvents Item_Connect As ToolStripMenuItem
    Friend WithEvents TxtResult As TextBox
    Friend WithEvents lblChar As Label
    Friend WithEvents TxtData As TextBox
    Friend WithEvents Timer_Receive As Timer
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents lab_Remote As ToolStripStatusLabel
    Friend WithEvents Ts_Remote As ToolStripStatusLabel
    Friend WithEvents lab_Status As ToolStripStatusLabel
    Friend WithEvents Ts_Status As ToolStripStatusLabel
    Friend WithEvents lblHex As Label
End Class
