''' <summary>
''' No explicit values, so members number from zero in declaration order.
''' </summary>
Public Enum AccessVersion
    Version_2003
    Version_2007
    Version_2010
    Version_97 = Version_2003
    Version_2000 = Version_2007
End Enum
