''' <summary>
''' Loggingstufe. 
''' </summary>
Public Enum eLevel As Integer
    NotSet = -1
    None = 0
    SystemError = 1
    [Error] = 2
    ''' <summary>
    ''' The start entry written by ModulLogger's assembly constructor uses this level.
    ''' </summary>
    Protocol = 3
    Warning = 4
    Info = 5
    Log = 6
    Debug = 7
    Verbose = 8

End Enum
