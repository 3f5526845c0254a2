''' <summary>
''' Jewel with a name and a slot count; the constructor is private, so instances come only from the
''' shared 剛力珠 entry or from FromName, which always sets one slot. ToString returns Name.
''' </summary>
Public Class Jewel
    Public Shared 剛力珠 As New Jewel("剛力珠", 1)
    Public Name As String
    Public UseSlots As Integer

    Private Sub New(ByVal name As String, ByVal slots As Integer)
        Me.Name = name
        Me.UseSlots = slots
    End Sub

    Public Shared Function FromName(ByVal name As String) As Jewel
        Return New Jewel(name, 1)
    End Function

    Public ReadOnly Property NarrowName() As String
        Get
            Return Name.ToNarrow()
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class
