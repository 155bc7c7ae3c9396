' Defines three import modes, numbered 0 to 2.
Namespace Importing
Public Enum ImportMode
    STD = 0
    USER = 1
    EXUSER = 2
End Enum
End Namespace
