''' <summary>
''' Equipment clips laid out as the clip readers expect them, lines joined with CR+LF.
''' </summary>
Module Samples
    ''' <summary>
    ''' The cuff line goes after the leg row only when given. The data line can be replaced to test
    ''' short ones.
    ''' </summary>
    Function Mhsx2Clip(Optional ByVal cuff As String = Nothing, Optional ByVal data As String = "防御力:543 スロ:8/12 火:1 水:2 雷:3 氷:4 龍:5") As String
        Dim lines As New List(Of String) From {
            "MHSX2 装備クリップ Ｖｅｒ１", "",
            "ヴァイスハンマー Lv7 ●●○ 剛力珠,剛力珠",
            "ヘッドギア (イ) 120 ●○○ 斬鉄珠",
            "ボディ (他) 115 ■□ 匠珠",
            "アーム 110 ●●● 剛力珠,剛力珠,剛力珠",
            "ウエスト 100 ○○○",
            "レッグ 98"}
        If cuff IsNot Nothing Then lines.Add(cuff)
        lines.AddRange({"", data, "", "攻撃力UP【大】,業物,見切り+1,回避性能+2,砥石使用高速化,体力+30"})
        Return String.Join(vbCrLf, lines)
    End Function

    ''' <summary>
    ''' Unlike the MHSX2 sample, this one has no levels or group markers, has SP armour written with
    ''' full-width brackets, extra spaces and spaced jewels, and ends on one combined count line.
    ''' </summary>
    Function MhsxClip() As String
        Return String.Join(vbCrLf, {
            "MHSX 0.123 装備クリップ", "",
            "ヴァイスハンマー ●●○ 剛力珠,剛力珠",
            "ヘッドギア 120 ●○○ 斬鉄珠",
            "ＳＰア［攻撃］（古龍）125",
            "ＳＰイ［］ 110",
            "ウエスト 100    ○○○",
            "レッグ 98 ●●● 剛力珠, 剛力珠, 剛力珠", "",
            "射撃:1 汎用:2 火:1 水:2 雷:3 氷:4 龍:5"})
    End Function
End Module
