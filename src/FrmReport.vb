''' <summary>
''' Shows two grids filled from an Access database: the error records from RecordError ordered by
''' ID, and the summary row from TestReport. On load, each table is fetched through its own
''' ADO_NET_ACCESS object and bound to its grid through a BindingSource. Each grid is then locked
''' against resizing and adding rows, its headers are renamed and its column widths are set by
''' position. LoadTestReport then overwrites the first report row with counts held outside this
''' class, writes it back and reloads it. The delete and clear buttons ask first, write through the
''' same object that filled the table, then reload and reformat. If a query returns no tables, the
''' adapter's error is shown and the whole program ends.
''' </summary>
Public Class FrmReport
    ' error
    Private ReadOnly strQuery_Error As String = "SELECT * FROM RecordError ORDER BY [ID]"
    ''' <summary>
    ''' The error table's adapter object, which BtDeleteAll_Click also writes through, so it must be
    ''' the instance that filled the grid.
    ''' </summary>
    Dim MyData_Error As ADO_NET_ACCESS
    Dim Bs_Error As BindingSource = New BindingSource
    ' report
    Private ReadOnly strQuery_Report As String = "SELECT * FROM TestReport"
    Dim MyData_Report As ADO_NET_ACCESS
    ''' <summary>
    ''' LoadTestReport and BtClearReport_Click edit this table in place and expect a row 0 to exist.
    ''' </summary>
    Dim Dt_Report As DataTable
    Dim Bs_Report As BindingSource = New BindingSource

    ' ERROR
    Private Sub RefreshData_Error()
        ' Retrieve data table from DB
        MyData_Error = New ADO_NET_ACCESS(strDataPath, strQuery_Error, AccessVersion.Version_2010)
        ' Zero tables means the read failed, and End then stops the whole application, not just
        ' this form.
        If MyData_Error.nTables = 0 Then
            MessageBox.Show(MyData_Error.ErrorAdapter, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
        End If
        'Bind dtb to DataGrid
        Bs_Error.DataSource = MyData_Error.dt
        Dgv_Error.DataSource = Bs_Error
    End Sub

    ''' <summary>
    ''' These are properties of the control itself, so they are set once at load and not again after
    ''' a reload.
    ''' </summary>
    Private Sub Debug_Disable(ByRef dgv As DataGridView)
        With dgv
            'Prevent user mouse act
            .AllowUserToResizeRows = False
            .AllowUserToResizeColumns = False
            'Prevent user add row
            .AllowUserToAddRows = False
            'Prevent User Resize HeaderHeight
            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            'Prevent User Resize HeaderWidth
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        End With
    End Sub

    Private Sub Format_DGV_Error()
        'Center Cell
        Dgv_Error.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Dgv_Error.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        'Rename Column Header
        With Dgv_Error
            ' Columns are looked up by field name, so these lines fail if the table's fields are
            ' renamed.
            .Columns("TickCount1").HeaderText = "TickCount"
            .Columns("Time1").HeaderText = "Time"
            .Columns("Data1").HeaderText = "Data"
        End With
    End Sub

    Private Sub SetParameters_DGV_Error()
        Dgv_Error.RowHeadersWidth = 30
        Dgv_Error.ColumnHeadersHeight = 20
        ' Widths are set by index, so they follow the column order that SELECT * returns.
        Dgv_Error.Columns(0).Width = 36
        Dgv_Error.Columns(1).Width = 83
        Dgv_Error.Columns(2).Width = 63
        Dgv_Error.Columns(3).Width = 157
    End Sub

    'REPORT
    Private Sub RefreshData_Report()
        ' Retrieve data table from DB
        MyData_Report = New ADO_NET_ACCESS(strDataPath, strQuery_Report, AccessVersion.Version_2010)
        If MyData_Report.nTables = 0 Then
            MessageBox.Show(MyData_Report.ErrorAdapter, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
        End If
        ' Kept in a field so later edits go into the same table that MyData_Report writes back.
        Dt_Report = MyData_Report.dt
        ' Bind dtb to DataGrid
        Bs_Report.DataSource = Dt_Report
        Dgv_Report.DataSource = Bs_Report
    End Sub

    Private Sub Format_DGV_Report()
        'Center Cell
        Dgv_Report.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Dgv_Report.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        'Rename Column Header
        With Dgv_Report
            .Columns("nTotal").HeaderText = "Total"
            .Columns("nRight").HeaderText = "Right"
            .Columns("nWrong").HeaderText = "Wrong"
            .Columns("nNoResponse").HeaderText = "NoResponse"
        End With
    End Sub

    Private Sub SetParameters_DGV_Report()
        Dgv_Report.RowHeadersWidth = 30
        Dgv_Report.ColumnHeadersHeight = 20
        Dgv_Report.Columns(0).Width = 80
        Dgv_Report.Columns(1).Width = 65
        Dgv_Report.Columns(2).Width = 60
        Dgv_Report.Columns(3).Width = 78
        Dgv_Report.Columns(4).Width = 72
    End Sub

    ' ERROR
    Private Sub FrmReport_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Set icon for form
        Me.Icon = My.Resources.Network
        ' LOCATE POINT
        Me.Location = GetPoint()
        ' Error Data Load
        RefreshData_Error()
        Debug_Disable(Dgv_Error)
        Format_DGV_Error()
        SetParameters_DGV_Error()
        LoadTestReport()
    End Sub

    Private Sub FrmReport_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' Runs on every show and hide; clearing CurrentCell leaves the report grid with no
        ' selected cell.
        DisplayLastRow(Dgv_Error)
        Dgv_Report.CurrentCell = Nothing
    End Sub

    Private Sub BtDeleteAll_Click(sender As Object, e As EventArgs) Handles BtDeleteAll.Click
        Dim v = MessageBox.Show("Are you sure?", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If v = DialogResult.No Then Exit Sub
        MyData_Error.DeleteAll()
        ' A result of -1 is taken as a failed write, and the grid then keeps its earlier binding.
        If MyData_Error.WriteData() = -1 Then
            MessageBox.Show(MyData_Error.ErrorWrite, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' Binding the new table makes the grid's columns again, so their names and widths are set
        ' again too.
        RefreshData_Error()
        Format_DGV_Error()
        SetParameters_DGV_Error()
    End Sub

    'REPORT
    Private Sub LoadTestReport()
        RefreshData_Report()
        Debug_Disable(Dgv_Report)
        Format_DGV_Report()
        ' Disabled so the user cannot edit or select the summary row.
        Dgv_Report.Enabled = False
        SetParameters_DGV_Report()
        ' With no records, nothing is written, and the division below is never reached with a zero
        ' total.
        If nRecordTotal = 0 Then
            Exit Sub
        End If
        Dt_Report.Rows(0)("nTotal") = nRecordTotal
        Dt_Report.Rows(0)("nRight") = nRecordRight
        Dt_Report.Rows(0)("nWrong") = nRecordError
        ' The remainder counts as no response: a total of 10 with 6 right and 3 wrong gives 1.
        Dt_Report.Rows(0)("nNoResponse") = nRecordTotal - nRecordRight - nRecordError
        ' The / operator gives a fractional result, so 6 / 10 becomes 0.6, which "P2" shows as
        ' 60.00% in an English culture.
        Dim result As Decimal = (nRecordRight / nRecordTotal)
        Dt_Report.Rows(0)("Ratio") = result.ToString("P2")
        If MyData_Report.WriteData() = -1 Then
            MessageBox.Show(MyData_Report.ErrorWrite, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' Reload after the write so the grid shows the stored values, with its column names and
        ' widths set again.
        RefreshData_Report()
        Format_DGV_Report()
        SetParameters_DGV_Report()
        ' An empty end time is replaced by the current time in 24-hour H:mm:ss form.
        If strEndTime = "" Then
            Me.Text = "Error Records (test from " & strStartTime & " to " & Now.ToString("H:mm:ss") & ")"
        Else
            Me.Text = "Error Records (test from " & strStartTime & " to " & strEndTime & ")"
        End If
    End Sub

    Private Sub BtClearReport_Click(sender As Object, e As EventArgs) Handles BtClearReport.Click
        Dim v = MessageBox.Show("Are you sure?", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If v = DialogResult.No Then Exit Sub
        Dt_Report.Rows(0)("nTotal") = 0
        Dt_Report.Rows(0)("nRight") = 0
        Dt_Report.Rows(0)("nWrong") = 0
        Dt_Report.Rows(0)("nNoResponse") = 0
        ' Ratio holds text, so it is reset to a bare "%" rather than a number.
        Dt_Report.Rows(0)("Ratio") = "%"
        If MyData_Report.WriteData() = -1 Then
            MessageBox.Show(MyData_Report.ErrorWrite, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        RefreshData_Report()
        Format_DGV_Report()
        SetParameters_DGV_Report()
        ' Rebinding can select a cell again, so the selection is cleared afterwards.
        Dgv_Report.CurrentCell = Nothing
    End Sub

    Private Sub BtOK_Click(sender As Object, e As EventArgs) Handles BtOK.Click
        Me.Close()
    End Sub

End Class
