''' <summary>
''' Parses one line of equipment text into a Parts record. FromMhsx2Clip matches the line with one
''' anchored regex and fills fields from its groups, mapping the bracketed tag through GetGroup and
''' splitting the jewel list with CreateJewels. Slot counts and flags are all derived from the
''' symbol token.
''' </summary>
Public Class Parts
    Public Type As PartsType = PartsType.None
    Public Name As String
    Public Group As GroupType = GroupType.None
    ''' <summary>
    ''' Nullable, so a line without Lv or a defence number leaves these Nothing rather than zero.
    ''' </summary>
    Public Level As Integer?
    Public Def As Integer?
    Public Slots As Integer
    Public UseSlots As Integer
    Public UseSpSlots As Integer
    Public AttachedJewels() As Jewel
    Public IsSpecial As Boolean
    Public IsCuff As Boolean

    Public ReadOnly Property NarrowName() As String
        Get
            Return Name.ToNarrow()
        End Get
    End Property

    Public Shared Function FromMhsx2Clip(ByVal line As String) As Parts
        Dim ret As New Parts
        ' For example, "Helm (イ) Lv3 45 ●■○ A, B" gives name Helm, tag (イ), Level 3, Def 45, slot
        ' token ●■○ and jewel text "A, B"; Lv takes exactly one digit.
        Dim regex As New System.Text.RegularExpressions.Regex("^(\S+)(?:\s+(?:(\(.+\))\s*)?(?:Lv(\d)\s+)?(\d+)?\s*(\S+)?(?:\s*(.+))?)?$")
        ' Trimming lets the ^ and $ anchors fit; without Multiline they allow at most one match,
        ' so an empty or unmatched line skips the loop and returns an all-default Parts.
        Dim mc As System.Text.RegularExpressions.Match = regex.Match(line.Trim())
        Do While mc.Success
            ret.Name = mc.Groups(1).ToString()

            If mc.Groups(2).Success Then
                ret.Group = GetGroup(mc.Groups(2).ToString)
            End If

            If mc.Groups(3).Success Then
                ret.Level = Integer.Parse(mc.Groups(3).ToString())
            End If

            If mc.Groups(4).Success Then
                ret.Def = Integer.Parse(mc.Groups(4).ToString())
            End If

            If mc.Groups(5).Success Then
                Dim slotStr As String = mc.Groups(5).ToString
                ' Slots counts every symbol, UseSlots counts ● and ◆, and UseSpSlots counts ■ and
                ' ★; for ●■○ this gives Slots 3, UseSlots 3-2=1 and UseSpSlots 3-2=1.
                ret.Slots = slotStr.Length
                ret.UseSlots = ret.Slots - slotStr.Replace("●", "").Replace("◆", "").Length
                ret.UseSpSlots = ret.Slots - slotStr.Replace("■", "").Replace("★", "").Length
                ret.IsSpecial = slotStr.Contains("■") OrElse _
                    slotStr.Contains("□") OrElse _
                    slotStr.Contains("★") OrElse _
                    slotStr.Contains("☆")
                ' Both ★ and ☆ also set IsSpecial, so every cuff is special.
                ret.IsCuff = slotStr.Contains("★") OrElse _
                    slotStr.Contains("☆")
            Else
                ret.Slots = 0
                ret.UseSlots = 0
                ret.UseSpSlots = 0
                ret.IsSpecial = False
                ret.IsCuff = False
            End If

            If mc.Groups(6).Success Then
                ret.AttachedJewels = CreateJewels(mc.Groups(6).ToString)
            End If

            mc = mc.NextMatch()
        Loop
        Return ret
    End Function

    Private Shared Function GetGroup(ByVal str As String) As GroupType
        Dim ret As GroupType = GroupType.None
        ' Tags match exactly, parentheses included; any other tag stays None.
        If (str.Equals("(他)")) Then
            ret = GroupType.Goods
        ElseIf (str.Equals("(イ)")) Then
            ret = GroupType.Event
        ElseIf (str.Equals("(パ)")) Then
            ret = GroupType.Package
        ElseIf (str.Equals("(ネ)")) Then
            ret = GroupType.NetCafe
        ElseIf (str.Equals("(課)")) Then
            ret = GroupType.Payment
        End If
        Return ret
    End Function

    Private Shared Function CreateJewels(ByVal str As String) As Jewel()
        Dim ret As New List(Of Jewel)
        ' Each comma-separated entry is trimmed and becomes a one-slot Jewel via FromName.
        For Each j As String In str.Split(","c)
            ret.Add(Jewel.FromName(j.Trim))
        Next
        Return ret.ToArray
    End Function
End Class
