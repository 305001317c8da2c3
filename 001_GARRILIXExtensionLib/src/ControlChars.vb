' Exposes the ASCII control characters, codes 0 through 31 plus 127, as shared read-only Char
' fields named by their ASCII abbreviations. Each field is built by Convert.ToChar from its
' integer code. The fields are ReadOnly rather than Const, so they cannot be used where a constant
' expression is required, such as a Select Case label or an attribute argument.
Imports Microsoft.VisualBasic
''' <summary>
'''    Add some constants that are missing in .net
'''    There are a few here that VB knows but c# does not.
''' </summary>
Public Class ControlChars
    ''' <summary>
    ''' Tab and HT both hold code 9, so either name gives the same character.
    ''' </summary>
    Public Shared ReadOnly Tab As Char = Convert.ToChar(&H9)
    ''' <summary>
    ''' NullChar and NUL are the same character, code 0, under two names.
    ''' </summary>
    Public Shared ReadOnly NullChar As Char = Convert.ToChar(0)
    Public Shared ReadOnly NUL As Char = Convert.ToChar(0)
    Public Shared ReadOnly SOH As Char = Convert.ToChar(1)
    Public Shared ReadOnly STX As Char = Convert.ToChar(2)
    Public Shared ReadOnly ETX As Char = Convert.ToChar(3)
    Public Shared ReadOnly EOT As Char = Convert.ToChar(4)
    Public Shared ReadOnly ENQ As Char = Convert.ToChar(5)
    Public Shared ReadOnly ACK As Char = Convert.ToChar(6)
    Public Shared ReadOnly BEL As Char = Convert.ToChar(7)
    Public Shared ReadOnly BS As Char = Convert.ToChar(8)
    Public Shared ReadOnly HT As Char = Convert.ToChar(9)
    Public Shared ReadOnly LF As Char = Convert.ToChar(10)
    Public Shared ReadOnly VT As Char = Convert.ToChar(11)
    Public Shared ReadOnly FF As Char = Convert.ToChar(12)
    Public Shared ReadOnly CR As Char = Convert.ToChar(13)
    Public Shared ReadOnly SO As Char = Convert.ToChar(14)
    Public Shared ReadOnly SI As Char = Convert.ToChar(15)
    Public Shared ReadOnly DLE As Char = Convert.ToChar(16)
    Public Shared ReadOnly DC1 As Char = Convert.ToChar(17)
    Public Shared ReadOnly DC2 As Char = Convert.ToChar(18)
    Public Shared ReadOnly DC3 As Char = Convert.ToChar(19)
    Public Shared ReadOnly DC4 As Char = Convert.ToChar(20)
    Public Shared ReadOnly NAK As Char = Convert.ToChar(21)
    Public Shared ReadOnly SYN As Char = Convert.ToChar(22)
    Public Shared ReadOnly ETB As Char = Convert.ToChar(23)
    Public Shared ReadOnly CAN As Char = Convert.ToChar(24)
    Public Shared ReadOnly EM As Char = Convert.ToChar(25)
    ''' <summary>
    ''' SUB is bracketed because Sub is a reserved word in Visual Basic.
    ''' </summary>
    Public Shared ReadOnly [SUB] As Char = Convert.ToChar(26)
    Public Shared ReadOnly ESC As Char = Convert.ToChar(27)
    Public Shared ReadOnly FS As Char = Convert.ToChar(28)
    Public Shared ReadOnly GS As Char = Convert.ToChar(29)
    Public Shared ReadOnly RS As Char = Convert.ToChar(30)
    Public Shared ReadOnly US As Char = Convert.ToChar(31)
    ''' <summary>
    ''' DEL is 127, outside the 0 to 31 run of the fields above.
    ''' </summary>
    Public Shared ReadOnly DEL As Char = Convert.ToChar(127)
End Class
