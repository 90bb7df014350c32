<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmReport
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Dgv_Error = New System.Windows.Forms.DataGridView()
        Me.BtOK = New System.Windows.Forms.Button()
        Me.ofd = New System.Windows.Forms.OpenFileDialog()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.BtDeleteAll = New System.Windows.Forms.Button()
        Me.BtClearReport = New System.Windows.Forms.Button()
        Me.Dgv_Report = New System.Windows.Forms.DataGridView()
        CType(Me.Dgv_Error, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.Dgv_Report, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Dgv_Error
        '
        Me.Dgv_Error.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Dgv_Error.Location = New System.Drawing.Point(7, 5)
        Me.Dgv_Error.Name = "Dgv_Error"
        Me.Dgv_Error.RowTemplate.Height = 20
        Me.Dgv_Error.Size = New System.Drawing.Size(388, 120)
        Me.Dgv_Error.TabIndex = 8
        '
        'BtOK
        '
        Me.BtOK.Location = New System.Drawing.Point(311, 2)
        Me.BtOK.Name = "BtOK"
        Me.BtOK.Size = New System.Drawing.Size(78, 21)
        Me.BtOK.TabIndex = 0
        Me.BtOK.Text = "OK"
        Me.BtOK.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.BtOK)
        Me.Panel2.Controls.Add(Me.BtDeleteAll)
        Me.Panel2.Controls.Add(Me.BtClearReport)
        Me.Panel2.Location = New System.Drawing.Point(4, 177)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(390, 25)
        Me.Panel2.TabIndex = 9
        '
        'BtDeleteAll
        '
        Me.BtDeleteAll.Location = New System.Drawing.Point(4, 2)
        Me.BtDeleteAll.Name = "BtDeleteAll"
        Me.BtDeleteAll.Size = New System.Drawing.Size(91, 21)
        Me.BtDeleteAll.TabIndex = 5
        Me.BtDeleteAll.Text = "Delete All"
        Me.BtDeleteAll.UseVisualStyleBackColor = True
        '
        'BtClearReport
        '
        Me.BtClearReport.Location = New System.Drawing.Point(150, 2)
        Me.BtClearReport.Name = "BtClearReport"
        Me.BtClearReport.Size = New System.Drawing.Size(91, 21)
        Me.BtClearReport.TabIndex = 1
        Me.BtClearReport.Text = "Clear Report"
        Me.BtClearReport.UseVisualStyleBackColor = True
        '
        'Dgv_Report
        '
        Me.Dgv_Report.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Dgv_Report.Location = New System.Drawing.Point(7, 131)
        Me.Dgv_Report.Name = "Dgv_Report"
        Me.Dgv_Report.RowTemplate.Height = 20
        Me.Dgv_Report.Size = New System.Drawing.Size(388, 40)
        Me.Dgv_Report.TabIndex = 10
        '
        'FrmReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(399, 206)
        Me.Controls.Add(Me.Dgv_Error)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Dgv_Report)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FrmReport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Error Records"
        CType(Me.Dgv_Error, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        CType(Me.Dgv_Report, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Dgv_Error As Windows.Forms.DataGridView
    Friend WithEvents BtOK As Windows.Forms.Button
    Friend WithEvents ofd As Windows.Forms.OpenFileDialog
    Friend WithEvents Panel2 As Windows.Forms.Panel
    Friend WithEvents BtDeleteAll As Windows.Forms.Button
    Friend WithEvents BtClearReport As Windows.Forms.Button
    Friend WithEvents Dgv_Report As Windows.Forms.DataGridView
End Class
