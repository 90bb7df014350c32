''' <summary>
''' Lets the user view and edit one table of protocol strings in a data grid. The table is
''' Protocols_Char or Protocols_Hex, picked by the current display mode. Load builds the query,
''' RefreshData binds the grid through Bs, and the layout routines size it. Edits set bDataChanged
''' through Bs.ListChanged, and SaveChanges writes them back when a row is validated, when the form
''' closes and after the ID buttons. A text box below the grid holds one protocol for spacing and
''' test-package tools, and SetButtonStatus keeps those buttons in step with its content.
''' </summary>
Public Class FrmProtocols
    ''' <summary>
    ''' Set by Bs_ListChanged and the ID buttons, and cleared only after a successful write, so
    ''' SaveChanges skips the write when nothing is pending.
    ''' </summary>
    Private bDataChanged As Boolean = False
    Private debugEnable As Boolean = False
    ''' <summary>
    ''' Also holds a count taken from the data layer on each load.
    ''' </summary>
    Private nDisplayRows As Integer = 5
    Private strQuery As String
    Private myData As ADO_NET_ACCESS
    Private dt As DataTable
    Private nRecords As Integer

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private WithEvents Bs As New BindingSource

    ''' <summary>
    ''' Each call builds a new data object and rebinds the grid, so any unsaved changes held by the
    ''' previous object are dropped. If no table comes back, the error is shown and End stops the
    ''' whole application, not just this form.
    ''' </summary>
    Private Sub RefreshData()
        myData = New ADO_NET_ACCESS(Main.strDataPath,
                                         strQuery,
                                         AccessVersion.Version_2010)
        If myData.nTables = 0 Then
            MessageBox.Show(myData.ErrorAdapter, Text,
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
        End If

        ' dt and the grid's binding source both point at the same table, so BtFormat's edits on dt
        ' show in the grid.
        dt = myData.dt
        nRecords = myData.nRecords

        Bs.DataSource = myData.dt
        Dgv.DataSource = Bs
    End Sub

    Private Sub SaveChanges()
        ' A failed write leaves bDataChanged True, so the next row validation or the form closing
        ' tries again.
        If bDataChanged Then
            If myData.WriteData = -1 Then
                MessageBox.Show(myData.ErrorWrite, Text,
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                bDataChanged = False
            End If
        End If
    End Sub

    Private Sub Debug_Enable()
        With Dgv
            .AllowUserToResizeRows = True
            .AllowUserToResizeColumns = True
            .ColumnHeadersHeightSizeMode =
                DataGridViewColumnHeadersHeightSizeMode.EnableResizing
            .RowHeadersWidthSizeMode =
                DataGridViewRowHeadersWidthSizeMode.EnableResizing
        End With
        ' While this flag is True, SetDGV_Parameters leaves the user-resized layout alone.
        debugEnable = True
    End Sub

    Private Sub Debug_Disable()
        With Dgv
            .AllowUserToResizeRows = False
            .AllowUserToResizeColumns = False
            .ColumnHeadersHeightSizeMode =
                DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            .RowHeadersWidthSizeMode =
                DataGridViewRowHeadersWidthSizeMode.DisableResizing
        End With
    End Sub

    Private Sub Format_DGV()
        Dgv.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Dgv.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
    End Sub

    Private Sub SetDGV_Parameters()
        ' Fixed widths assume the query returns ID, Master, Slave and Description in that order.
        If debugEnable Then Exit Sub

        Dgv.RowHeadersWidth = 30
        Dgv.ColumnHeadersHeight = 20

        'Column ID:
        Dgv.Columns(0).Width = 31
        'Column Master:
        Dgv.Columns(1).Width = 146
        'Column Slave:
        Dgv.Columns(2).Width = 138
        'Column Description:
        Dgv.Columns(3).Width = 81
    End Sub

    Private Sub FrmProtocols_Load(sender As Object, e As EventArgs) Handles Me.Load
        Icon = My.Resources.Network
        ' Main.GetPoint supplies the form's position.
        Location = Main.GetPoint
        If Main.bAsteriskHex Then
            RbHex.Checked = True
        Else
            RbDec.Checked = True
        End If

        ' Any mode other than CharMode uses the hex table.
        If Main.nDisplayMode = CommonParity.DisplayMode.CharMode Then
            Main.strProtocolsName = "Protocols_Char"
            Text = "Char Protocols Management"
        Else
            Main.strProtocolsName = "Protocols_Hex"
            Text = "Hex Protocols Management"
        End If
        strQuery = "SELECT * FROM " & Main.strProtocolsName & " ORDER BY [ID]"

        ' The grid must be bound before the column widths are set, because SetDGV_Parameters
        ' indexes Columns(0) to Columns(3).
        RefreshData()
        Debug_Disable()
        Format_DGV()
        SetDGV_Parameters()
        SetButtonStatus()

    End Sub

    Private Sub FrmProtocols_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        SaveChanges()
    End Sub

    Private Sub FrmProtocols_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        'Display the last row when visible with mouse wheel:
        Main.DisplayLastRow(Dgv)
    End Sub

    Private Sub Bs_ListChanged(sender As Object, e As System.ComponentModel.ListChangedEventArgs) Handles Bs.ListChanged
        ' ListChanged also fires during binding, so the dataset's own change flag decides whether
        ' there is really something to save.
        If myData.ds.HasChanges Then
            bDataChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Leaving an edited row writes it at once, so changes reach the database row by row.
    ''' </summary>
    Private Sub Dgv_RowValidated(sender As Object, e As DataGridViewCellEventArgs) Handles Dgv.RowValidated
        SaveChanges()
    End Sub

    Private Sub Dgv_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles Dgv.RowHeaderMouseClick
        ' Only in Master work mode does clicking a row header copy that row's Master string into
        ' TxtProtocol; other modes ignore the click.
        Select Case Main.nWorkMode
            Case Main.WorkMode.Master
                'Display the slave purpose:
                If Not IsDBNull(Dgv.CurrentRow.Cells("Master").Value) Then
                    TxtProtocol.Text = CStr(Dgv.CurrentRow.Cells("Master").Value)
                Else
                    TxtProtocol.Clear()
                End If
        End Select
    End Sub

    Private Sub Dgv_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles Dgv.UserDeletingRow
        Dim rt As Integer

        rt = MessageBox.Show("Are you sure?", Text,
                             MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
        ' Cancelling keeps the row in the grid, so nothing changes in the data.
        If rt = DialogResult.Cancel Then
            e.Cancel = True
        End If
    End Sub

    Private Sub BtOK_Click(sender As Object, e As EventArgs) Handles BtOK.Click
        ' Stores the Dec/Hex choice made by Rb_CheckedChanged into the user settings.
        My.Settings.AsteriskHex = Main.bAsteriskHex
        Close()
    End Sub

    Private Sub BtEnlarge_Click(sender As Object, e As EventArgs) Handles BtEnlarge.Click
        ' The ID change is written at once by forcing bDataChanged before SaveChanges.
        myData.EnlargeID(0)
        bDataChanged = True
        SaveChanges()
    End Sub

    Private Sub BtNormal_Click(sender As Object, e As EventArgs) Handles BtNormal.Click
        ' Reloads first, so NormalID works on fresh data, not on a table holding edits that were
        ' never written.
        RefreshData()
        myData.NormalID(0)
        bDataChanged = True
        SaveChanges()
    End Sub

    Private Sub BtDeleteAll_Click(sender As Object, e As EventArgs) Handles BtDeleteAll.Click
        Dim rt As Integer
        rt = MessageBox.Show("Are you sure?", Text,
                             MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If rt = DialogResult.No Then
            Exit Sub
        End If

        ' No current cell may point at a deleted row when the grid is bound again; Mono's grid
        ' throws on one.
        Dgv.CurrentCell = Nothing
        myData.DeleteAll()
        ' DeleteAll only changes the table in memory; WriteData makes the deletion permanent, and
        ' the grid is reloaded only if that write succeeds.
        rt = myData.WriteData
        If rt = -1 Then
            MessageBox.Show(myData.ErrorWrite, Text,
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            RefreshData()
        End If
    End Sub


    Private Sub BtFormat_Click(sender As Object, e As EventArgs) Handles BtFormat.Click
        Dim tmpChars, strChars As String
        ' The allowed set is digits, A to F and the asterisk; lower-case hex passes only because
        ' hex mode upper-cases the string first.
        Dim strPattern As String = "0-9A-F\*"
        Dim stProto As String
        Dim n, m As Integer

        ' Covers the rows in dt now, with those added or deleted since the last RefreshData; a
        ' deleted row is skipped. Any invalid hex entry stops the loop before WriteData, but rows
        ' already changed in dt stay changed.
        For n = 0 To dt.Rows.Count - 1
            If dt.Rows(n).RowState = DataRowState.Deleted Then Continue For
            ' Columns 1 and 2 are Master and Slave; stProto names the column in the error message.
            For m = 1 To 2
                If m = 1 Then
                    stProto = "Master"
                Else
                    stProto = "Slave"
                End If
                ' A null Master leaves that row's Slave untouched too, because Exit For leaves the
                ' inner loop.
                If IsDBNull(dt.Rows(n)(m)) Then Exit For
                tmpChars = CStr(dt.Rows(n)(m)) 'get the string
                ' And binds tighter than OrElse, so this reads HexMode OrElse (CharMode And
                ' bCapitalize). For example, in CharMode with bCapitalize False, "ab" stays "ab".
                If Main.nDisplayMode = CommonParity.DisplayMode.HexMode OrElse
                        Main.nDisplayMode = CommonParity.DisplayMode.CharMode And Main.bCapitalize Then
                    strChars = tmpChars.ToUpper
                Else
                    strChars = tmpChars
                End If
                If Main.nDisplayMode = CommonParity.DisplayMode.HexMode Then
                    ' Hex strings must have an even length. "A1B" has 3 characters, so it is
                    ' rejected, and row 2 would be reported as "(2)" because n is zero-based.
                    If Not CheckLegalChars(strChars, strPattern, False) _
                                OrElse (strChars.Length Mod 2) <> 0 Then
                        MessageBox.Show(stProto & " Protocol error (" & (n + 1).ToString & ") !", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                Else
                    If Main.bDelSpace Then
                        ' In char mode, spaces are removed only when Main.bDelSpace is set; hex
                        ' strings are never stripped here.
                        strChars = TrimAllChar(strChars, " ", "")
                    End If
                End If
                dt.Rows(n)(m) = strChars
            Next m
        Next n

        If myData.WriteData = -1 Then
            MessageBox.Show(myData.ErrorWrite, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            MessageBox.Show("Format OK!", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub BtInsertSpace_Click(sender As Object, e As EventArgs) Handles BtInsertSpace.Click
        ' Strings shorter than 4 characters are left as they are; the grouping itself is done in
        ' InsertSpaceToHexChars.
        If TxtProtocol.Text.Length < 4 Then Exit Sub

        TxtProtocol.Text = InsertSpaceToHexChars(TxtProtocol.Text)
    End Sub

    Private Sub BtDeleteSpace_Click(sender As Object, e As EventArgs) Handles BtDeleteSpace.Click
        If TxtProtocol.Text.Length < 5 Then Exit Sub

        TxtProtocol.Text = DeleteSpaceFromHexChars(TxtProtocol.Text)
    End Sub

    Private Sub BtTest_Click(sender As Object, e As EventArgs) Handles BtTest.Click
        Dim chars As String = ""

        If Main.nDisplayMode = CommonParity.DisplayMode.HexMode Then
            ' Both branches differ only in the display mode passed, so the package is built from
            ' the text box with the current check mode and end mark.
            chars = GetEntirePackage(RandomPackage(TxtProtocol.Text, Main.bAsteriskHex), Main.nCheckMode, Main.nEndMark, CommonParity.DisplayMode.HexMode)
        Else
            chars = GetEntirePackage(RandomPackage(TxtProtocol.Text, Main.bAsteriskHex), Main.nCheckMode, Main.nEndMark, CommonParity.DisplayMode.CharMode)
        End If
        TxtProtocol.Text = chars
    End Sub

    Private Sub SetButtonStatus()
        Dim chars As String = TxtProtocol.Text
        'Show the work mode:
        Select Case Main.nWorkMode
            Case Main.WorkMode.Normal
                lblMark.Text = "Normal"
            Case Main.WorkMode.Master
                lblMark.Text = "Master"
        End Select

        ' An empty box disables all three tools. Char mode allows only Test. In hex mode, spaced
        ' text like "01 02" enables only Delete Space, and unspaced text like "0102" enables
        ' Insert Space and Test.
        If chars = "" Then
            BtInsertSpace.Enabled = False
            BtDeleteSpace.Enabled = False
            BtTest.Enabled = False
        ElseIf Main.nDisplayMode = CommonParity.DisplayMode.CharMode Then
            BtInsertSpace.Enabled = False
            BtDeleteSpace.Enabled = False
            BtTest.Enabled = True
        Else
            If chars.Contains(" ") Then
                BtInsertSpace.Enabled = False
                BtTest.Enabled = False
                BtDeleteSpace.Enabled = True
            Else
                BtInsertSpace.Enabled = True
                BtTest.Enabled = True
                BtDeleteSpace.Enabled = False
            End If
        End If
    End Sub

    Private Sub TxtProtocol_TextChanged(sender As Object, e As EventArgs) Handles TxtProtocol.TextChanged
        SetButtonStatus()
    End Sub

    Private Sub Rb_CheckedChanged(sender As Object, e As EventArgs) Handles RbDec.CheckedChanged, RbHex.CheckedChanged
        ' Both radio buttons share this handler, so Main.bAsteriskHex always follows RbHex, and
        ' BtOK_Click later saves it to the settings.
        Main.bAsteriskHex = RbHex.Checked
    End Sub
End Class
