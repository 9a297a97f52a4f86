' Replacement for Engine.PCDMIS of the maker's own Engine library (not to be had): the size types
' that frmHaupt passes to its size readers.
Namespace PCDMIS

    Public Enum ENUM_SIZE_TYPE
        SIZE_TYPE_DEFINED = 340
        SIZE_TYPE_SIZE = 1049
        SIZE_TYPE_LOCATION = 1050
    End Enum

End Namespace
