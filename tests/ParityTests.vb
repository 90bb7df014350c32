''' <summary>
''' Checks the Parity window, opened from the main window's Parity item, and the shared framing
''' functions GetEntirePackage and PickPurePackage. Local lambdas check a radio button, fill the
''' boxes, press a button and read back the result, so each assert covers one calculation or
''' transform. With ChkMain checked, the window takes its data from the main window's TxtData, read
''' in that window's display mode. The theory frames data and checks that PickPurePackage gives it
''' back, and that it gives an empty string for a spoiled, unterminated or too short package.
''' </summary>
Public Class ParityTests

    <Fact>
    Sub ParityCalculatesTransformsAndSplits()
        RunUI(Sub()
                  Dim fm = MainWindowTests.OpenMain()
                  fm.Item_Parity.PerformClick()
                  Dim fp = TestTCP.My.MyProject.Forms.FrmParity
                  Dim calc = Function(rb As RadioButton, strHex As String) As String
                                 rb.Checked = True
                                 fp.TxtHex.Text = strHex
                                 fp.BtCalculate.PerformClick()
                                 Return fp.TxtResult.Text
                             End Function
                  ' XOR: 12 xor 34 = 26. Add: 01 + 02 + FF = 102, of which the low byte 02 is
                  ' kept.
                  Assert.Equal("26", calc(fp.Rb_Xor, "12 34"))
                  Assert.Equal("02", calc(fp.Rb_Add, "0102FF"))
                  ' 840A is the CRC of 010300000001 with the low byte first, matching what the
                  ' main window sends.
                  Assert.Equal("840A", calc(fp.Rb_CRC, "010300000001"))
                  ' FBF9 is the one's complement of the 16-bit sum 0102 + 0304 = 0406.
                  Assert.Equal("FBF9", calc(fp.Rb_CheckSum, "01020304"))
                  ' Length counts bytes, and 0A1B2C holds three pairs.
                  Assert.Equal("3", calc(fp.Rb_Length, "0A1B2C"))
                  ' An odd last digit is left out.
                  Assert.Equal("01", calc(fp.Rb_Xor, "012"))
                  ' Main data is used in hex mode.
                  MainWindowTests.SetModes(fm, DisplayMode.HexMode, CheckMode.Chk_None, EndMark.Add_None)
                  fm.TxtData.Text = "1234"
                  fp.ChkMain.Checked = True
                  ' The hex box is empty, so the 26 is calculated from the main window's 1234.
                  Assert.Equal("26", calc(fp.Rb_Xor, ""))
                  fp.ChkMain.Checked = False

                  Dim transform = Function(rb As RadioButton, strString As String, strHex As String) As String
                                      rb.Checked = True
                                      fp.TxtString.Text = strString
                                      fp.TxtHex.Text = strHex
                                      fp.BtTransform.PerformClick()
                                      ' The result is read from whichever box was left empty.
                                      Return If(strString = "", fp.TxtString.Text, fp.TxtHex.Text)
                                  End Function
                  Assert.Equal("4142", transform(fp.Rb_ASCII, "AB", ""))
                  Assert.Equal("AB", transform(fp.Rb_ASCII, "", "41 42"))
                  ' Big-endian UTF-16 puts the zero byte first, so A is 0041; little-endian gives
                  ' 4100.
                  Assert.Equal("0041", transform(fp.Rb_Unicode_Big, "A", ""))
                  Assert.Equal("A", transform(fp.Rb_Unicode_Big, "", "0041"))
                  Assert.Equal("4100", transform(fp.Rb_Unicode_Little, "A", ""))
                  Assert.Equal("A", transform(fp.Rb_Unicode_Little, "", "4100"))
                  fp.TxtString.Clear()
                  fp.TxtHex.Text = "0a1b"
                  fp.BtSplit.PerformClick()
                  Assert.Equal("0A 1B", fp.TxtHex.Text)
                  fp.TxtHex.Text = "0a1b2"
                  ' Split upper-cases the digits, pairs them and drops an odd last digit: 0a1b2
                  ' becomes 0A 1B.
                  fp.BtSplit.PerformClick()
                  Assert.Equal("0A 1B", fp.TxtHex.Text)
              End Sub)
    End Sub

    <Fact>
    Sub MainDataTransformsToTheOtherForm()
        RunUI(Sub()
                  Dim fm = MainWindowTests.OpenMain()
                  fm.Item_Parity.PerformClick()
                  Dim fp = TestTCP.My.MyProject.Forms.FrmParity
                  fp.ChkMain.Checked = True
                  MainWindowTests.SetModes(fm, DisplayMode.CharMode, CheckMode.Chk_None, EndMark.Add_None)
                  fm.TxtData.Text = "AB"
                  ' In char mode the main window's text AB is transformed into the hex 4142.
                  fp.BtTransform.PerformClick()
                  Assert.Equal("4142", fp.TxtHex.Text)
                  MainWindowTests.SetModes(fm, DisplayMode.HexMode, CheckMode.Chk_None, EndMark.Add_None)
                  fm.TxtData.Text = "4142"
                  ' In hex mode the main window's 4142 becomes AB in the string box, and the hex
                  ' box is left empty.
                  fp.BtTransform.PerformClick()
                  Assert.Equal("AB", fp.TxtString.Text)
                  Assert.Equal("", fp.TxtHex.Text)
              End Sub)
    End Sub

    ''' <summary>
    ''' Each check mode in each display mode: a framed package passes and gives back its data; one
    ''' with a wrong check or end mark, or too short, gives "".
    ''' </summary>
    <Theory>
    <InlineData(CheckMode.Chk_Xor, EndMark.Add_CR)>
    <InlineData(CheckMode.Chk_Add, EndMark.Add_CRLF)>
    <InlineData(CheckMode.Chk_CRC, EndMark.Add_None)>
    <InlineData(CheckMode.Chk_BCS, EndMark.Add_CR)>
    Sub PickPurePackageChecksWhatGetEntirePackageFrames(nCheckValue As Integer, nEndValue As Integer)
        ' InlineData passes integers, which are cast back to the enums here.
        Dim nCheck = CType(nCheckValue, CheckMode), nEnd = CType(nEndValue, EndMark)
        For Each m In {DisplayMode.CharMode, DisplayMode.HexMode}
            Dim strData As String = If(m = DisplayMode.HexMode, "0102A0B3", "ABCD")
            Dim strPkg As String = GetEntirePackage(strData, nCheck, nEnd, m)
            Assert.Equal(strData, PickPurePackage(strPkg, nCheck, nEnd, m))
            ' The first two characters are replaced, with FF in place of the byte 01 in hex mode
            ' and Z in place of AB in char mode, so the data no longer matches its check.
            Dim strBad As String = If(m = DisplayMode.HexMode, "FF", "Z") & strPkg.Substring(2)
            Assert.Equal("", PickPurePackage(strBad, nCheck, nEnd, m))
            ' A package framed with no end mark must fail when an end mark is expected.
            If nEnd <> EndMark.Add_None Then Assert.Equal("", PickPurePackage(GetEntirePackage(strData, nCheck, EndMark.Add_None, m), nCheck, nEnd, m))
            ' The last two characters on their own are too short to hold both data and a check.
            Assert.Equal("", PickPurePackage(strPkg.Substring(strPkg.Length - 2), nCheck, EndMark.Add_None, m))
        Next
    End Sub
End Class
