Public Class Equipment
    Public Wepon As Parts
    Public Head As Parts
    Public Body As Parts
    Public Arms As Parts
    Public West As Parts
    Public Legs As Parts

    Public Cuff As Parts

    ''' <summary>
    ''' lines must hold at least six rows in the order weapon, head, body, arms, waist, legs. The
    ''' seventh is optional.
    ''' </summary>
    Public Shared Function FromMhsx2Clip(ByVal lines As String()) As Equipment
        Dim newEquipment As Equipment = New Equipment

        newEquipment.Wepon = Parts.FromMhsx2Clip(lines(0))
        ' The row position, not the parsed text, decides each part's type.
        newEquipment.Wepon.Type = PartsType.Wepon
        newEquipment.Head = Parts.FromMhsx2Clip(lines(1))
        newEquipment.Head.Type = PartsType.Armar
        newEquipment.Body = Parts.FromMhsx2Clip(lines(2))
        newEquipment.Body.Type = PartsType.Armar
        newEquipment.Arms = Parts.FromMhsx2Clip(lines(3))
        newEquipment.Arms.Type = PartsType.Armar
        newEquipment.West = Parts.FromMhsx2Clip(lines(4))
        newEquipment.West.Type = PartsType.Armar
        newEquipment.Legs = Parts.FromMhsx2Clip(lines(5))
        newEquipment.Legs.Type = PartsType.Armar

        ' Without a seventh row, the no-outfit text is parsed so Cuff is still built.
        Dim plugi As String = If(lines.Length > 6, lines(6), "プーギー服なし")
        newEquipment.Cuff = Parts.FromMhsx2Clip(plugi)
        newEquipment.Cuff.Type = PartsType.Cuff

        Return newEquipment
    End Function

End Class
