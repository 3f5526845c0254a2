''' <summary>
''' Serializable pairing of an integer Id with a Text string, with text formatting and value
''' comparison.
''' </summary>
<System.Serializable()> _
Public Class PasteData
    Public Text As String
    Public Id As Integer

    Public Sub New(ByVal i As Integer, ByVal t As String)
        Id = i
        Text = t
    End Sub

    ''' <summary>
    ''' Yields "Id: Text", so Id 7 with Text "abc" gives "7: abc".
    ''' </summary>
    Public Overloads Function ToString() As Object
        Return Id & ": " & Text
    End Function
    ''' <summary>
    ''' An argument that is not a PasteData gives False; otherwise Id and Text must both match.
    ''' </summary>
    Public Overloads Function Equals(ByVal obj As Object) As Object
        If obj Is Nothing Then
            Return Nothing
        End If

        Dim other As PasteData = TryCast(obj, PasteData)
        If other Is Nothing Then
            Return False
        Else
            Return other.Id = Id AndAlso other.Text.Equals(Text)
        End If
    End Function
End Class
