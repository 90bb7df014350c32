' Builds and verifies framed packets made of a payload, an optional checksum and an optional CR or
' CRLF end mark. In hex mode the text is first normalized as hex digits. In character mode the
' payload is converted to hex for checksumming, and the check value is read back as the last 2 or
' 4 characters taken as hex. GetEntirePackage appends the checksum, then the end mark;
' CheckEntirePackage and PickPurePackage remove the end mark first. The XOR, CRC and BCS checks
' recompute over payload plus checksum and expect zero, while the sum check recomputes and
' compares.
Option Strict On

Imports System.Math

Module ParityProcess

    ''' <summary>
    ''' XORs every byte together: 01 02 03 gives 00, and 12 34 gives 26. Input that HexCharsToBytes
    ''' cannot convert yields an empty string.
    ''' </summary>
    Public Function xorStrValue(strData As String, Optional nDisplayMode As DisplayMode = DisplayMode.HexMode) As String
        'XOR计算，严格论证未测试过一个实验
        Dim nSum As Byte = &H0,
            strProcess As String
        If nDisplayMode = DisplayMode.HexMode Then strProcess = NormalizeHexChars(strData) _
            Else strProcess = StringToHexChars(strData)

        Dim tData() As Byte = HexCharsToBytes(strProcess)
        If tData Is Nothing Then Return ""

        For i As Integer = 0 To tData.Length - 1
            nSum = nSum Xor tData(i) '如果超出2个字节，则字节丢弃
        Next
        Return ByteToTwoHexChars(nSum, False)
    End Function

    ''' <summary>
    ''' The XOR of data followed by its own XOR byte is always 00, so the whole frame is tested
    ''' against 00; for example, 01 02 03 00 passes. At least 4 hex characters are needed, one data
    ''' byte plus the check byte. In character mode the last two characters are kept as hex check
    ''' text, and only the rest is converted.
    ''' </summary>
    Public Function CheckXorStrValue(strData As String, Optional nDisplayMode As DisplayMode = DisplayMode.HexMode) As Boolean
        Dim strProcess As String
        If nDisplayMode = DisplayMode.HexMode Then
            strProcess = NormalizeHexChars(strData)
            If strProcess.Length < 4 Then Return False
        Else
            If strData.Length < 3 Then Return False
            Dim strDat As String = strData.Substring(0, strData.Length - 2)
            Dim strChk As String = strData.Substring(strData.Length - 2)
            strProcess = StringToHexChars(strDat) & strChk
        End If

        If xorStrValue(strProcess) = "00" Then Return True Else Return False
    End Function

    ''' <summary>
    ''' Adds the bytes modulo 256. For 01 FF 02, 1+255 wraps to 0, then adding 2 gives "02".
    ''' </summary>
    Public Function addStrValue(strData As String, Optional nDisplayMode As DisplayMode = DisplayMode.HexMode) As String
        'Check 累加和
        Dim nSum As Integer = &H00,
            strProcess As String
        If nDisplayMode = DisplayMode.HexMode Then strProcess = NormalizeHexChars(strData) _
            Else strProcess = StringToHexChars(strData)

        Dim tData() As Byte = HexCharsToBytes(strProcess)
        If tData Is Nothing Then Return ""

        For i As Integer = 0 To tData.Length - 1
            nSum = (nSum + tData(i)) Mod 256 '如果最终超出2个字节(0xFF)，则字节丢弃
        Next
        Return ByteToTwoHexChars(nSum, False)
    End Function

    ''' <summary>
    ''' A sum does not cancel to zero, so the sum is recomputed over everything except the last two
    ''' hex characters and compared as exact text with them.
    ''' </summary>
    Public Function CheckAddStrValue(strData As String, Optional nDisplayMode As DisplayMode = DisplayMode.HexMode) As Boolean
        Dim strProcess As String, strChk As String
        If nDisplayMode = DisplayMode.HexMode Then
            strProcess = NormalizeHexChars(strData)
            If strProcess.Length < 4 Then Return False
            strChk = strProcess.Substring(strProcess.Length - 2)
        Else
            If strData.Length < 3 Then Return False
            Dim strDat As String = strData.Substring(0, strData.Length - 2)
            strChk = strData.Substring(strData.Length - 2)
            strProcess = StringToHexChars(strDat) & strChk
        End If

        If strChk = addStrValue(strProcess.Substring(0, strProcess.Length - 2)) Then Return True Else Return False
    End Function

    ''' <summary>
    ''' Reflected CRC-16 with initial value FFFF and polynomial A001. Each byte is XORed into the
    ''' low byte, then over eight right shifts A001 is XORed in whenever the bit shifted out was 1.
    ''' For the single byte 00 the register ends at 40BF.
    ''' </summary>
    Public Function crcStrValue(strData As String, Optional nDisplayMode As DisplayMode = DisplayMode.HexMode) As String
        Dim crcValue As UInt16 = &HFFFF
        Dim crcSeed As UInt16 = &HA001
        Dim strProcess As String

        If nDisplayMode = DisplayMode.HexMode Then strProcess = NormalizeHexChars(strData) _
            Else strProcess = StringToHexChars(strData)

        Dim nData() As Byte = HexCharsToBytes(strProcess)
        If nData Is Nothing Then Return ""

        Dim i As Integer, j As Integer
        For i = 0 To nData.Length - 1
            crcValue = crcValue Xor nData(i)
            For j = 0 To 7
                If crcValue Mod 2 <> 0 Then
                    crcValue \= 2US
                    crcValue = crcValue Xor crcSeed
                Else
                    crcValue \= 2US
                End If
            Next
        Next
        Return WordToHexChars(crcValue, False) '顺序传送，低位字节先发布，高位字节后发布

    End Function

    ''' <summary>
    ''' Expects the CRC run over the data plus its appended check bytes to leave 0000. Hex input
    ''' needs at least 6 characters: one data byte and two CRC bytes.
    ''' </summary>
    Public Function CheckCrcStrValue(strData As String, Optional CRC_Seed As String = "FFFF", Optional nDisplayMode As DisplayMode = DisplayMode.HexMode) As Boolean
        Dim strProcess As String

        If nDisplayMode = DisplayMode.HexMode Then
            strProcess = NormalizeHexChars(strData)
            If strProcess.Length < 6 Then Return False
        Else
            If strData.Length < 5 Then Return False
            Dim strDat As String = strData.Substring(0, strData.Length - 4)
            Dim strChk As String = strData.Substring(strData.Length - 4)
            strProcess = StringToHexChars(strDat) & strChk
        End If

        If crcStrValue(strProcess) = "0000" Then Return True Else Return False
    End Function

    ''' <summary>
    ''' Requires whole 16-bit words: a hex length that is not a multiple of 4 returns "". The word
    ''' sum's bits above 16 are added back once, and the low 16 bits are inverted. For 01 00 FF FF,
    ''' 0001 + FFFF = 10000, which folds to 0000 + 1 = 1 and inverts to FFFE.
    ''' </summary>
    Public Function addStrBCSValue(strData As String, Optional nDisplayMode As DisplayMode = DisplayMode.HexMode) As String
        'CheckSum字位0=SUM（前面的所有字节内容+1）+不进位累计和，取反高字节优先
        Dim strProcess As String

        If nDisplayMode = DisplayMode.HexMode Then strProcess = NormalizeHexChars(strData) _
            Else strProcess = StringToHexChars(strData)

        If strProcess.Length Mod 4 <> 0 Then Return "" '16>>1=8个字节，不足8个字节时，不抛弃

        Dim nData() As Byte = HexCharsToBytes(strProcess)
        If nData Is Nothing Then Return ""

        Dim nCount As Integer = CInt(nData.Length / 2)
        Dim nTotal As UInt32 = &H0
        Dim j As UInt32, k As UInt32

        For i As Integer = 0 To nCount - 1
            j = nData(i * 2): k = nData(i * 2 + 1)
            '低位字节取和，高位字节累加，因为是高字节存放在前，顺序存放，所以要计算j+k*256。由于结果为高字节优先，此处不需要转换
            nTotal = CUInt(nTotal + (j + k * 256))
        Next
        Dim total1 As UInt32 = CUInt(nTotal And &HFFFF&) '只取低16位，高位字节组合成一个字节抛弃
        Dim total2 As UInt32 = CUInt(nTotal \ 256 \ 256 And &HFFFF&)
        ' A carry made by this single fold is cut off by the mask, not folded again.
        Dim value As UInt32 = CUInt(Not (total1 + total2) And &HFFFF)
        Return WordToHexChars(value, False) '注意高低字节顺序的变化：低字节在前，高字节在后
    End Function

    ''' <summary>
    ''' Adding a folded sum to its own complement gives FFFF, whose inverse is 0000, so a valid
    ''' frame yields "0000". Hex input needs at least 8 characters: one data word and the check
    ''' word.
    ''' </summary>
    Public Function CheckAddStrBCSValue(strData As String, Optional nDisplayMode As DisplayMode = DisplayMode.HexMode) As Boolean
        Dim strProcess As String

        If nDisplayMode = DisplayMode.HexMode Then
            strProcess = NormalizeHexChars(strData)
            If strProcess.Length < 8 Then Return False
        Else
            If strData.Length < 6 Then Return False
            Dim strDat As String = strData.Substring(0, strData.Length - 4)
            Dim strChk As String = strData.Substring(strData.Length - 4)
            strProcess = StringToHexChars(strDat) & strChk
        End If

        If addStrBCSValue(strProcess) = "0000" Then Return True Else Return False
    End Function

    ''' <summary>
    ''' Hex mode appends the mark as hex text, "0D" or "0D0A", while character mode appends the real
    ''' control characters. Any other mark leaves the text unchanged, although hex text is still
    ''' normalized.
    ''' </summary>
    Public Function AddEndMark(strData As String, nEndMark As EndMark, Optional nDisplayMode As DisplayMode = DisplayMode.HexMode) As String
        Dim strProc As String = strData
        If nDisplayMode = DisplayMode.HexMode Then strProc = NormalizeHexChars(strData)

        Select Case nEndMark
            Case EndMark.Add_CR
                If nDisplayMode = DisplayMode.HexMode Then Return strProc & "0D" Else Return strProc & vbCr
            Case EndMark.Add_CRLF
                If nDisplayMode = DisplayMode.HexMode Then Return strProc & "0D0A" Else Return strProc & vbCrLf
            Case Else
                Return strProc
        End Select
    End Function

    ''' <summary>
    ''' Mark lengths differ by mode: 2 or 4 hex characters versus 1 or 2 characters. The length
    ''' guards keep Substring from throwing on short input, and a mode without a mark always passes.
    ''' </summary>
    Public Function CheckEndMark(strData As String, nEndMark As EndMark, Optional nDisplayMode As DisplayMode = DisplayMode.HexMode) As Boolean
        Dim strProc As String = strData
        If nDisplayMode = DisplayMode.HexMode Then strProc = NormalizeHexChars(strData)
        Dim nLength As Integer = strProc.Length
        Select Case nEndMark
            Case EndMark.Add_CR
                If nDisplayMode = DisplayMode.HexMode Then
                    If nLength < 2 Then Return False
                    If strProc.Substring(nLength - 2, 2) = "0D" Then Return True Else Return False
                Else
                    If nLength < 1 Then Return False
                    If strProc.Substring(nLength - 1, 1) = vbCr Then Return True Else Return False
                End If
            Case EndMark.Add_CRLF
                If nDisplayMode = DisplayMode.HexMode Then
                    If nLength < 4 Then Return False
                    If strProc.Substring(nLength - 4, 4) = "0D0A" Then Return True Else Return False
                Else
                    If nLength < 2 Then Return False
                    If strProc.Substring(nLength - 2, 2) = vbCrLf Then Return True Else Return False
                End If
            Case Else
                Return True
        End Select
    End Function

    ''' <summary>
    ''' Each branch repeats its callee's minimum length for that mode and passes on the
    ''' already-normalized text. Chk_None and any mode not listed pass.
    ''' </summary>
    Public Function CheckParity(strData As String, nCheckMode As CheckMode, Optional nDisplayMode As DisplayMode = DisplayMode.HexMode) As Boolean
        Dim strChk As String = strData
        If nDisplayMode = DisplayMode.HexMode Then strChk = NormalizeHexChars(strData)
        Dim nLength As Integer = strChk.Length
        Select Case nCheckMode
            Case CheckMode.Chk_Xor
                If nDisplayMode = DisplayMode.HexMode Then
                    If nLength < 4 Then Return False
                    Return CheckXorStrValue(strChk)
                Else
                    If nLength < 3 Then Return False
                    Return CheckXorStrValue(strChk, DisplayMode.CharMode)
                End If
            Case CheckMode.Chk_Add
                If nDisplayMode = DisplayMode.HexMode Then
                    If nLength < 4 Then Return False
                    Return CheckAddStrValue(strChk)
                Else
                    If nLength < 3 Then Return False
                    Return CheckAddStrValue(strChk, DisplayMode.CharMode)
                End If
            Case CheckMode.Chk_CRC
                If nDisplayMode = DisplayMode.HexMode Then
                    If nLength < 6 Then Return False
                    Return CheckCrcStrValue(strChk)
                Else
                    If nLength < 5 Then Return False
                    Return CheckCrcStrValue(strChk, "FFFF", DisplayMode.CharMode)
                End If
            Case CheckMode.Chk_BCS
                If nDisplayMode = DisplayMode.HexMode Then
                    If nLength < 8 Then Return False
                    Return CheckAddStrBCSValue(strChk)
                Else
                    If nLength < 6 Then Return False
                    Return CheckAddStrBCSValue(strChk, DisplayMode.CharMode)
                End If
            Case Else
                Return True
        End Select
    End Function

    ''' <summary>
    ''' Undoes GetEntirePackage in reverse order: the end mark is checked and cut off first, then
    ''' the checksum is tested on what remains. Hex "010203000D0A" with XOR and CRLF becomes
    ''' "01020300", whose XOR is 00, so it passes.
    ''' </summary>
    Public Function CheckEntirePackage(strData As String, nCheckMode As CheckMode, nEndMark As EndMark, Optional nDisplayMode As DisplayMode = DisplayMode.HexMode) As Boolean
        Dim strPkg As String = strData
        If nDisplayMode = DisplayMode.HexMode Then strPkg = NormalizeHexChars(strData)

        If Not CheckEndMark(strPkg, nEndMark, nDisplayMode) Then Return False

        Select Case nEndMark
            Case EndMark.Add_CR
                If nDisplayMode = DisplayMode.HexMode Then strPkg = strPkg.Substring(0, strPkg.Length - 2) _
                    Else strPkg = strPkg.Substring(0, strPkg.Length - 1)
            Case EndMark.Add_CRLF
                If nDisplayMode = DisplayMode.HexMode Then strPkg = strPkg.Substring(0, strPkg.Length - 4) _
                    Else strPkg = strPkg.Substring(0, strPkg.Length - 2)
        End Select

        Return CheckParity(strPkg, nCheckMode, nDisplayMode)
    End Function

    ''' <summary>
    ''' The checksum is computed on the payload in its own mode and appended as text, and the end
    ''' mark goes last. Hex "010203" with XOR and CR gives "01020300", then "010203000D".
    ''' </summary>
    Public Function GetEntirePackage(strData As String, nCheckMode As CheckMode, nEndMark As EndMark, Optional nDisplayMode As DisplayMode = DisplayMode.HexMode) As String
        Dim strPkg As String = strData
        If nDisplayMode = DisplayMode.HexMode Then strPkg = NormalizeHexChars(strData)
        Dim strDat As String = ""
        Select Case nCheckMode
            Case CheckMode.Chk_None
                strDat = strPkg
            Case CheckMode.Chk_Xor
                strDat = strPkg & xorStrValue(strPkg, nDisplayMode)
            Case CheckMode.Chk_Add
                strDat = strPkg & addStrValue(strPkg, nDisplayMode)
            Case CheckMode.Chk_CRC
                strDat = strPkg & crcStrValue(strPkg, nDisplayMode)
            Case CheckMode.Chk_BCS
                strDat = strPkg & addStrBCSValue(strPkg, nDisplayMode)
        End Select
        Return AddEndMark(strDat, nEndMark, nDisplayMode)
    End Function

    ''' <summary>
    ''' Returns "" for any frame that fails CheckEntirePackage. Otherwise it strips the end mark,
    ''' then 2 check characters for XOR or sum, or 4 for CRC or BCS, leaving the payload. The same
    ''' counts apply in character mode, because the check value is kept as text there too.
    ''' </summary>
    Public Function PickPurePackage(strData As String, nCheckMode As CheckMode, nEndMark As EndMark, Optional nDisplayMode As DisplayMode = DisplayMode.HexMode) As String
        Dim strPkg As String = strData
        If nDisplayMode = DisplayMode.HexMode Then strPkg = NormalizeHexChars(strData)
        If Not CheckEntirePackage(strPkg, nCheckMode, nEndMark, nDisplayMode) Then Return ""

        Select Case nEndMark
            Case EndMark.Add_CR
                If nDisplayMode = DisplayMode.HexMode Then strPkg = strPkg.Substring(0, strPkg.Length - 2) _
                    Else strPkg = strPkg.Substring(0, strPkg.Length - 1)
            Case EndMark.Add_CRLF
                If nDisplayMode = DisplayMode.HexMode Then strPkg = strPkg.Substring(0, strPkg.Length - 4) _
                       Else strPkg = strPkg.Substring(0, strPkg.Length - 2)
        End Select

        Select Case nCheckMode
            Case CheckMode.Chk_Xor, CheckMode.Chk_Add
                strPkg = strPkg.Substring(0, strPkg.Length - 2)
            Case CheckMode.Chk_CRC, CheckMode.Chk_BCS
                strPkg = strPkg.Substring(0, strPkg.Length - 4)
        End Select

        Return strPkg
    End Function

End Module
