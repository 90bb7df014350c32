Imports System.Text.RegularExpressions
Imports System.Globalization

Module StringMatch
#Region "Charset Match"
    ''' <summary>
    ''' strRegSet becomes the body of a character class, for example "0-9A-F". An empty strVal never
    ''' matches because of "+". ignoreCase matches without regard to case, and leaves escapes such
    ''' as "\d" as they are.
    ''' </summary>
    Public Function CheckLegalChars(strVal As String, strRegSet As String, Optional ignoreCase As Boolean = False) As Boolean
        strRegSet = "^[" & strRegSet & "]+$"

        If ignoreCase Then
            Dim Reg1 As New Regex(strRegSet, RegexOptions.IgnoreCase)
            Return Reg1.IsMatch(strVal)
        Else
            Dim Reg2 As New Regex(strRegSet)
            Return Reg2.IsMatch(strVal)
        End If
    End Function

    Public Function MatchCharSetWithLength(strVal As String, strRegSet As String, nLength As Integer, Optional bMin As Boolean = False) As Boolean
        ' Example: "[0-9]" with nLength 3 and bMin True builds "^[0-9]{3,}$". strRegSet must be a
        ' single atom so the count applies to all of it.
        Dim strReg As String = "^" & strRegSet & "{" & nLength.ToString.Trim '例如：{3,5}表示匹配3-5位
        If bMin Then strReg &= "," '考虑是否为最小值，如果是则添加“,”，例如{3,}至少匹配3位
        strReg &= "}$"
        Dim reg As New Regex(strReg)

        Return reg.IsMatch(strVal)
    End Function

#End Region

#Region "Integer and Decimal Match"
    'International Format
    Public Function CheckTime(strTime As String) As Boolean
        ' Hour 0-23 with one or two digits, followed by one or two ":mm" parts. "9:05" and
        ' "23:59:59" pass, "24:00" fails.
        Dim strReg1 As String = "^([0-9]|[0-1][0-9]|[2][0-3])(:([0-9]|[0-5][0-9])){1,2}$" 'HH:mm:ss
        Dim reg1 As New Regex(strReg1)
        Return reg1.IsMatch(strTime)
    End Function

    Public Function DeleteThousands(strText As String) As String
        ' Removes every comma, not only thousands separators, so "1,2,3" becomes "123".
        Dim nSegment() As String = strText.Split(",".ToCharArray, StringSplitOptions.RemoveEmptyEntries)
        Return String.Join("", nSegment)
    End Function

    Public Function MatchInt(strInt As String) As Boolean
        Dim strReg As String = "^[+-]{0,1}[0-9]+$" '注意不同地区的小数点和千位符是有异
        Dim reg As New Regex(strReg)
        strInt = DeleteThousands(strInt)
        Return reg.IsMatch(strInt)
    End Function

    Public Function MatchDecimal(strDecimal As String) As Boolean
        Dim strReg As String = "^[+-]{0,1}([0-9]+)(\.[0-9]+){0,1}$"
        Dim reg As New Regex(strReg)
        strDecimal = DeleteThousands(strDecimal)
        Return reg.IsMatch(strDecimal)
    End Function

    Public Function ParseInteger(strText As String) As Integer
        If MatchInt(strText) Then
            ' Digits beyond the Integer range pass the pattern; TryParse then leaves 0.
            Dim nValue As Integer = 0
            Integer.TryParse(strText, NumberStyles.AllowLeadingSign Or NumberStyles.AllowThousands, Nothing, nValue)
            Return nValue
        Else
            Return 0
        End If
    End Function

    Public Function ParseDecimal(strText As String) As Decimal
        Dim IsPercentage As Boolean = False
        ' A trailing "%" divides the value by 100, so "12.5%" gives 0.125.
        If strText.EndsWith("%") Then
            IsPercentage = True
            strText = strText.Substring(0, strText.Length - 1)
        End If
        Dim decValue As Decimal

        ' Text the pattern rejects, or beyond the Decimal range, yields 0, not an error.
        If MatchDecimal(strText) Then
            Decimal.TryParse(strText, NumberStyles.AllowLeadingSign _
            Or NumberStyles.AllowDecimalPoint Or NumberStyles.AllowThousands, Nothing, decValue)
        Else
            decValue = 0D
        End If

        If IsPercentage Then
            Return decValue / 100D
        Else
            Return decValue
        End If
    End Function
#End Region
End Module
