''' <summary>
''' No explicit values, so members number from zero in declaration order.
''' </summary>
Public Enum AccessVersion
    Version_2003
    Version_2007
    Version_2010
End Enum
