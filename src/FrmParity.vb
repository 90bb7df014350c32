''' <summary>
''' A dialog for computing check values over hex text and converting between text and hex.
''' Radio-button handlers record the chosen check and encoding as indexes in two fields, and the
''' Calculate and Transform buttons branch on those indexes. Input comes from this form's hex box
''' or, when ChkMain is ticked, from FrmMain.TxtData. In that case the global nDisplayMode decides
''' how the main data is read.
''' </summary>
Public Class FrmParity

    Dim nIndex_Parity As Integer = 0
    Dim nIndex_Transform As Integer = 0

    Private Sub FrmParity_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.Network
        Me.Location = GetPoint()
        ToolTip1.SetToolTip(Rb_CheckSum, "Double-byte only")
        ToolTip1.SetToolTip(BtTransform, "MainData")
        ' The tooltip names MainData only in hex mode, because BtCalculate reads the main data
        ' only in that mode.
        If nDisplayMode = DisplayMode.HexMode Then ToolTip1.SetToolTip(BtCalculate, "MainData") Else ToolTip1.SetToolTip(BtCalculate, "")
        TxtHex.Select()
    End Sub

    Private Sub BtClose_Click(sender As Object, e As EventArgs) Handles BtClose.Click
        Me.Close()
    End Sub

    Private Sub BtClearHex_Click(sender As Object, e As EventArgs) Handles BtClearHex.Click
        TxtHex.Clear()
        TxtResult.Clear()
    End Sub

    Private Sub Rb_Parity_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_Xor.CheckedChanged, Rb_CheckSum.CheckedChanged, Rb_CRC.CheckedChanged, Rb_Add.CheckedChanged, Rb_Length.CheckedChanged
        ' Each index matches a Case in BtCalculate_Click, so the two lists must change together.
        If Rb_Xor.Checked Then nIndex_Parity = 0
        If Rb_Add.Checked Then nIndex_Parity = 1
        If Rb_CRC.Checked Then nIndex_Parity = 2
        If Rb_CheckSum.Checked Then nIndex_Parity = 3
        If Rb_Length.Checked Then nIndex_Parity = 4
    End Sub

    Private Sub BtCalculate_Click(sender As Object, e As EventArgs) Handles BtCalculate.Click
        Dim strHexValue As String

        If ChkMain.Checked Then
            ' Outside hex mode the main data is ignored and the local hex box is used instead,
            ' even with ChkMain ticked.
            If nDisplayMode = DisplayMode.HexMode Then strHexValue = FrmMain.TxtData.Text Else strHexValue = TxtHex.Text
        Else
            strHexValue = TxtHex.Text
        End If

        If strHexValue.Length = 0 Then Exit Sub
        Select Case nIndex_Parity
            Case 0
                TxtResult.Text = xorStrValue(strHexValue, DisplayMode.HexMode)
            Case 1
                TxtResult.Text = addStrValue(strHexValue, DisplayMode.HexMode)
            Case 2
                TxtResult.Text = crcStrValue(strHexValue, DisplayMode.HexMode)
            Case 3
                TxtResult.Text = addStrBCSValue(strHexValue, DisplayMode.HexMode)
            Case 4
                ' Two hex characters make one byte, so "0A1B" gives 2; the raw length includes any
                ' spaces.
                TxtResult.Text = strHexValue.Length / 2
        End Select
    End Sub

    Private Sub BtTransform_Click(sender As Object, e As EventArgs) Handles BtTransform.Click
        Dim strTemp As String

        If ChkMain.Checked Then
            strTemp = FrmMain.TxtData.Text
            If Not strTemp.Length = 0 Then
                ' In char mode the main data is text and is shown as hex; otherwise it is read as
                ' hex and decoded. The opposite box is cleared so that the result stands alone.
                Select Case nDisplayMode
                    Case DisplayMode.CharMode
                        TxtHex.Text = StringToHexChars(strTemp)
                        TxtString.Clear()
                    Case Else
                        TxtString.Text = HexCharsToString(strTemp)
                        TxtHex.Clear()
                End Select
            End If
        Else
            ' The direction is chosen by which box holds text, so the button does nothing when
            ' both boxes are empty or both are filled.
            If (TxtString.Text = "" And TxtHex.Text = "") Then Exit Sub
            If (TxtString.Text.Length > 0 And TxtHex.Text.Length > 0) Then Exit Sub

            If TxtString.Text.Length > 0 Then
                Select Case nIndex_Transform
                    Case 0
                        TxtHex.Text = StringToHexChars(TxtString.Text)
                    Case 1
                        TxtHex.Text = StringToUnicodeHexChars(TxtString.Text, True)
                    Case 2
                        TxtHex.Text = StringToUnicodeHexChars(TxtString.Text, False)
                End Select
            Else
                ' The hex text is normalized before decoding, so only this direction passes
                ' through NormalizeHexChars.
                strTemp = NormalizeHexChars(TxtHex.Text)
                Select Case nIndex_Transform
                    Case 0
                        TxtString.Text = HexCharsToString(strTemp)
                    Case 1
                        TxtString.Text = UnicodeHexCharsToString(strTemp, True)
                    Case 2
                        TxtString.Text = UnicodeHexCharsToString(strTemp, False)
                End Select
            End If
        End If
    End Sub

    Private Sub Rb_Transform_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ASCII.CheckedChanged, Rb_Unicode_Little.CheckedChanged, Rb_Unicode_Big.CheckedChanged
        If Rb_ASCII.Checked Then nIndex_Transform = 0
        ' Big-endian maps to index 1 and passes True to the Unicode helpers, while little-endian
        ' maps to index 2 and passes False.
        If Rb_Unicode_Big.Checked Then nIndex_Transform = 1
        If Rb_Unicode_Little.Checked Then nIndex_Transform = 2
    End Sub

    Private Sub BtClearString_Click(sender As Object, e As EventArgs) Handles BtClearString.Click
        TxtString.Clear()
    End Sub

    Private Sub BtSplit_Click(sender As Object, e As EventArgs) Handles BtSplit.Click

        Dim strTemp As String = TxtHex.Text
        If strTemp.Length > 0 Then TxtHex.Text = InsertSpaceToHexChars(strTemp)

    End Sub

End Class
