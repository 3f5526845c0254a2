''' <summary>
''' Declaring this type lets extension methods compile against .NET Framework 2.0, whose libraries
''' lack it.
''' </summary>
<AttributeUsage(AttributeTargets.Assembly Or AttributeTargets.Method Or AttributeTargets.Class, AllowMultiple:=False, Inherited:=False)> _
Friend Class ExtensionAttribute
    Inherits Attribute
End Class

Module StringExtenstions
    Public Function IsEmpty(ByVal str As String) As Boolean
        ' Passing Nothing throws.
        Return str.Equals(String.Empty)
    End Function

    Public Function ToNarrow(ByVal str As String) As String
        Return StrConv(str, VbStrConv.Narrow)
    End Function

    Public Function PadRightWithSpace(ByVal str As String, ByVal len As Integer) As String
        Dim be As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
        ' A string already longer than len is returned as is, not cut.
        If len < be.GetByteCount(str) Then Return str
        Dim spaces As Integer = len - be.GetByteCount(str)
        str &= New String(" ", spaces)
        be = Nothing
        Return str
    End Function

    Public Function GetByteCount(ByVal str As String) As Integer
        Dim be As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
        Return be.GetByteCount(str)
    End Function

End Module
