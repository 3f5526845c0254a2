' Extension helpers that measure and pad strings by code page 932 byte count and convert between
' narrow and wide Japanese characters.
Imports System.Text

''' <summary>
''' 文字列関係の拡張クラス
''' </summary>
''' <remarks></remarks>
<HideModuleName()> Module StringExtenstions
    <Extension()> _
    Public Function PadRightWithSpace(ByVal str As String, ByVal byteCount As Integer) As String
        ' Pads to a byte width. For example, a 2-character full-width string has 4 bytes, so with
        ' byteCount 10 it becomes PadRight(8), which adds 6 spaces for 10 bytes in total.
        Return str.PadRight(byteCount - GetByteCount(str) + str.Length)
    End Function

    <Extension()> _
    Public Function GetByteCount(ByVal str As String) As Integer
        Return Encoding.GetEncoding(932).GetByteCount(str)
    End Function

    <Extension()> _
    Public Function ToNarrow(ByVal str As String) As String
        Return StrConv(str, VbStrConv.Narrow, 1041)
    End Function

    <Extension()> _
    Public Function ToWide(ByVal str As String) As String
        Return StrConv(str, VbStrConv.Wide, 1041)
    End Function

    <Extension()> _
    Public Function IsEmpty(ByVal str As String) As Boolean
        Return str.Length = 0
    End Function
End Module
