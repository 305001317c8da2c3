#Region "ENUM für NetworkConnection"
''' <summary>
''' Any is zero, and Disk, Print and Reserved each occupy a separate bit.
''' </summary>
Public Enum ResourceType

    Any = &H0
    Disk = &H1
    Print = &H2
    Reserved = &H8
End Enum

''' <summary>
''' No member is zero, so a default-initialised ResourceScope variable matches no named value.
''' </summary>
Public Enum ResourceScope

    Connected = &H1
    GlobalNetwork = &H2
    Remembered = &H3
    Recent = &H4
    Context = &H5
End Enum

Public Enum ResourceDisplaytype

    Generic = &H0
    Domain = &H1
    Server = &H2
    Share = &H3
    File = &H4
    Group = &H5
    Network = &H6
    Root = &H7
    Shareadmin = &H8
    Directory = &H9
    Tree = &HA
    Ndscontainer = &HB
End Enum
#End Region
