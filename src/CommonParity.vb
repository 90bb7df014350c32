''' <summary>
''' Groups three enumerations with fixed numeric values: check mode choices, a line ending of none,
''' CR or CR LF, and character or hex display.
''' </summary>
Module CommonParity

    Public Enum CheckMode
        Chk_None = 0
        Chk_Xor = 1
        Chk_Add = 2
        Chk_CRC = 3
        Chk_BCS = 4
    End Enum

    Public Enum EndMark
        Add_None = 0
        Add_CR = 1
        Add_CRLF = 2
    End Enum

    Public Enum DisplayMode
        CharMode = 0
        HexMode = 1
    End Enum

End Module
