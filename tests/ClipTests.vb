''' <summary>
''' Unit tests for the clip readers. Parts.FromMhsx2Clip turns one armour line into a name, group,
''' level, defence, slot marks and jewels. MHSX2Clip rebuilds a whole MHSX2 equipment clip as
''' half-width rows, a data line and skill lines wrapped at MaxLineLength. MHSXClip does the same
''' for the MHSX layout. The input clips come from Samples, and the tests check parsed fields, the
''' exact ToString text and the exceptions thrown for clips that are too short.
''' </summary>
Public Class PartsTests
    <Fact>
    Public Sub ReadsGroupLevelDefenceSlotsAndJewels()
        ' Four marks give Slots 4. ● counts as one used normal slot and ■ as one used special
        ' slot, while □ and ○ are free. (イ) gives the event group, and the jewels are split at the
        ' comma with the spaces trimmed.
        Dim p As Parts = Parts.FromMhsx2Clip(" ヘッドギア (イ) Lv7 120 ●■□○ 斬鉄珠, 剛力珠 ")
        Assert.Equal("ヘッドギア", p.Name)
        Assert.Equal(GroupType.Event, p.Group)
        Assert.Equal(7, p.Level)
        Assert.Equal(120, p.Def)
        Assert.Equal(4, p.Slots)
        Assert.Equal(1, p.UseSlots)
        Assert.Equal(1, p.UseSpSlots)
        Assert.True(p.IsSpecial)
        Assert.False(p.IsCuff)
        Assert.Equal({"斬鉄珠", "剛力珠"}, p.AttachedJewels.Select(Function(j) j.Name))
    End Sub

    <Fact>
    Public Sub StarsMarkACuffAndNoSlotsLeaveNoJewels()
        ' ★ is the one used special slot and ☆ a free one; with no Lv in the line, Level stays
        ' null.
        Dim cuff As Parts = Parts.FromMhsx2Clip("プーギー服 ★☆")
        Assert.True(cuff.IsCuff)
        Assert.Equal(1, cuff.UseSpSlots)
        Assert.Null(cuff.Level)

        ' A name and a number alone give that number as defence, no slots and a null jewel list
        ' rather than an empty one.
        Dim plain As Parts = Parts.FromMhsx2Clip("レッグ 98")
        Assert.Equal(98, plain.Def)
        Assert.Equal(0, plain.Slots)
        Assert.Null(plain.AttachedJewels)
    End Sub

    <Theory>
    <InlineData("(他)", GroupType.Goods)>
    <InlineData("(パ)", GroupType.Package)>
    <InlineData("(ネ)", GroupType.NetCafe)>
    <InlineData("(課)", GroupType.Payment)>
    <InlineData("(謎)", GroupType.None)>
    Public Sub GroupMarkersMapToGroups(ByVal marker As String, ByVal group As GroupType)
        ' An unknown marker such as (謎) gives GroupType.None instead of failing.
        Assert.Equal(group, Parts.FromMhsx2Clip("ボディ " & marker & " 115").Group)
    End Sub

    <Fact>
    Public Sub ALineThatDoesNotMatchGivesDefaults()
        Dim p As Parts = Parts.FromMhsx2Clip("   ")
        Assert.Null(p.Name)
        Assert.Equal(0, p.Slots)
    End Sub
End Class

Public Class Mhsx2ClipTests
    <Fact>
    Public Sub WithoutCuffRowFormatsRowsDataAndWrappedSkills()
        ' Each row is a name padded to 10 bytes, a right-aligned defence, three slot marks (o
        ' used, - free, * and = for special) and the jewels without 珠, with repeats counted, as in
        ' 剛力*2. The skills wrap where the next one would pass the limit: the first line is 39
        ' bytes, and adding ,砥石使用高速化 would make it 54.
        Dim expected As String = String.Join(vbCrLf, {
            "MHSX2 装備ｸﾘｯﾌﾟ Ver1", "",
            "ｳﾞｧｲｽﾊﾝﾏｰ     oo- 剛力*2",
            "ﾍｯﾄﾞｷﾞｱ   120 o-- 斬鉄",
            "ﾎﾞﾃﾞｨ     115 *=  匠",
            "ｱｰﾑ       110 ooo 剛力*3",
            "ｳｴｽﾄ      100 --- ",
            "ﾚｯｸﾞ       98     ",
            "ﾌﾟｰｷﾞｰ服なし         ", "",
            "防御力:543 スロ:8/12",
            "火:1水:2雷:3氷:4龍:5", "",
            "攻撃力UP【大】,業物,見切り+1,回避性能+2",
            "砥石使用高速化,体力+30", ""})
        Assert.Equal(expected, New MHSX2Clip(Mhsx2Clip()).ToString())
    End Sub

    <Fact>
    Public Sub CuffRowShiftsDataAndSkillsAndJoinsSkillLines()
        ' The cuff row comes after the leg, so the data and skill lines move down by one. The six
        ' comma-separated skills fill indexes 0 to 5, and each further line becomes one more
        ' skill.
        Dim text As String = Mhsx2Clip("プーギー服 ★☆ 匠珠") & vbCrLf & "ランナー" & vbCrLf & "体術+1"
        Dim clip As New MHSX2Clip(text)
        Assert.Equal("防御力:543 スロ:8/12 火:1 水:2 雷:3 氷:4 龍:5", clip.Data)
        Assert.Equal("ランナー", clip.Skills(6))
        Assert.Equal("体術+1", clip.Skills(7))
        Assert.Contains("ﾌﾟｰｷﾞｰ服      *=  匠" & vbCrLf, clip.ToString())
    End Sub

    <Fact>
    Public Sub JewelsAndSkillsWrapAtMaxLineLength()
        ' Four different jewels are listed one by one. With a limit of 30, the 18-byte row prefix
        ' plus 剛力,斬鉄,匠 makes exactly 30, so 達人 moves to a new line indented by 18 spaces.
        Dim clip As New MHSX2Clip(Mhsx2Clip().Replace("剛力珠,剛力珠,剛力珠", "剛力珠,斬鉄珠,匠珠,達人珠"))
        clip.MaxLineLength = 30
        Dim lines As String() = clip.ToString().Split({vbCrLf}, StringSplitOptions.None)
        Assert.Contains("ｱｰﾑ       110 ooo 剛力,斬鉄,匠", lines)
        Assert.Contains(New String(" "c, 18) & "達人", lines)
        Assert.Contains("攻撃力UP【大】,業物,見切り+1", lines)
        Assert.Contains("回避性能+2,砥石使用高速化", lines)
    End Sub

    <Theory>
    <InlineData(True, False, False, "防御力:543")>
    <InlineData(False, True, False, "スロ:8/12")>
    <InlineData(False, False, True, "火:1水:2雷:3氷:4龍:5")>
    <InlineData(True, True, False, "防御力:543 スロ:8/12")>
    <InlineData(False, True, True, "スロ:8/12 火:1水:2雷:3氷:4龍:5")>
    Public Sub DataLineFollowsTheViewFlags(ByVal defense As Boolean, ByVal slots As Boolean, ByVal regists As Boolean, ByVal expected As String)
        ' The data block sits between two blank lines. The resistances lose their inner spaces,
        ' and the parts that are shown are joined by one space.
        Dim clip As New MHSX2Clip(Mhsx2Clip()) With {.viewDefense = defense, .viewSlotSummary = slots, .viewRegists = regists}
        Assert.Contains(vbCrLf & vbCrLf & expected & vbCrLf & vbCrLf & "攻撃力UP", clip.ToString())
    End Sub

    <Fact>
    Public Sub NoDataItemsLeaveOutTheDataBlock()
        ' With every data part and the header off, the text starts at the weapon row, and the cuff
        ' placeholder row is followed by one blank line before the skills.
        Dim clip As New MHSX2Clip(Mhsx2Clip()) With {.viewDefense = False, .viewSlotSummary = False, .viewRegists = False, .viewHeader = False}
        Assert.StartsWith("ｳﾞｧｲｽﾊﾝﾏｰ", clip.ToString())
        Assert.Contains("         " & vbCrLf & vbCrLf & "攻撃力UP", clip.ToString())
    End Sub

    <Fact>
    Public Sub ShortClipOrShortDataLineThrows()
        Assert.Throws(Of IndexOutOfRangeException)(Function() New MHSX2Clip("MHSX2 装備クリップ" & vbCrLf & "ボディ"))
        ' A data line with four resistances constructs without error and throws only in ToString.
        Dim clip As New MHSX2Clip(Mhsx2Clip(data:="防御力:543 スロ:8/12 火:1 水:2 雷:3 氷:4"))
        Assert.Throws(Of IndexOutOfRangeException)(Function() clip.ToString())
    End Sub
End Class

Public Class MhsxClipTests
    <Fact>
    Public Sub FormatsSpecialArmourRowsAndSplitsTheCountLine()
        ' The MHSX header keeps its version, and jewels are listed one by one without counts.
        ' ［攻撃］（古龍） becomes 古龍SPｱ with one * and the skill 攻撃SP, while the empty ［］ gives one = and
        ' a bare SP. The count line is split before the resistances, and no blank line ends the
        ' text.
        Dim expected As String = String.Join(vbCrLf, {
            "MHSX 0.123 装備ｸﾘｯﾌﾟ", "",
            "ｳﾞｧｲｽﾊﾝﾏｰ     oo- 剛力,剛力",
            "ﾍｯﾄﾞｷﾞｱ   120 o-- 斬鉄",
            "古龍SPｱ   125 *   攻撃SP",
            "SPｲ       110 =   SP",
            "ｳｴｽﾄ      100 ---",
            "ﾚｯｸﾞ       98 ooo 剛力,剛力,剛力", "",
            "射撃:1 汎用:2",
            "火:1 水:2 雷:3 氷:4 龍:5"})
        Assert.Equal(expected, New MHSXClip(MhsxClip()).ToString())
    End Sub

    <Fact>
    Public Sub EmptyClipGivesEmptyTextAndShortClipThrows()
        Assert.Equal(String.Empty, New MHSXClip(String.Empty).ToString())
        ' Unlike MHSX2Clip, a two-line MHSX clip throws in ToString, not in the constructor.
        Assert.Throws(Of IndexOutOfRangeException)(Function() New MHSXClip("MHSX 0.123 装備クリップ" & vbCrLf & "武器").ToString())
    End Sub
End Class
