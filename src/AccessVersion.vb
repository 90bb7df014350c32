''' <summary>
''' Lists three version choices as an enumeration, numbered zero to two by default.
''' </summary>
Public Enum AccessVersion
    Version_97
    Version_2000
    Version_2010
End Enum
