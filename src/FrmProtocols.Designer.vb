<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmProtocols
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.BtTest = New System.Windows.Forms.Button()
        Me.BtDeleteSpace = New System.Windows.Forms.Button()
        Me.BtFormat = New System.Windows.Forms.Button()
        Me.BtInsertSpace = New System.Windows.Forms.Button()
        Me.BtOK = New System.Windows.Forms.Button()
        Me.Dgv = New System.Windows.Forms.DataGridView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.RbDec = New System.Windows.Forms.RadioButton()
        Me.RbHex = New System.Windows.Forms.RadioButton()
        Me.BtDeleteAll = New System.Windows.Forms.Button()
        Me.BtNormal = New System.Windows.Forms.Button()
        Me.BtEnlarge = New System.Windows.Forms.Button()
        Me.TxtProtocol = New System.Windows.Forms.TextBox()
        Me.lblMark = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        CType(Me.Dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.BtTest)
        Me.Panel1.Controls.Add(Me.BtDeleteSpace)
        Me.Panel1.Controls.Add(Me.BtFormat)
        Me.Panel1.Controls.Add(Me.BtInsertSpace)
        Me.Panel1.Controls.Add(Me.BtOK)
        Me.Panel1.Location = New System.Drawing.Point(7, 185)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(443, 25)
        Me.Panel1.TabIndex = 10
        '
        'BtTest
        '
        Me.BtTest.Location = New System.Drawing.Point(203, 2)
        Me.BtTest.Name = "BtTest"
        Me.BtTest.Size = New System.Drawing.Size(69, 21)
        Me.BtTest.TabIndex = 11
        Me.BtTest.Text = "Test"
        Me.BtTest.UseVisualStyleBackColor = True
        '
        'BtDeleteSpace
        '
        Me.BtDeleteSpace.Location = New System.Drawing.Point(103, 2)
        Me.BtDeleteSpace.Name = "BtDeleteSpace"
        Me.BtDeleteSpace.Size = New System.Drawing.Size(92, 21)
        Me.BtDeleteSpace.TabIndex = 10
        Me.BtDeleteSpace.Text = "Delete Space"
        Me.BtDeleteSpace.UseVisualStyleBackColor = True
        '
        'BtFormat
        '
        Me.BtFormat.Location = New System.Drawing.Point(288, 2)
        Me.BtFormat.Name = "BtFormat"
        Me.BtFormat.Size = New System.Drawing.Size(69, 21)
        Me.BtFormat.TabIndex = 2
        Me.BtFormat.Text = "Format"
        Me.BtFormat.UseVisualStyleBackColor = True
        '
        'BtInsertSpace
        '
        Me.BtInsertSpace.Location = New System.Drawing.Point(3, 2)
        Me.BtInsertSpace.Name = "BtInsertSpace"
        Me.BtInsertSpace.Size = New System.Drawing.Size(92, 21)
        Me.BtInsertSpace.TabIndex = 9
        Me.BtInsertSpace.Text = "Insert Space"
        Me.BtInsertSpace.UseVisualStyleBackColor = True
        '
        'BtOK
        '
        Me.BtOK.Location = New System.Drawing.Point(373, 2)
        Me.BtOK.Name = "BtOK"
        Me.BtOK.Size = New System.Drawing.Size(69, 21)
        Me.BtOK.TabIndex = 0
        Me.BtOK.Text = "OK"
        Me.BtOK.UseVisualStyleBackColor = True
        '
        'Dgv
        '
        Me.Dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Dgv.Location = New System.Drawing.Point(7, 32)
        Me.Dgv.Name = "Dgv"
        Me.Dgv.RowTemplate.Height = 20
        Me.Dgv.Size = New System.Drawing.Size(445, 120)
        Me.Dgv.TabIndex = 9
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.RbDec)
        Me.Panel2.Controls.Add(Me.RbHex)
        Me.Panel2.Controls.Add(Me.BtDeleteAll)
        Me.Panel2.Controls.Add(Me.BtNormal)
        Me.Panel2.Controls.Add(Me.BtEnlarge)
        Me.Panel2.Location = New System.Drawing.Point(6, 1)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(443, 25)
        Me.Panel2.TabIndex = 11
        '
        'RbDec
        '
        Me.RbDec.AutoSize = True
        Me.RbDec.Location = New System.Drawing.Point(374, 4)
        Me.RbDec.Name = "RbDec"
        Me.RbDec.Size = New System.Drawing.Size(47, 16)
        Me.RbDec.TabIndex = 8
        Me.RbDec.TabStop = True
        Me.RbDec.Text = "DEC*"
        Me.RbDec.UseVisualStyleBackColor = True
        '
        'RbHex
        '
        Me.RbHex.AutoSize = True
        Me.RbHex.Location = New System.Drawing.Point(325, 4)
        Me.RbHex.Name = "RbHex"
        Me.RbHex.Size = New System.Drawing.Size(47, 16)
        Me.RbHex.TabIndex = 7
        Me.RbHex.TabStop = True
        Me.RbHex.Text = "HEX*"
        Me.RbHex.UseVisualStyleBackColor = True
        '
        'BtDeleteAll
        '
        Me.BtDeleteAll.Location = New System.Drawing.Point(180, 2)
        Me.BtDeleteAll.Name = "BtDeleteAll"
        Me.BtDeleteAll.Size = New System.Drawing.Size(78, 21)
        Me.BtDeleteAll.TabIndex = 5
        Me.BtDeleteAll.Text = "Delete All"
        Me.BtDeleteAll.UseVisualStyleBackColor = True
        '
        'BtNormal
        '
        Me.BtNormal.Location = New System.Drawing.Point(87, 1)
        Me.BtNormal.Name = "BtNormal"
        Me.BtNormal.Size = New System.Drawing.Size(78, 21)
        Me.BtNormal.TabIndex = 1
        Me.BtNormal.Text = "Normal"
        Me.BtNormal.UseVisualStyleBackColor = True
        '
        'BtEnlarge
        '
        Me.BtEnlarge.Location = New System.Drawing.Point(3, 2)
        Me.BtEnlarge.Name = "BtEnlarge"
        Me.BtEnlarge.Size = New System.Drawing.Size(78, 21)
        Me.BtEnlarge.TabIndex = 0
        Me.BtEnlarge.Text = "Enlarge"
        Me.BtEnlarge.UseVisualStyleBackColor = True
        '
        'TxtProtocol
        '
        Me.TxtProtocol.Location = New System.Drawing.Point(61, 159)
        Me.TxtProtocol.Name = "TxtProtocol"
        Me.TxtProtocol.Size = New System.Drawing.Size(389, 21)
        Me.TxtProtocol.TabIndex = 13
        '
        'lblMark
        '
        Me.lblMark.AutoSize = True
        Me.lblMark.Location = New System.Drawing.Point(6, 164)
        Me.lblMark.Name = "lblMark"
        Me.lblMark.Size = New System.Drawing.Size(53, 12)
        Me.lblMark.TabIndex = 12
        Me.lblMark.Text = "Protocol"
        Me.lblMark.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FrmProtocols
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(458, 211)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Dgv)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.TxtProtocol)
        Me.Controls.Add(Me.lblMark)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FrmProtocols"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Protocols Management"
        Me.Panel1.ResumeLayout(False)
        CType(Me.Dgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As Panel
    Friend WithEvents BtTest As Button
    Friend WithEvents BtDeleteSpace As Button
    Friend WithEvents BtFormat As Button
    Friend WithEvents BtInsertSpace As Button
    Friend WithEvents BtOK As Button
    Friend WithEvents Dgv As DataGridView
    Friend WithEvents Panel2 As Panel
    Friend WithEvents RbDec As RadioButton
    Friend WithEvents RbHex As RadioButton
    Friend WithEvents BtDeleteAll As Button
    Friend WithEvents BtNormal As Button
    Friend WithEvents BtEnlarge As Button
    Friend WithEvents TxtProtocol As TextBox
    Friend WithEvents lblMark As Label
End Class
