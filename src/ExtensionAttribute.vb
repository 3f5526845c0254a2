''' <summary>
''' Declares ExtensionAttribute, usable once on an assembly, method or class, not inherited.
''' </summary>
<AttributeUsage(AttributeTargets.Assembly Or AttributeTargets.Method Or AttributeTargets.Class, AllowMultiple:=False, Inherited:=False)> _
Friend Class ExtensionAttribute
    Inherits Attribute
End Class
