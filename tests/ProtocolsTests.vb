''' <summary>System > Protocols on a database made from the shipped schema.</summary>
Public Class ProtocolsTests

    Private Shared Function OpenProtocols(fm As FrmMain) As FrmProtocols
        ' The form shows the protocol table of the current display mode.
        fm.Item_Protocols.PerformClick()
        Return TestTCP.My.MyProject.Forms.FrmProtocols
    End Function

    Private Shared Function Masters(db As String, strTable As String) As String
        ' The table is listed as ID=Master pairs in ID order, for example 1=abd,2=xyz. A NULL
        ' Master gives an empty right side, and an empty table gives an empty string.
        Return String.Join(",", Sql(db, "SELECT ID, Master FROM " & strTable & " ORDER BY ID").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString & "=" & r(1).ToString))
    End Function

    <Fact>
    Sub ListsTableOfModeAndSavesEditsAndNewRows()
        RunUI(Sub()
                  Dim fm = MainWindowTests.OpenMain()
                  Dim db = DatabaseFile()
                  Sql(db, "INSERT INTO Protocols_Char VALUES (1, 'abc', NULL, 'one'); INSERT INTO Protocols_Hex VALUES (1, '0102', NULL, 'h')")
                  Dim fp = OpenProtocols(fm)
                  ' The window starts in char mode, so the form shows Protocols_Char.
                  Assert.Equal("Char Protocols Management", fp.Text)
                  Assert.Equal("abc", fp.Dgv.Rows(0).Cells("Master").Value)
                  fp.Dgv.CurrentCell = fp.Dgv.Rows(0).Cells(1)
                  ' The edit is ended in the editor, then in the grid and then in the
                  ' BindingSource, and only then does the DataRow hold abd.
                  fp.Dgv.BeginEdit(True)
                  fp.Dgv.EditingControl.Text = "abd"
                  fp.Dgv.EndEdit()
                  CType(fp.Dgv.DataSource, BindingSource).EndEdit()
                  ' Raising OnRowValidated writes the edited row to the database, as leaving the
                  ' row would.
                  Raise(fp.Dgv, "OnRowValidated", New DataGridViewCellEventArgs(1, 0))
                  Assert.Equal("1=abd", Masters(db, "Protocols_Char"))
                  ' A row added through the BindingSource is written only when OK is clicked.
                  Dim row = CType(CType(fp.Dgv.DataSource, BindingSource).AddNew(), DataRowView)
                  row("ID") = 2
                  row("Master") = "xyz"
                  row.EndEdit()
                  fp.BtOK.PerformClick()
                  Assert.Equal("1=abd,2=xyz", Masters(db, "Protocols_Char"))
                  ' Reopening the form reloads the table from the file, which shows that the new
                  ' row was saved.
                  fp = OpenProtocols(fm)
                  Assert.Equal("xyz", fp.Dgv.Rows(1).Cells("Master").Value)
                  fp.Close()
                  MainWindowTests.SetModes(fm, DisplayMode.HexMode, CheckMode.Chk_None, EndMark.Add_None)
                  ' After switching to hex mode the form shows Protocols_Hex, and its title says
                  ' Hex.
                  fp = OpenProtocols(fm)
                  Assert.Equal("Hex Protocols Management", fp.Text)
                  Assert.Equal("0102", fp.Dgv.Rows(0).Cells("Master").Value)
              End Sub)
    End Sub

    <Fact>
    Sub RenumbersAndDeletesOnlyAfterAsking()
        RunUI(Sub()
                  Dim fm = MainWindowTests.OpenMain()
                  Dim db = DatabaseFile()
                  Sql(db, "INSERT INTO Protocols_Char VALUES (1, 'a', NULL, NULL), (2, 'b', NULL, NULL), (4, 'c', NULL, NULL)")
                  Dim fp = OpenProtocols(fm)
                  ' Enlarge gives every row a larger ID and writes it at once: 1, 2 and 4 become
                  ' 5, 7 and 11.
                  fp.BtEnlarge.PerformClick()
                  Assert.Equal("5=a,7=b,11=c", Masters(db, "Protocols_Char"))
                  ' Normal renumbers the rows from 1 in their order, giving 1, 2 and 3.
                  fp.BtNormal.PerformClick()
                  Assert.Equal("1=a,2=b,3=c", Masters(db, "Protocols_Char"))

                  Dim e As New DataGridViewRowCancelEventArgs(fp.Dgv.Rows(0))
                  ' Deleting a row asks first, and Cancel sets e.Cancel so the row stays.
                  Assert.Equal("Are you sure?", AnswerBox(Sub() Raise(fp.Dgv, "OnUserDeletingRow", e), DialogResult.Cancel))
                  Assert.True(e.Cancel)
                  e = New DataGridViewRowCancelEventArgs(fp.Dgv.Rows(0))
                  AnswerBox(Sub() Raise(fp.Dgv, "OnUserDeletingRow", e), DialogResult.OK)
                  Assert.False(e.Cancel)

                  ' Delete All answered No changes nothing, while Yes below empties the table.
                  AnswerBox(Sub() fp.BtDeleteAll.PerformClick(), DialogResult.No)
                  Assert.Equal("1=a,2=b,3=c", Masters(db, "Protocols_Char"))
                  Assert.Equal("Are you sure?", AnswerBox(Sub() fp.BtDeleteAll.PerformClick(), DialogResult.Yes))
                  Assert.Equal("", Masters(db, "Protocols_Char"))
                  ' On an empty grid GetValidRowsOfDataGridView gives -1.
                  Assert.Equal(0, Main.GetValidRowsOfDataGridView(fp.Dgv) + 1)

                  ' New IDs pass every stored one, that of a row deleted but not yet written too.
                  Sql(db, "INSERT INTO Protocols_Char VALUES (1, 'a', NULL, NULL), (4, 'b', NULL, NULL), (5, 'c', NULL, NULL)")
                  fp.Close()
                  fp = OpenProtocols(fm)
                  ' The row at index 2, ID 5, is removed in the grid only and is not yet written.
                  CType(fp.Dgv.DataSource, BindingSource).RemoveAt(2)
                  ' Enlarge shows no box here, and the new IDs 6 and 12 are above 5 as well, the
                  ' ID of the removed row.
                  Assert.Null(AnswerBox(Sub() fp.BtEnlarge.PerformClick(), DialogResult.OK))
                  Assert.Equal("6=a,12=b", Masters(db, "Protocols_Char"))
              End Sub)
    End Sub

    <Fact>
    Sub FormatUpperCasesAndStopsAtBadHexRow()
        RunUI(Sub()
                  Dim fm = MainWindowTests.OpenMain()
                  Dim db = DatabaseFile()
                  Sql(db, "INSERT INTO Protocols_Char VALUES (1, 'ab c', 'x', NULL), (2, 'de f', NULL, NULL); INSERT INTO Protocols_Hex VALUES (1, '0a0b', NULL, NULL), (2, '0G', NULL, NULL)")
                  ' bCapitalize and bDelSpace make Format upper-case the text and strip spaces in
                  ' both Master and Slave.
                  Main.bCapitalize = True
                  Main.bDelSpace = True
                  Dim fp = OpenProtocols(fm)
                  ' ab c becomes ABC, de f becomes DEF, and the Slave x becomes X.
                  Assert.Equal("Format OK!", AnswerBox(Sub() fp.BtFormat.PerformClick(), DialogResult.OK))
                  Assert.Equal("1=ABC,2=DEF", Masters(db, "Protocols_Char"))
                  Assert.Equal("X", Sql(db, "SELECT Slave FROM Protocols_Char").Rows(0)(0))
                  ' Rows deleted, whether written or not, and rows added since the form loaded.
                  Dim bs = CType(fp.Dgv.DataSource, BindingSource)
                  bs.RemoveAt(0)
                  ' The first deletion is written by the OnRowValidated call.
                  Raise(fp.Dgv, "OnRowValidated", New DataGridViewCellEventArgs(1, 0))
                  For Each r In {(3, "gh"), (4, "ij")}
                      Dim row = CType(bs.AddNew(), DataRowView)
                      row("ID") = r.Item1
                      row("Master") = r.Item2
                      row.EndEdit()
                  Next
                  ' This second deletion, of ID 2, is still unwritten when Format runs.
                  bs.RemoveAt(0)
                  Assert.Equal("Format OK!", AnswerBox(Sub() fp.BtFormat.PerformClick(), DialogResult.OK))
                  ' Format writes both deletions and the two added rows, which leaves 3=GH,4=IJ.
                  Assert.Equal("3=GH,4=IJ", Masters(db, "Protocols_Char"))
                  fp.Close()
                  MainWindowTests.SetModes(fm, DisplayMode.HexMode, CheckMode.Chk_None, EndMark.Add_None)
                  fp = OpenProtocols(fm)
                  ' 0G is not hex, so Format stops at row 2, names it in the box and writes
                  ' nothing, which leaves row 1 as 0a0b.
                  Assert.Equal("Master Protocol error (2) !", AnswerBox(Sub() fp.BtFormat.PerformClick(), DialogResult.OK))
                  Assert.Equal("1=0a0b,2=0G", Masters(db, "Protocols_Hex"))
              End Sub)
    End Sub

    <Fact>
    Sub ProtocolBoxSpacesTestAndRowHeaderCopy()
        RunUI(Sub()
                  Dim fm = MainWindowTests.OpenMain()
                  Dim db = DatabaseFile()
                  Sql(db, "INSERT INTO Protocols_Hex VALUES (1, '0102', NULL, NULL), (2, '03*4', NULL, NULL)")
                  MainWindowTests.SetModes(fm, DisplayMode.HexMode, CheckMode.Chk_Xor, EndMark.Add_CR)
                  Main.nWorkMode = Main.WorkMode.Master
                  Dim fp = OpenProtocols(fm)
                  fp.Dgv.CurrentCell = fp.Dgv.Rows(1).Cells(0)
                  ' A left click on row 1's header copies that row's Master into TxtProtocol.
                  Raise(fp.Dgv, "OnRowHeaderMouseClick", New DataGridViewCellMouseEventArgs(-1, 1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
                  Assert.Equal("03*4", fp.TxtProtocol.Text)
                  fp.BtInsertSpace.PerformClick()
                  ' InsertSpace groups the text two characters at a time, giving 03 and *4, and
                  ' DeleteSpace joins them again.
                  Assert.Equal("03 *4", fp.TxtProtocol.Text)
                  fp.BtDeleteSpace.PerformClick()
                  Assert.Equal("03*4", fp.TxtProtocol.Text)
                  fp.RbDec.Checked = True
                  fp.BtTest.PerformClick()
                  ' With Dec the asterisk is filled with a decimal digit, then an XOR byte and the
                  ' CR 0D are added, the way the main window frames data in hex mode.
                  Assert.Matches("^03[0-9]4[0-9A-F]{2}0D$", fp.TxtProtocol.Text)
                  ' PickPurePackage accepts the result, so its check byte and CR are right.
                  Assert.NotEqual("", PickPurePackage(fp.TxtProtocol.Text, CheckMode.Chk_Xor, EndMark.Add_CR))
                  fp.TxtProtocol.Text = "**"
                  fp.RbHex.Checked = True
                  fp.BtTest.PerformClick()
                  ' With Hex each asterisk becomes a hex digit, so ** gives two digits, followed
                  ' by a two-digit check and 0D.
                  Assert.Matches("^[0-9A-F]{4}0D$", fp.TxtProtocol.Text)
              End Sub)
    End Sub
End Class
