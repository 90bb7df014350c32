''' <summary>
''' Holds string helpers that share no state. StringCompareWithFuzzy compares two strings of equal
''' length, where a wildcard character in either string matches any character. ReplaceSubString
''' replaces only the first occurrence of a substring. RandomPackage depends on ReplaceSubString,
''' calling it once for each asterisk so a template fills with random digits from left to right.
''' </summary>
Module StringProtocols
    '--------------------------------------------------------------------------------
    ' 【功能】：模糊匹配两个字符串，seg为匹配时，不区分大小写
    '--------------------------------------------------------------------------------
    Public Function StringCompareWithFuzzy(ByVal strTarget As String, ByVal strSource As String, ByVal chSeg As Char, Optional ByVal ignoreCase As Boolean = False) As Boolean
        '首先查看字符串是否相同
        If String.Compare(strTarget, strSource, ignoreCase) = 0 Then Return True
        '查看字符串长度是否相同
        If strTarget.Length <> strSource.Length Then Return False
        '查看tmp字符是否为null
        ' A null chSeg means no wildcard, so strings that differ do not match.
        If chSeg = vbNullChar Then Return False
        '模糊比较，当任一一个为seg，或者二者相同时返回True
        If ignoreCase Then
            ' Both strings are uppercased before the per-character loop, so case-insensitive mode
            ' also applies position by position.
            strTarget = strTarget.ToUpper()
            strSource = strSource.ToUpper()
        End If

        ' A position matches when either character is chSeg or the two are equal; with chSeg '?',
        ' "A?C" and "ABC" match because the target holds '?' at index 1.
        For i As Integer = 0 To strTarget.Length - 1
            If strTarget(i) <> chSeg AndAlso strSource(i) <> chSeg AndAlso strTarget(i) <> strSource(i) Then Return False
        Next

        Return True
    End Function
    '--------------------------------------------------------------------------------
    ' 【功能】：在字符串中替换子字符串，每次只替换第一个遇到的字符串
    '--------------------------------------------------------------------------------
    Public Function ReplaceSubString(ByVal strVal As String, ByVal strOld As String, ByVal strNew As String) As String
        ' An empty strOld or strNew returns the input unchanged, so this function never deletes
        ' text.
        If strVal.Contains(strOld) = False OrElse strOld = "" OrElse strNew = "" Then
            Return strVal
        End If

        Dim iIndex As Integer
        iIndex = strVal.IndexOf(strOld, 0)

        If iIndex = -1 Then
            Return strVal
        End If

        ' For example, ReplaceSubString("a**b", "*", "7") finds index 1 and joins "a", "7" and
        ' "*b" into "a7*b".
        Return strVal.Substring(0, iIndex) + strNew + strVal.Substring(iIndex + strOld.Length)
    End Function

    '--------------------------------------------------------------------------------
    ' 【功能】：随机生成数字可匹配generate random package by strData
    '--------------------------------------------------------------------------------
    Public Function RandomPackage(ByVal strData As String, Optional ByVal bHex As Boolean = True) As String
        Dim objRandom As New Random()

        ' The loop always ends, because each pass replaces one asterisk with a character that is
        ' never an asterisk.
        Do While strData.Contains("*")
            ' Next() is never negative, so Mod 16 stays within 0 to 15 and fits a Byte.
            Dim nRand As Byte = objRandom.Next() Mod 16
            ' When bHex is False the value is reduced to 0 through 9, so the template gets decimal
            ' digits; "X1" then writes one uppercase hex character.
            If Not bHex Then nRand = nRand Mod 10
            Dim strRand As String = nRand.ToString("X1")

            strData = ReplaceSubString(strData, "*", strRand)
            ' Each placeholder adds a 13 ms pause, so the call's duration grows with the number of
            ' asterisks.
            System.Threading.Thread.Sleep(13)
        Loop

        Return strData
    End Function


End Module

#Region "StringProtocols Modification"
' ●2017/05/25 2017/05/25
' 文件创建，主要包含了字符串之间的模糊匹配、字符串中子串的替换
' 以及根据特定格式生产字符串等模块
#End Region
