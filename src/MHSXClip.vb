Imports System.Text.RegularExpressions

Public Class MHSXClip
    Inherits Clip

    Public MaxLineLength As Integer = 46

    Public viewHeader As Boolean = True
    Public viewNewLineAfterHeader As Boolean = True

    Public viewNewLineAfterEquipment As Boolean = True

    Public viewNewLineAfterData As Boolean = True

    Public viewDefense As Boolean = True
    Public viewSlotSummary As Boolean = True
    Public viewRegists As Boolean = True

    ''' <summary>
    ''' Raw clip text from the constructor; while it is empty, ToString returns an empty string.
    ''' </summary>
    Private _lines As String = String.Empty

    Public Overrides Function ToString() As String
        Dim me_str As String = String.Empty

        If Not _lines.Equals(String.Empty) Then
            Dim separated As String()
            Dim line As String = ToNarrow(_lines)

            'ステータス行の置換
            Dim repls = {New String() {"【勝ち猫】(劣)", "[勝-]"}, _
                         New String() {"【負け犬】(劣)", "[負-]"}, _
                         New String() {"【", "["}, _
                         New String() {"】", "]"}, _
                         New String() {"※", "*"}, _
                         New String() {"●", "o"}, _
                         New String() {"○", "-"}, _
                         New String() {"■", "*"}, _
                         New String() {"□", "="}, _
                         New String() {"勝ち猫", "勝"}, _
                         New String() {"負け犬", "負"}, _
                         New String() {"珠", ""}}

            ' Order matters: the (劣) entries must run before the bracket and 勝ち猫/負け犬 entries, or
            ' those would rewrite the text first and the longer patterns would no longer match.
            For Each repl As String() In repls
                line = line.Replace(repl(0), repl(1))
            Next

            'ステータス行の分割
            Dim newLine(5)() As String

            ' Split is on CR only; a leftover LF from CRLF is removed by the Trim below. The text
            ' needs at least ten lines because indexes 2 through 9 are read.
            separated = line.Split(vbCr)

            For i As Integer = 0 To separated.Length - 1
                separated(i) = separated(i).Trim()
            Next

            ' Collapses space runs and drops the space after commas so a comma list stays one
            ' column, then splits on single spaces; "A  B, C" becomes {"A", "B,C"}.
            Dim SplitColumns = Function(str As String)
                                   Return _
                                       Regex.Replace(str, " +", " ") _
                                           .Replace(", ", ",") _
                                           .Split(" ")
                               End Function

            '武器スロ情報
            Dim ws As String() = SplitColumns(separated(2))
            ' The weapon's second column is left empty so its later columns line up with the
            ' armour rows.
            newLine(0) = New String() {ws(0), "", If(ws.Length > 1, ws(1), ""), If(ws.Length > 2, ws(2), "")}

            '頭・体・腕・腰・脚
            For j As Integer = 3 To 7
                ws = SplitColumns(separated(j))
                newLine(j - 2) = IfSpEquip(ws)
            Next

            'とりあえず理想系を羅列してる
            Dim SpaceLength As Integer = 0
            ' Widest first column in Shift_JIS bytes, so full-width characters count double; names
            ' of 10 and 14 bytes give 14.
            For Each v As String In {newLine(0)(0), newLine(1)(0), newLine(2)(0), _
                                     newLine(3)(0), newLine(4)(0), newLine(5)(0)}

                SpaceLength = Math.Max(SpaceLength, GetByteCount(v))
            Next

            separated(2) = getFormatedLine(newLine(0), SpaceLength) '武器
            separated(3) = getFormatedLine(newLine(1), SpaceLength)
            separated(4) = getFormatedLine(newLine(2), SpaceLength)
            separated(5) = getFormatedLine(newLine(3), SpaceLength)
            separated(6) = getFormatedLine(newLine(4), SpaceLength)
            separated(7) = getFormatedLine(newLine(5), SpaceLength) '足

            '個数行の射撃/汎用の区切り
            ws = separated(9).Split(" ")

            ' Expects at least seven space-separated fields: the first two stay on one line and
            ' the next five go on a new line.
            separated(9) = ws(0) & " " & ws(1) & vbCrLf & _
                           ws(2) & " " & ws(3) & " " & ws(4) & " " & ws(5) & " " & ws(6)

            me_str = Join(separated, vbCrLf)

        End If

        Return me_str
    End Function

    Public Sub New(ByVal lines As String)
        _lines = lines
    End Sub

    ''' <summary>
    ''' Pads the first column to maxLength bytes, right-aligns the second to width 3 and pads the
    ''' third to 3 bytes. It stops at the last column present and trims trailing spaces.
    ''' </summary>
    Private Function getFormatedLine(ByVal strs As String(), ByVal maxLength As Integer) As String
        Dim me_str As String = String.Empty
        If strs Is Nothing Then Return me_str.Trim()

        me_str &= PadSpace(strs(0), maxLength)

        If strs.Length < 2 Then Return me_str.Trim()
        me_str &= " " & strs(1).PadLeft(3)
        If strs.Length < 3 Then Return me_str.Trim()
        me_str &= " " & PadSpace(strs(2), 3)
        If strs.Length < 4 Then Return me_str.Trim()
        me_str &= " " & strs(3)

        Return me_str.Trim()
    End Function

    Private Function IfSpEquip(ByVal arr As String()) As String()
        Dim res = arr

        '通常
        If arr.Length = 1 Then
            Dim r As New Regex("^(?<1>SP[\uff61-\uff9f]+)\[(?<2>.*?)\](?:\((?<3>古龍)\))?(?<4>[0-9]+)")
            Dim m As Match = r.Match(arr(0))
            If m.Success Then
                res = {m.Groups(3).Value & m.Groups(1).Value,
                       m.Groups(4).Value,
                       If(m.Groups(2).Value.Equals(""), "=", "*"),
                       m.Groups(2).Value & "SP"}
            End If
            '古龍
        ElseIf arr.Length = 2 Then
            Dim r As New Regex("^(?<1>SP[\uff61-\uff9f]+)\[(?<2>.*?)\](?:\((?<3>古龍)\))?")
            Dim m As Match = r.Match(arr(0))
            If m.Success Then
                res = {m.Groups(3).Value & m.Groups(1).Value,
                       arr(1),
                       If(m.Groups(2).Value.Equals(""), "=", "*"),
                       m.Groups(2).Value & "SP"}
            End If
        End If

        Return res
    End Function

    Private Function GetByteCount(ByVal str As String) As Integer
        Dim be As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
        Return be.GetByteCount(str)
    End Function

    Private Function PadSpace(ByVal str As String, ByVal len As Integer) As String
        Dim be As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
        ' If str is already wider than len bytes, the count is negative and New String throws
        ' ArgumentOutOfRangeException.
        Dim spaces As Integer = len - be.GetByteCount(str)
        str &= New String(" ", spaces)
        Return str
    End Function

End Class
