' An empty marker attribute, allowed at most once on each property.
Imports System

<AttributeUsage(AttributeTargets.[Property], AllowMultiple:=False)> _
Public NotInheritable Class NoDisplayAttribute
    Inherits Attribute

End Class
