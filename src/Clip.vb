' Reads a block of text that describes an equipment set and renders it again as aligned plain
' text. The MHSX2Clip constructor splits the input into lines, hands the equipment rows to
' Equipment.FromMhsx2Clip, and keeps the header, the data line and the skill names. ToString then
' joins the header, one row per part from GetEquipmentString, the data from GetDatas and the
' wrapped skills from GetSkills. The view flags choose which sections and blank lines appear. All
' widths are measured in code page 932 bytes, so a double-width character counts as two columns
' when aligning and wrapping at MaxLineLength.
Imports System.Collections.Generic
Imports System.Linq


''' <summary>
''' テキストと装備をまとめたクラス
''' </summary>
''' <remarks></remarks>
Public MustInherit Class Clip

#Region "フィールドとか"
    ''' <summary>ヘッダ(装備の生成者)</summary>
    Public Header As String

    ''' <summary>装備</summary>
    Public Equipment As Equipment

    ''' <summary>Data</summary>
    Public Data As String

    ''' <summary>スキルたち</summary>
    Public Skills As String()

#End Region

    ''' <summary>
    ''' テキスト化
    ''' </summary>
    ''' <returns>文字列表現</returns>
    ''' <remarks>オーバーライド必須</remarks>
    Public MustOverride Overrides Function ToString() As String

#Region "コンストラクタその他"
#End Region

End Class

''' <summary>
''' 装備とテキストをまとめたクラスMHSX2用
''' </summary>
''' <remarks></remarks>
Public Class MHSX2Clip
    Inherits Clip

#Region "フィールドとか"

    ''' <summary>一行の長さ</summary>
    Public MaxLineLength As Integer = 46

    ''' <summary>
    ''' The view flags are public and read on every ToString call, so changing them between calls
    ''' changes the output.
    ''' </summary>
    Public viewHeader As Boolean = True

    Public viewNewLineAfterHeader As Boolean = True

    Public viewNewLineAfterEquipment As Boolean = True


    Public viewNewLineAfterData As Boolean = True

    Public viewDefense As Boolean = True
    Public viewSlotSummary As Boolean = True
    Public viewRegists As Boolean = True

    ''' <summary>
    ''' Holds the cached GetMaxNameBytes result. Zero means not yet computed, so the first rendered
    ''' row fills it and later rows and calls reuse it.
    ''' </summary>
    Private _MaxNameBytes As Integer = 0

#End Region

#Region "テキスト"

    ''' <summary>
    ''' テキスト化
    ''' </summary>
    ''' <returns>文字列表現</returns>
    ''' <remarks></remarks>
    Public Overloads Overrides Function ToString() As String
        Dim result As String = String.Empty
        If viewHeader Then
            ' The header is converted to narrow (half-width) characters before output.
            result += Me.Header.ToNarrow + vbNewLine
            If viewNewLineAfterHeader Then
                result += vbNewLine
            End If
        End If

        result += (Me.GetEquipmentString() + vbNewLine)
        If viewNewLineAfterEquipment Then
            result += vbNewLine
        End If

        ' The data block is skipped only when all three of its parts are hidden; GetDatas decides
        ' which parts appear and how they are laid out.
        If viewDefense OrElse viewSlotSummary OrElse viewRegists Then
            result += Me.GetDatas() + vbNewLine
            If viewNewLineAfterData Then
                result += vbNewLine
            End If
        End If

        result += (Me.GetSkills() + vbNewLine)
        Return result
    End Function
#End Region

#Region "コンストラクタその他"
    Public Sub New(ByVal lines As String)
        Dim datas As String() = lines.Split(vbCrLf)

        '装備ボディの行番号
        Dim equipLineStart As Integer = 5
        Dim equipLineEnd As Integer = 11
        If Not datas(8).Trim.Equals(String.Empty) Then
            equipLineStart += 1
            equipLineEnd += 1
        End If

        ' The array has equipLineStart+1 elements, exactly the number of rows copied.
        Dim equipDatas(equipLineStart) As String
        Me.Header = datas(0).Trim
        Array.Copy(datas, 2, equipDatas, 0, equipLineStart + 1)

        Me.Equipment = Equipment.FromMhsx2Clip(equipDatas)
        Me.Data = datas(equipLineEnd - 2).Trim

        '書式対策
        Dim skill As String = datas(equipLineEnd).Trim
        ' Up to two more lines after the first skill line are appended with commas when they exist
        ' and are not blank, so a skill list spread over several lines becomes one list.
        If (datas.Length - 1 > equipLineEnd AndAlso Not datas(equipLineEnd + 1).Trim.IsEmpty) Then
            skill += "," + datas(equipLineEnd + 1).Trim
        End If
        If (datas.Length - 1 > equipLineEnd + 1 AndAlso Not datas(equipLineEnd + 2).Trim.IsEmpty) Then
            skill += "," + datas(equipLineEnd + 2).Trim
        End If
        ' Split returns at least one element even for an empty line, which GetSkills relies on
        ' when it reads Skills(0).
        Me.Skills = skill.Split(",")
    End Sub

#Region "装備情報をテキストにする"
    ''' <summary>
    ''' 装備情報の文字列を返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetEquipmentString() As String
        Dim result As String = String.Empty
        With Equipment
            ' Rows are emitted in a fixed part order. The last row has no trailing newline because
            ' ToString appends one.
            result += Me.GetFormatedPartsString(.Wepon) + vbNewLine
            result += Me.GetFormatedPartsString(.Head) + vbNewLine
            result += Me.GetFormatedPartsString(.Body) + vbNewLine
            result += Me.GetFormatedPartsString(.Arms) + vbNewLine
            result += Me.GetFormatedPartsString(.West) + vbNewLine
            result += Me.GetFormatedPartsString(.Legs) + vbNewLine
            result += Me.GetFormatedPartsString(.Cuff)
        End With
        Return result
    End Function

    ''' <summary>
    ''' パーツの整形された文字列を返す
    ''' </summary>
    ''' <param name="prt"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetFormatedPartsString(ByVal prt As Parts) As String

        Dim maxNameByte As Integer = GetMaxNameBytes()

        Dim partsString As String
        ' Weapon and cuff rows have no defence column. Their five spaces take the width of " " +
        ' 3-wide defence + " ", so the slot marks sit in the same column on every row.
        If prt.Type = PartsType.Wepon OrElse prt.Type = PartsType.Cuff Then
            partsString = Me.GetReplacedString(prt.NarrowName).PadRightWithSpace(maxNameByte) + "     " + Me.GetJewelMarks(prt) + " "
        Else
            partsString = Me.GetReplacedString(prt.NarrowName).PadRightWithSpace(maxNameByte) + " " + prt.Def.ToString.PadLeft(3) + " " + Me.GetJewelMarks(prt) + " "
        End If

        Dim jewelSummary As String = Me.GetJewelNameSummary(prt)
        Dim lastLength As Integer = partsString.GetByteCount()

        '改行の判定
        If lastLength + jewelSummary.GetByteCount <= Me.MaxLineLength Then
            partsString += jewelSummary
        Else

            Dim splitRet As String() = jewelSummary.Split(",")
            Dim firstLine As Boolean = True
            Dim currentByte As Integer = lastLength

            currentByte += splitRet(0).GetByteCount
            partsString += splitRet(0)

            ' The loop also visits the first element, which was already appended above; firstLine
            ' skips it.
            For Each jewelName As String In splitRet

                If firstLine Then
                    firstLine = False
                Else
                    If currentByte + jewelName.GetByteCount + 1 <= Me.MaxLineLength Then
                        currentByte += jewelName.GetByteCount + 1
                        partsString += "," + jewelName
                    Else
                        partsString += vbNewLine
                        currentByte = lastLength + jewelName.GetByteCount
                        partsString += New String(" "c, lastLength) + jewelName
                    End If
                End If
            Next
        End If
        Return partsString
    End Function

    ''' <summary>
    ''' Joins every attached jewel name with commas, with no duplicate counting. Returns an empty
    ''' string when the part has no jewel list.
    ''' </summary>
    Public Function GetJewelNames(ByVal prt As Parts) As String
        If prt.AttachedJewels Is Nothing Then
            Return String.Empty
        End If

        Dim jewelNames As New List(Of String)
        For Each jwl As Jewel In prt.AttachedJewels
            jewelNames.Add(jwl.NarrowName)
        Next
        Return Join(jewelNames.ToArray, ",").Replace("珠", "")
    End Function

    Public Function GetJewelNameSummary(ByVal prt As Parts) As String
        If prt.AttachedJewels Is Nothing Then
            Return String.Empty
        End If

        ' Counts each narrow jewel name. A name seen more than once becomes one entry
        ' "name*count", so three copies of "X珠" end up as "X*3" once 珠 is removed below.
        Dim summary As New Dictionary(Of String, Integer)
        For Each jwl As Jewel In prt.AttachedJewels
            If summary.ContainsKey(jwl.NarrowName) Then
                summary(jwl.NarrowName) += 1
            Else
                summary.Add(jwl.NarrowName, 1)
            End If
        Next



        Dim jewels As New List(Of String)
        Dim value As Integer
        For Each key As String In summary.Keys
            value = summary(key)
            If value > 1 Then
                jewels.Add(key + "*" + CStr(value))
            Else
                jewels.Add(key)
            End If
        Next

        Return Join(jewels.ToArray, ",").Replace("珠", "")
    End Function
#End Region

#Region "スキル分を改行する"
    ''' <summary>
    ''' Wraps skills like the jewel list but without indentation. Each line stays within
    ''' MaxLineLength bytes, counting one byte for each separating comma. A line break is added as
    ''' its own item before the skill that would overflow, and that skill starts the new line
    ''' without a comma.
    ''' </summary>
    Public Function GetSkills() As String
        Dim first As Boolean = True
        Dim skillStrs As New List(Of String)

        Dim currentByteCount As Integer
        With Me
            '１つ目を入れる
            skillStrs.Add(.Skills(0))
            currentByteCount = .Skills(0).GetByteCount()
            For Each skl As String In .Skills
                If first Then
                    first = False
                Else
                    If currentByteCount + skl.GetByteCount + 1 <= Me.MaxLineLength Then
                        currentByteCount += skl.GetByteCount + 1
                        skillStrs.Add("," + skl)
                    Else
                        skillStrs.Add(vbCrLf)
                        currentByteCount = skl.GetByteCount
                        skillStrs.Add(skl)
                    End If
                End If
            Next
        End With

        Return Join(skillStrs.ToArray, "")
    End Function
#End Region

#Region "装備情報の後のデータをテキスト化"
    ''' <summary>
    ''' 更新
    ''' </summary>
    ''' <remarks></remarks>
    Private Function GetDatas() As String
        Dim result As String = String.Empty
        Dim firstItem As Boolean = False
        ' Fields 0 through 6 of the space-separated data line are read: field 0 for defence, field
        ' 1 for the slot summary, and fields 2–6, which are concatenated with no separator when
        ' viewRegists is set.
        Dim datas() As String = Me.GetReplacedString(Me.Data).Split(" ")
        If viewDefense Then
            result += datas(0)
            firstItem = True
        End If

        If viewSlotSummary Then
            If firstItem = True Then
                result += " "
            End If
            result += datas(1)
            firstItem = True
        End If

        ' Only when all three parts are shown do fields 2–6 move to their own line. Otherwise the
        ' shown parts share one line, separated by single spaces.
        If viewDefense = True AndAlso viewSlotSummary = True AndAlso viewRegists = True Then
            result += vbCrLf
            firstItem = False
        End If

        If viewRegists = True Then
            If firstItem = True Then
                result += " "
            End If
            result += datas(2) + datas(3) + datas(4) + datas(5) + datas(6)
        End If

        Return result
    End Function
#End Region

    ''' <summary>
    ''' Returns the largest byte width among the six non-cuff part names after GetReplacedString;
    ''' the cuff name is not measured. The non-zero cache makes this a one-time computation per
    ''' instance.
    ''' </summary>
    Public Function GetMaxNameBytes() As Integer
        If Me._MaxNameBytes <> 0 Then
            Return Me._MaxNameBytes
        End If

        With Me.Equipment
            Me._MaxNameBytes = Math.Max(Me._MaxNameBytes, Me.GetReplacedString(.Wepon.NarrowName).GetByteCount())
            Me._MaxNameBytes = Math.Max(Me._MaxNameBytes, Me.GetReplacedString(.Head.NarrowName).GetByteCount())
            Me._MaxNameBytes = Math.Max(Me._MaxNameBytes, Me.GetReplacedString(.Body.NarrowName).GetByteCount())
            Me._MaxNameBytes = Math.Max(Me._MaxNameBytes, Me.GetReplacedString(.Arms.NarrowName).GetByteCount())
            Me._MaxNameBytes = Math.Max(Me._MaxNameBytes, Me.GetReplacedString(.West.NarrowName).GetByteCount())
            Me._MaxNameBytes = Math.Max(Me._MaxNameBytes, Me.GetReplacedString(.Legs.NarrowName).GetByteCount())
        End With

        Return Me._MaxNameBytes
    End Function

    ''' <summary>
    ''' 珠の種類を廃止
    ''' </summary>
    ''' <param name="prt"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetJewelMarks(ByVal prt As Parts) As String
        ' Builds one mark per slot. Special parts get '*' for each slot counted by UseSpSlots and
        ' '=' for the rest; other parts get 'o' per used slot and '-' for the rest. For example, 3
        ' slots with 1 used gives "o--". The result is padded to at least three characters.
        Dim result As String = String.Empty
        If prt.Type = PartsType.Cuff Then
            If prt.IsSpecial Then
                result += New String("*"c, prt.UseSpSlots) + New String("="c, prt.Slots - prt.UseSpSlots)
            Else
                result += New String("o"c, prt.UseSlots) + New String("-"c, prt.Slots - prt.UseSlots)
            End If
        Else
            If prt.IsSpecial Then
                result += New String("*"c, prt.UseSpSlots) + New String("="c, prt.Slots - prt.UseSpSlots)
            Else
                result += New String("o"c, prt.UseSlots) + New String("-"c, prt.Slots - prt.UseSlots)
            End If
        End If
        Return result.PadRight(3)
    End Function

    Private Function GetReplacedString(ByVal str As String) As String
        Dim result As String = str
        ' The order matters. The full 【勝ち猫】(劣) and 【負け犬】(劣) forms must be replaced before the
        ' brackets and bare words, or they would no longer match. The last four rules map symbols
        ' to the same marks that GetJewelMarks uses.
        Dim repls As String()() = {New String() {"【勝ち猫】(劣)", "[勝-]"}, _
                                   New String() {"【負け犬】(劣)", "[負-]"}, _
                                   New String() {"【", "["}, _
                                   New String() {"】", "]"}, _
                                   New String() {"※", "*"}, _
                                   New String() {"勝ち猫", "勝"}, _
                                   New String() {"負け犬", "負"}, _
                                   New String() {"●", "o"}, _
                                   New String() {"■", "*"}, _
                                   New String() {"○", "-"}, _
                                   New String() {"□", "="}}
        For Each repl As String() In repls
            result = result.Replace(repl(0), repl(1))
        Next
        Return result
    End Function
#End Region

End Class
