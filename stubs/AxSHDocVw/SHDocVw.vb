' Stand-in for the SHDocVw interop enumerations that the program uses, with the values of the
' real ones.
Namespace SHDocVw
    Public Enum OLECMDID
        OLECMDID_CUT = 11
        OLECMDID_COPY = 12
        OLECMDID_PASTE = 13
        OLECMDID_SELECTALL = 17
    End Enum

    <Flags()> _
    Public Enum OLECMDF
        OLECMDF_SUPPORTED = 1
        OLECMDF_ENABLED = 2
    End Enum

    Public Enum OLECMDEXECOPT
        OLECMDEXECOPT_DODEFAULT = 0
    End Enum
End Namespace
