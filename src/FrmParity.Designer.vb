<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmParity
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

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
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.BtSplit = New System.Windows.Forms.Button()
        Me.ChkMain = New System.Windows.Forms.CheckBox()
        Me.BtClearString = New System.Windows.Forms.Button()
        Me.BtTransform = New System.Windows.Forms.Button()
        Me.Rb_Unicode_Little = New System.Windows.Forms.RadioButton()
        Me.Rb_Unicode_Big = New System.Windows.Forms.RadioButton()
        Me.Rb_ASCII = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TxtResult = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.BtClose = New System.Windows.Forms.Button()
        Me.BtClearHex = New System.Windows.Forms.Button()
        Me.TxtString = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Rb_Length = New System.Windows.Forms.RadioButton()
        Me.Rb_CheckSum = New System.Windows.Forms.RadioButton()
        Me.Rb_CRC = New System.Windows.Forms.RadioButton()
        Me.Rb_Add = New System.Windows.Forms.RadioButton()
        Me.Rb_Xor = New System.Windows.Forms.RadioButton()
        Me.BtCalculate = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TxtHex = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtSplit
        '
        Me.BtSplit.Location = New System.Drawing.Point(433, 9)
        Me.BtSplit.Name = "BtSplit"
        Me.BtSplit.Size = New System.Drawing.Size(68, 21)
        Me.BtSplit.TabIndex = 31
        Me.BtSplit.Text = "Split"
        Me.BtSplit.UseVisualStyleBackColor = True
        '
        'ChkMain
        '
        Me.ChkMain.AutoSize = True
        Me.ChkMain.Location = New System.Drawing.Point(433, 110)
        Me.ChkMain.Name = "ChkMain"
        Me.ChkMain.Size = New System.Drawing.Size(72, 16)
        Me.ChkMain.TabIndex = 30
        Me.ChkMain.Text = "MainData"
        Me.ChkMain.UseVisualStyleBackColor = True
        '
        'BtClearString
        '
        Me.BtClearString.Location = New System.Drawing.Point(358, 169)
        Me.BtClearString.Name = "BtClearString"
        Me.BtClearString.Size = New System.Drawing.Size(68, 21)
        Me.BtClearString.TabIndex = 29
        Me.BtClearString.Text = "Clear"
        Me.BtClearString.UseVisualStyleBackColor = True
        '
        'BtTransform
        '
        Me.BtTransform.Location = New System.Drawing.Point(433, 132)
        Me.BtTransform.Name = "BtTransform"
        Me.BtTransform.Size = New System.Drawing.Size(68, 21)
        Me.BtTransform.TabIndex = 22
        Me.BtTransform.Text = "Transform"
        Me.BtTransform.UseVisualStyleBackColor = True
        '
        'Rb_Unicode_Little
        '
        Me.Rb_Unicode_Little.AutoSize = True
        Me.Rb_Unicode_Little.Location = New System.Drawing.Point(280, 25)
        Me.Rb_Unicode_Little.Name = "Rb_Unicode_Little"
        Me.Rb_Unicode_Little.Size = New System.Drawing.Size(113, 16)
        Me.Rb_Unicode_Little.TabIndex = 2
        Me.Rb_Unicode_Little.Text = "Unicode(Little)"
        Me.Rb_Unicode_Little.UseVisualStyleBackColor = True
        '
        'Rb_Unicode_Big
        '
        Me.Rb_Unicode_Big.AutoSize = True
        Me.Rb_Unicode_Big.Location = New System.Drawing.Point(129, 22)
        Me.Rb_Unicode_Big.Name = "Rb_Unicode_Big"
        Me.Rb_Unicode_Big.Size = New System.Drawing.Size(95, 16)
        Me.Rb_Unicode_Big.TabIndex = 1
        Me.Rb_Unicode_Big.Text = "Unicode(Big)"
        Me.Rb_Unicode_Big.UseVisualStyleBackColor = True
        '
        'Rb_ASCII
        '
        Me.Rb_ASCII.AutoSize = True
        Me.Rb_ASCII.Checked = True
        Me.Rb_ASCII.Location = New System.Drawing.Point(18, 22)
        Me.Rb_ASCII.Name = "Rb_ASCII"
        Me.Rb_ASCII.Size = New System.Drawing.Size(53, 16)
        Me.Rb_ASCII.TabIndex = 0
        Me.Rb_ASCII.TabStop = True
        Me.Rb_ASCII.Text = "ASCII"
        Me.Rb_ASCII.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Rb_Unicode_Little)
        Me.GroupBox2.Controls.Add(Me.Rb_Unicode_Big)
        Me.GroupBox2.Controls.Add(Me.Rb_ASCII)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 100)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(420, 54)
        Me.GroupBox2.TabIndex = 28
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Transform between String and HexChars"
        '
        'TxtResult
        '
        Me.TxtResult.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TxtResult.Location = New System.Drawing.Point(369, 63)
        Me.TxtResult.Name = "TxtResult"
        Me.TxtResult.Size = New System.Drawing.Size(56, 26)
        Me.TxtResult.TabIndex = 27
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.Location = New System.Drawing.Point(371, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 16)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "Result"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BtClose
        '
        Me.BtClose.Location = New System.Drawing.Point(433, 169)
        Me.BtClose.Name = "BtClose"
        Me.BtClose.Size = New System.Drawing.Size(68, 21)
        Me.BtClose.TabIndex = 25
        Me.BtClose.Text = "Close"
        Me.BtClose.UseVisualStyleBackColor = True
        '
        'BtClearHex
        '
        Me.BtClearHex.Location = New System.Drawing.Point(358, 9)
        Me.BtClearHex.Name = "BtClearHex"
        Me.BtClearHex.Size = New System.Drawing.Size(68, 21)
        Me.BtClearHex.TabIndex = 24
        Me.BtClearHex.Text = "Clear"
        Me.BtClearHex.UseVisualStyleBackColor = True
        '
        'TxtString
        '
        Me.TxtString.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TxtString.Location = New System.Drawing.Point(45, 164)
        Me.TxtString.Name = "TxtString"
        Me.TxtString.Size = New System.Drawing.Size(299, 26)
        Me.TxtString.TabIndex = 18
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 170)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 16)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "Char"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Rb_Length
        '
        Me.Rb_Length.AutoSize = True
        Me.Rb_Length.Location = New System.Drawing.Point(280, 24)
        Me.Rb_Length.Name = "Rb_Length"
        Me.Rb_Length.Size = New System.Drawing.Size(59, 16)
        Me.Rb_Length.TabIndex = 4
        Me.Rb_Length.Text = "Length"
        Me.Rb_Length.UseVisualStyleBackColor = True
        '
        'Rb_CheckSum
        '
        Me.Rb_CheckSum.AutoSize = True
        Me.Rb_CheckSum.Location = New System.Drawing.Point(159, 24)
        Me.Rb_CheckSum.Name = "Rb_CheckSum"
        Me.Rb_CheckSum.Size = New System.Drawing.Size(113, 16)
        Me.Rb_CheckSum.TabIndex = 3
        Me.Rb_CheckSum.Text = "TCP/IP CheckSum"
        Me.Rb_CheckSum.UseVisualStyleBackColor = True
        '
        'Rb_CRC
        '
        Me.Rb_CRC.AutoSize = True
        Me.Rb_CRC.Location = New System.Drawing.Point(112, 24)
        Me.Rb_CRC.Name = "Rb_CRC"
        Me.Rb_CRC.Size = New System.Drawing.Size(41, 16)
        Me.Rb_CRC.TabIndex = 2
        Me.Rb_CRC.Text = "CRC"
        Me.Rb_CRC.UseVisualStyleBackColor = True
        '
        'Rb_Add
        '
        Me.Rb_Add.AutoSize = True
        Me.Rb_Add.Location = New System.Drawing.Point(64, 24)
        Me.Rb_Add.Name = "Rb_Add"
        Me.Rb_Add.Size = New System.Drawing.Size(41, 16)
        Me.Rb_Add.TabIndex = 1
        Me.Rb_Add.Text = "Add"
        Me.Rb_Add.UseVisualStyleBackColor = True
        '
        'Rb_Xor
        '
        Me.Rb_Xor.AutoSize = True
        Me.Rb_Xor.Checked = True
        Me.Rb_Xor.Location = New System.Drawing.Point(18, 24)
        Me.Rb_Xor.Name = "Rb_Xor"
        Me.Rb_Xor.Size = New System.Drawing.Size(41, 16)
        Me.Rb_Xor.TabIndex = 0
        Me.Rb_Xor.TabStop = True
        Me.Rb_Xor.Text = "Xor"
        Me.Rb_Xor.UseVisualStyleBackColor = True
        '
        'BtCalculate
        '
        Me.BtCalculate.Location = New System.Drawing.Point(433, 68)
        Me.BtCalculate.Name = "BtCalculate"
        Me.BtCalculate.Size = New System.Drawing.Size(68, 21)
        Me.BtCalculate.TabIndex = 20
        Me.BtCalculate.Text = "Calculate"
        Me.BtCalculate.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Rb_Length)
        Me.GroupBox1.Controls.Add(Me.Rb_CheckSum)
        Me.GroupBox1.Controls.Add(Me.Rb_CRC)
        Me.GroupBox1.Controls.Add(Me.Rb_Add)
        Me.GroupBox1.Controls.Add(Me.Rb_Xor)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 35)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(356, 54)
        Me.GroupBox1.TabIndex = 23
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Parity and Length"
        '
        'TxtHex
        '
        Me.TxtHex.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TxtHex.Location = New System.Drawing.Point(45, 3)
        Me.TxtHex.Name = "TxtHex"
        Me.TxtHex.Size = New System.Drawing.Size(299, 26)
        Me.TxtHex.TabIndex = 17
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 16)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Hex"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FrmParity
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(509, 193)
        Me.Controls.Add(Me.BtSplit)
        Me.Controls.Add(Me.ChkMain)
        Me.Controls.Add(Me.BtClearString)
        Me.Controls.Add(Me.BtTransform)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.TxtResult)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.BtClose)
        Me.Controls.Add(Me.BtClearHex)
        Me.Controls.Add(Me.TxtString)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.BtCalculate)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TxtHex)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FrmParity"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Parity and Length"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BtSplit As System.Windows.Forms.Button
    Friend WithEvents ChkMain As System.Windows.Forms.CheckBox
    Friend WithEvents BtClearString As System.Windows.Forms.Button
    Friend WithEvents BtTransform As System.Windows.Forms.Button
    Friend WithEvents Rb_Unicode_Little As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Unicode_Big As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_ASCII As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TxtResult As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BtClose As System.Windows.Forms.Button
    Friend WithEvents BtClearHex As System.Windows.Forms.Button
    Friend WithEvents TxtString As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Rb_Length As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_CheckSum As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_CRC As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Add As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Xor As System.Windows.Forms.RadioButton
    Friend WithEvents BtCalculate As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TxtHex As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
