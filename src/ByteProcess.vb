Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' Conversion helpers for the tool. Hex text is uppercase with no separators unless a method says
''' otherwise. Many methods return 0, "" or Nothing on input of the wrong length or form.
''' </summary>
Module ByteProcess

    ''' <summary>
    ''' 16进制表示字符串中插入空格
    ''' </summary>
    ''' <param name="strData"></param>
    ''' <param name="chSeg"></param>
    ''' <returns></returns>
    Public Function InsertCharToString(ByVal strData As String, Optional ByVal chSeg As Char = " "c) As String
        ' Puts chSeg between every single character, not every pair: "0A1B" becomes "0 A 1 B". No
        ' separator follows the last character.
        Dim strResult As String = ""
        For i = 0 To strData.Length - 1
            strResult += strData(i)
            If (i < strData.Length - 1) Then
                strResult += chSeg
            End If
        Next
        Return strResult
    End Function

    ''' <summary>
    ''' 去除字符串中特定的字符
    ''' </summary>
    ''' <param name="strVal">待处理的字符串</param>
    ''' <param name="chSegs">连续的几个分隔符,如:" ,\n\r,"</param>
    ''' <param name="strSegsNew">将分隔符替换为新的字符串(若不替换则为""):"</param>
    ''' <returns></returns>
    Public Function TrimAllChar(ByVal strVal As String, ByVal chSegs As String, Optional ByVal strSegsNew As String = "") As String
        ' Split with an empty separator array would split on whitespace instead, so an empty
        ' chSegs must return the input unchanged.
        If (chSegs.Length = 0) Then
            Return strVal
        End If
        Dim chSegArray() As Char = chSegs.ToCharArray()
        ' RemoveEmptyEntries collapses runs of separators and drops leading and trailing ones: " A
        ' B " with " " and "," gives "A,B".
        Dim aString() As String = strVal.Split(chSegArray, System.StringSplitOptions.RemoveEmptyEntries)
        Return String.Join(strSegsNew, aString)
    End Function

    ''' <summary>
    ''' 格式化16进制字符串
    ''' </summary>
    ''' <param name="strHexChars"></param>
    ''' <returns></returns>
    Public Function NormalizeHexChars(ByVal strHexChars As String) As String
        ' Only spaces are removed; tabs and line breaks remain.
        Return TrimAllChar(strHexChars, " ", "").ToUpper()
    End Function

    ''' <summary>
    ''' 在16进制字符串中每两个字符之间插入一个空格
    ''' </summary>
    ''' <param name="strHexChars"></param>
    ''' <returns></returns>
    Public Function InsertSpaceToHexChars(ByVal strHexChars As String) As String
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim strResult As String = ""
        strHexChars = NormalizeHexChars(strHexChars)
        ' The index of the last whole pair: "0a1b" gives j = 1 and "0A 1B", and an odd last digit
        ' is dropped. Empty input gives j = -1, so the loop is skipped and "" is returned.
        j = strHexChars.Length \ 2 - 1
        For i = 0 To j
            strResult += strHexChars.Substring(i * 2, 2)

            ' Leaving the loop here keeps a space off the end.
            If (i = j) Then
                Exit For
            Else
                strResult += " "
            End If
        Next
        Return strResult
    End Function

    ''' <summary>
    ''' 删除16进制字符串中的空格
    ''' </summary>
    ''' <param name="strHexChars"></param>
    ''' <returns></returns>
    Public Function DeleteSpaceFromHexChars(ByVal strHexChars As String) As String
        Return NormalizeHexChars(strHexChars)
    End Function

    ''' <summary>
    ''' 将一个字节(0-255)转换为两位16进制字符串,如对于1,返回"01"
    ''' </summary>
    ''' <param name="iVal">需转换的字节</param>
    ''' <param name="bNot">是否取反</param>
    ''' <returns></returns>
    Public Function ByteToTwoHexChars(ByVal iVal As Integer, Optional ByVal bNot As Boolean = False) As String
        If (bNot) Then
            ' Not flips all 32 bits, so the mask below must come after it: 1 becomes FFFFFFFE,
            ' then "FE".
            iVal = Not iVal
        End If
        ' Only the low byte is kept, so 0x1FF and -1 both give "FF".
        iVal = iVal And &HFF
        Return iVal.ToString("X2")
    End Function

    ''' <summary>
    ''' 将字节数组转化为16进制的字符串
    ''' </summary>
    ''' <param name="byteArray"></param>
    ''' <returns></returns>
    Public Function BytesToHexChars(ByRef byteArray As Byte()) As String
        Dim strResult As String = ""
        Dim i As Integer = 0
        ' Nothing gives "" rather than an error; an empty array also gives "".
        If (byteArray Is Nothing) Then
            Return ""
        End If
        For i = 0 To byteArray.Length - 1
            strResult += ByteToTwoHexChars(byteArray(i))
        Next
        Return strResult
    End Function

    ''' <summary>
    ''' 将一个字(双字节)转换为四位16进制字符串,如对于1,大端返回"0001",小端返回"0100"
    ''' </summary>
    ''' <param name="wVal"></param>
    ''' <param name="bigEndian">是否是大端模式</param>
    ''' <returns></returns>
    Public Function WordToHexChars(ByVal wVal As Long, Optional ByVal bigEndian As Boolean = True) As String
        ' Only the low 16 bits are used; 0x12345 gives "2345".
        wVal = wVal And &HFFFF&
        Dim strCharsAsBigEndian As String = wVal.ToString("X4")

        If (bigEndian) Then
            Return strCharsAsBigEndian
        Else
            ' Little endian swaps the two byte pairs: 0x1234 gives "3412", and 1 gives "0100".
            Dim str3rd4Char As String = strCharsAsBigEndian.Substring(2)
            Dim str1st2Char As String = strCharsAsBigEndian.Substring(0, 2)
            Return str3rd4Char + str1st2Char
        End If
    End Function

    ''' <summary>
    ''' 验证两位16进制的字符串(大小写混用)
    ''' </summary>
    ''' <param name="strHexChars">要判断的字符串</param>
    ''' <returns>true-正确的两位16进制字符串,false-不是两位或不是16进制字符串</returns>
    Public Function CheckTwoHexChars(ByVal strHexChars As String) As Boolean
        ' The anchors demand exactly two characters. Lowercase passes because the input is
        ' uppercased before matching.
        Dim strPattern As String = "^([0-9A-F]){2}$"
        Dim r As Regex = New Regex(strPattern)
        Return r.IsMatch(strHexChars.ToUpper())
    End Function

    ''' <summary>
    ''' 将2位16进制字符串转化为一个字节0-255
    ''' </summary>
    ''' <param name="strHexChars">2位16进制字符串</param>
    ''' <param name="bNot">是否取反</param>
    ''' <returns></returns>
    Public Function TwoHexCharsToByte(ByVal strHexChars As String, Optional ByVal bNot As Boolean = False) As Byte
        strHexChars = NormalizeHexChars(strHexChars)
        ' Invalid input returns 0, the same as a valid "00", so callers cannot tell them apart.
        If Not CheckTwoHexChars(strHexChars) Then
            Return 0
        End If
        Dim bResult As Byte = Byte.Parse(strHexChars, Globalization.NumberStyles.AllowHexSpecifier)
        If (bNot) Then
            ' Not on a Byte stays within 0-255: "01" gives 0xFE.
            bResult = Not bResult
        End If
        Return bResult
    End Function

    ''' <summary>
    ''' 将4位16进制的字符串(大小写混用)转化为大端整数
    ''' </summary>
    ''' <param name="strHexChars">4位16进制字符串</param>
    ''' <returns></returns>
    Public Function FourHexCharsToInteger(ByVal strHexChars As String) As Integer
        strHexChars = NormalizeHexChars(strHexChars)
        ' Any length other than four after removing spaces, or a character that is not hex, returns
        ' 0, the same as "0000". Four hex digits never exceed 65535, so the result is never negative.
        If (strHexChars.Length <> 4) Then
            Return 0
        End If
        Dim nResult As Integer = 0
        Integer.TryParse(strHexChars, Globalization.NumberStyles.AllowHexSpecifier, Nothing, nResult)
        Return nResult
    End Function

    ''' <summary>
    ''' 将大小写混用的16进制字符串转化为字节数组
    ''' </summary>
    ''' <param name="strHexChars">16进制的字符串</param>
    ''' <returns></returns>
    Public Function HexCharsToBytes(ByVal strHexChars As String) As Byte()
        strHexChars = NormalizeHexChars(strHexChars)
        ' An odd last digit is dropped: "0A1" gives {10}.
        Dim nByteCount As Integer = strHexChars.Length \ 2
        ' Empty input, or a single hex digit, returns Nothing rather than an empty array.
        If (nByteCount < 1) Then
            Return Nothing
        End If
        Dim pByteArray(nByteCount - 1) As Byte
        For i = 0 To nByteCount - 1
            ' A pair that is not valid hex becomes 0 instead of raising an error: "ZZ01" gives {0,
            ' 1}.
            pByteArray(i) = TwoHexCharsToByte(strHexChars.Substring(i * 2, 2))
        Next
        Return pByteArray
    End Function

    ''' <summary>
    ''' 将字节数组数据转化为Ascii字符串
    ''' </summary>
    ''' <param name="bData">字节数组数据</param>
    ''' <returns></returns>
    Public Function BytesToString(ByRef bData() As Byte) As String
        Dim aByteEncoding As ASCIIEncoding = New ASCIIEncoding()
        ' Nothing, as HexCharsToBytes returns for empty input, gives "".
        If (IsNothing(bData)) Then
            Return ""
        End If
        ' ASCIIEncoding decodes each byte above 0x7F as '?', so non-ASCII data does not survive
        ' the round trip.
        Return aByteEncoding.GetString(bData)
    End Function

    ''' <summary>
    ''' 将字符串转化为字节数组
    ''' </summary>
    ''' <param name="strVal">正常的字符串</param>
    ''' <returns></returns>
    Public Function StringToBytes(ByVal strVal As String) As Byte()
        Dim aByteEncoding As ASCIIEncoding = New ASCIIEncoding()
        ' Characters outside ASCII are encoded as '?' (0x3F).
        Return aByteEncoding.GetBytes(strVal)
    End Function

    ''' <summary>
    ''' 将大小写混用的16进制字符串表示的数据解释为Ascii字符串
    ''' </summary>
    ''' <param name="strHexChars">16进制的字符串</param>
    ''' <returns></returns>
    Public Function HexCharsToString(ByVal strHexChars As String) As String
        ' HexCharsToBytes returns Nothing for empty input, which BytesToString turns into "".
        Dim bData() As Byte = HexCharsToBytes(strHexChars)
        Return BytesToString(bData)
    End Function

    ''' <summary>
    ''' 将Ascii字符串转化为大小写混用的16进制字符串表示的数据
    ''' </summary>
    ''' <param name="strVal"></param>
    ''' <returns></returns>
    Public Function StringToHexChars(ByVal strVal As String) As String
        Dim aByteEncoding As ASCIIEncoding = New ASCIIEncoding()
        Dim bData() As Byte = aByteEncoding.GetBytes(strVal)
        Return BytesToHexChars(bData)
    End Function

    ''' <summary>
    ''' 不论大小，交换4个字符的前2和后2个字符.如:转换前"1234".转换后为"3412",并不是"4321"
    ''' </summary>
    ''' <param name="strSource">原始的4个字符的字符串</param>
    ''' <returns></returns>
    Public Function SwapTwoTwo(ByVal strSource As String) As String
        If (strSource.Length <> 4) Then
            Return ""
        End If
        Return strSource.Substring(2, 2) + strSource.Substring(0, 2)
    End Function

    ''' <summary>
    ''' 不论大小，交换n*4个字符的前2和后2个字符
    ''' </summary>
    ''' <param name="strSource">源字符串:"1234" 返回:"3412"</param>
    ''' <returns></returns>
    Public Function SwapTwoTwoAll(ByVal strSource As String) As String
        Dim strResult As String = ""
        ' Integer division drops any tail beyond a multiple of four: "123456" gives "3412". Fewer
        ' than four characters returns "".
        Dim nCount As Integer = strSource.Length \ 4
        If (nCount < 1) Then
            Return ""
        End If
        For i = 0 To nCount - 1
            strResult += SwapTwoTwo(strSource.Substring(i * 4, 4))
        Next
        Return strResult
    End Function

    ''' <summary>
    ''' 检查Ascii字符串中有无汉字,也适用于其他类 似双字节(或多字节)的需要额外编码空间的符号(如日文,汉字)
    ''' </summary>
    ''' <param name="strVal">Ascii字符串</param>
    ''' <returns></returns>
    Public Function ContainChinese(ByVal strVal As String) As Boolean
        Dim aByteEncoding As ASCIIEncoding = New ASCIIEncoding()
        Dim bData() As Byte = aByteEncoding.GetBytes(strVal)
        For i = 0 To bData.Length - 1
            ' The ASCII encoder writes 63 ('?') for every non-ASCII character, so this looks for
            ' those substitutes; a literal '?' in the input is not one. Up to the first substitute,
            ' each character gives one byte, so bData(i) comes from strVal(i).
            If (bData(i) = 63 AndAlso strVal(i) <> "?"c) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' 将Unicode字符串转化为16进制的字符串,字母为大写
    ''' </summary>
    ''' <param name="strVal">一个Unicode字符串</param>
    ''' <param name="bigEndian">是否是大端模式</param>
    ''' <returns></returns>
    Public Function StringToUnicodeHexChars(ByVal strVal As String, Optional ByVal bigEndian As Boolean = True) As String
        ' The byte order mark flag affects only GetPreamble, so GetBytes emits no BOM: "A" gives
        ' "0041" big endian and "4100" little endian.
        Dim unicodeEncoding As New UnicodeEncoding(bigEndian, True)

        If (strVal.Length = 0) Then
            Return ""
        End If

        Dim bData() As Byte = unicodeEncoding.GetBytes(strVal)
        Return BytesToHexChars(bData)
    End Function

    ''' <summary>
    ''' 将大小写都可以的16进制的字符串转化为Unicode字符串
    ''' </summary>
    ''' <param name="strHexChars">一个Unicode字符串对应16进制字符串</param>
    ''' <param name="bigEndian">是否是大端模式</param>
    ''' <returns></returns>
    Public Function UnicodeHexCharsToString(ByVal strHexChars As String, Optional ByVal bigEndian As Boolean = True) As String
        Dim unicodeEncoding As New UnicodeEncoding(bigEndian, True)
        strHexChars = NormalizeHexChars(strHexChars)
        ' Fewer than four hex digits, one UTF-16 code unit, returns "". bigEndian must match the
        ' value used to produce the hex.
        Dim nCount As Integer = strHexChars.Length \ 4
        If (nCount = 0) Then
            Return ""
        End If
        Dim bData() As Byte = HexCharsToBytes(strHexChars)
        Return unicodeEncoding.GetString(bData)
    End Function

    ''' <summary>
    ''' Unicode字符串加密为16进制的形式.若待加密的字符串有汉字,尽量使用本函数编码.若只包含ASCII可以使用其他函数编码
    ''' </summary>
    ''' <param name="strSource">待加密的字符串</param>
    ''' <param name="strKey">密钥(不支持汉字)</param>
    ''' <param name="bigEndian">是否是大端模式</param>
    ''' <returns></returns>
    Public Function Encode_Unicode(ByVal strSource As String, ByVal strKey As String, Optional ByVal bigEndian As Boolean = True) As String
        ' In VB, Nothing compares equal to "", so a Nothing source or key also returns "".
        If (strSource = "" Or strKey = "") Then
            Return ""
        End If
        Dim unicodeEncoding As New UnicodeEncoding(bigEndian, True)
        Dim pByteSource() As Byte = unicodeEncoding.GetBytes(strSource)
        ' The key is encoded with the same byte order, so each key character gives two bytes and
        ' the key bytes change with bigEndian.
        Dim pByteKey() As Byte = unicodeEncoding.GetBytes(strKey)
        Dim k As Integer = 0

        For i = 0 To pByteSource.Length - 1
            ' XOR with the repeating key; running the result through again with the same key and
            ' byte order restores it. Example: "A" with key "A", big endian: 00 41 Xor 00 41 gives
            ' "0000".
            pByteSource(i) = pByteSource(i) Xor pByteKey(k)
            k += 1
            ' Wrapping k repeats the key across a source longer than the key.
            If (k = pByteKey.Length) Then
                k = 0
            End If
        Next
        Return BytesToHexChars(pByteSource)
    End Function

    ''' <summary>
    ''' 将16进制的字符串解密为正常的字符串表示的数据
    ''' </summary>
    ''' <param name="strEncodedHex">加密后的16进制的字符串</param>
    ''' <param name="strKey">密钥(只支持英文,不支持汉字)</param>
    ''' <param name="bigEndian">是否是大端模式</param>
    ''' <returns></returns>
    Public Function Decode_Unicode(ByVal strEncodedHex As String, ByVal strKey As String, Optional ByVal bigEndian As Boolean = True) As String
        If (strEncodedHex = "" Or strKey = "") Then
            Return ""
        End If
        Dim unicodeEncoding As New UnicodeEncoding(bigEndian, True)
        ' Decoding needs the same key and bigEndian as Encode_Unicode, since the key bytes are
        ' rebuilt here.
        Dim pByteSource() As Byte = HexCharsToBytes(strEncodedHex)
        If (pByteSource Is Nothing) Then
            Return ""
        End If
        Dim pByteKey() As Byte = unicodeEncoding.GetBytes(strKey)
        Dim k As Integer = 0

        For i = 0 To pByteSource.Length - 1
            pByteSource(i) = pByteSource(i) Xor pByteKey(k)
            k += 1
            If (k = pByteKey.Length) Then
                k = 0
            End If
        Next
        ' Bytes are read back with the same byte order they were XORed in.
        Return unicodeEncoding.GetString(pByteSource)
    End Function

    ' One generator for the module: a new clock-seeded one on each call repeats its values when
    ' called in quick succession.
    Private ReadOnly rRandom As New Random()

    ''' <summary>
    ''' 返回一个随机字节
    ''' </summary>
    ''' <returns></returns>
    Public Function GetRandomByte(Optional ByVal nFrom As Byte = 0, Optional ByVal nTo As Byte = 255) As Byte
        If (nFrom > nTo Or nFrom < 0 Or nTo > 255) Then
            Return 0
        End If
        ' Random.Next excludes its upper bound, so nTo + 1 makes the range nFrom to nTo inclusive.
        Return rRandom.Next(nFrom, nTo + 1)
    End Function

    ''' <summary>
    ''' 返回指定个数的字节数组
    ''' </summary>
    ''' <param name="nCount">个数</param>
    ''' <returns></returns>
    Public Function GetRandomBytes(ByVal nCount As Integer) As Byte()
        ' A count below 1 still yields one random byte; the result is never empty.
        If (nCount < 1) Then
            nCount = 1
        End If
        Dim obBytes(nCount - 1) As Byte
        rRandom.NextBytes(obBytes)
        Return obBytes
    End Function

    ''' <summary>
    ''' 检查第N位是否为1
    ''' </summary>
    ''' <param name="bData">要检查的1个字节</param>
    ''' <param name="nBit">bit位:0-7</param>
    ''' <returns>true-是bit=1,false-不是bit=1</returns>
    Public Function CheckByteBit(ByVal bData As Byte, ByVal nBit As Integer) As Boolean
        ' Bits outside 0-7 report False rather than raising an error.
        If (nBit > 7 Or nBit < 0) Then
            Return False
        End If
        ' Math.Pow returns Double; converting it gives the single-bit mask, e.g. 7 gives 128.
        Dim bFlag As Byte = Math.Pow(2, nBit)
        ' Any nonzero And result converts to True.
        If (bData And bFlag) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' 第N位置1
    ''' </summary>
    ''' <param name="bData">原始字节</param>
    ''' <param name="nBit">bit位:0-7</param>
    ''' <returns>调整后的字节</returns>
    Public Function SetByteBit(ByVal bData As Byte, ByVal nBit As Integer) As Byte
        ' Bits outside 0-7 leave the byte unchanged.
        If (nBit > 7 Or nBit < 0) Then
            Return bData
        End If
        Dim bFlag As Byte = Math.Pow(2, nBit)
        ' Example: 0x01 with bit 3 gives 0x09.
        Return bData Or bFlag
    End Function

    ''' <summary>
    ''' 第N位置0
    ''' </summary>
    ''' <param name="bData">原始字节</param>
    ''' <param name="nBit">bit位:0-7</param>
    ''' <returns>调整后的字节</returns>
    Public Function ResetByteBit(ByVal bData As Byte, ByVal nBit As Integer) As Byte
        If (nBit > 7 Or nBit < 0) Then
            Return bData
        End If
        ' XOR with 0xFF inverts the mask so only the target bit is cleared: bit 2 gives 0xFB, and
        ' 0x0F becomes 0x0B.
        Dim bFlag As Byte = Math.Pow(2, nBit) Xor &HFF
        Return bData And bFlag
    End Function

End Module
