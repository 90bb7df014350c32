''' <summary>
''' The first three members number from zero in declaration order; Version_97 and Version_2000
''' name the Jet (.mdb) and ACE (.accdb) ones.
''' </summary>
Public Enum AccessVersion
    Version_2003
    Version_2007
    Version_2010
    Version_97 = Version_2003
    Version_2000 = Version_2007
End Enum
