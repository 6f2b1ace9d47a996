''' <summary>
''' Checks single rules of the 歴シ form without loading any map: battle outcomes, strength sums,
''' ruler ageing and refilling, border finding and shuffling, and the smallest-realm search. It also
''' checks pixel-to-integer packing and the array and text helpers. Most tests set Daihyo_table,
''' Daihyo_p, Hei and the map arrays by hand on a form that is never shown. TwoRealms sets Ransu to
''' HighestRandom, so the rules that draw at random give one fixed result.
''' </summary>
Public Class RuleTests

    ''' <summary>A form that is not shown, with realms 1 and 2 at indexes 0 and 1.</summary>
    Private Function TwoRealms() As 歴シ.歴シ
        ' The form is created but not shown, so its Load does not run and every array is set by
        ' hand below.
        Dim f As New 歴シ.歴シ
        f.Daihyo_table(1) = 0
        f.Daihyo_table(2) = 1
        ReDim f.Daihyo_p(1)
        ReDim f.Hei(1)
        f.Daihyo_p(0).iki = True
        f.Daihyo_p(1).iki = True
        f.Hikiwake = 0.1
        f.Ransu = New HighestRandom
        Return f
    End Function

    <Fact>
    Public Sub Battle_rules()
        Using f As 歴シ.歴シ = TwoRealms()
            ' A realm meeting itself gives 0.
            Assert.Equal(0, f.battle(1, 1))

            f.Daihyo_p(0).iki = False
            ' With index 0's ruler dead, the living realm wins, whichever side it is on.
            Assert.Equal(2, f.battle(1, 2))
            Assert.Equal(1, f.battle(2, 1))
            f.Kami = 0
            ' Kami holds an index, not a realm value. Favouring realm 1, whose ruler is dead,
            ' outweighs that death.
            Assert.Equal(1, f.battle(1, 2))

            f.Daihyo_p(0).iki = True
            f.Kami = 1
            ' The favour decides the battle even when both rulers live.
            Assert.Equal(2, f.battle(1, 2))

            f.Kami = -1
            f.Daihyo_p(0).senso = 11
            f.Daihyo_p(1).senso = 11
            f.Hei(0) = 105
            f.Hei(1) = 95
            ' With Hikiwake 0.1 and every draw at its highest, 105 against 95 is close enough to
            ' end in 0.
            Assert.Equal(0, f.battle(1, 2))
            f.Hei(0) = 300
            f.Hei(1) = 100
            ' 300 against 100 goes to the stronger realm in either order.
            Assert.Equal(1, f.battle(1, 2))
            Assert.Equal(2, f.battle(2, 1))
        End Using
    End Sub

    <Fact>
    Public Sub Set_hei_sums_land_times_naisei_per_realm()
        Using f As 歴シ.歴シ = TwoRealms()
            f.Daihyo_data = New Integer(,) {{1, 2}, {1, 1}}
            f.Tochi_data = New Integer(,) {{3, 5}, {7, 11}}
            f.Daihyo_p(0).naisei = 2
            f.Daihyo_p(1).naisei = 10
            f.set_hei()
            ' Realm 1's pixels 3, 7 and 11 sum to 21, and 21 times 2 is 42. Realm 2's single 5
            ' times 10 is 50.
            Assert.Equal((3 + 7 + 11) * 2, f.Hei(0))
            Assert.Equal(5 * 10, f.Hei(1))
        End Using
    End Sub

    <Fact>
    Public Sub Rulers_age_die_and_only_empty_slots_are_refilled()
        Using f As 歴シ.歴シ = TwoRealms()
            f.Daihyo_p(0) = New 歴シ.歴シ.Daihyo_info With {.jumyo = 50, .toshi_y = 3, .toshi_m = 12, .naisei = 4, .iki = True}
            f.Daihyo_p(1) = New 歴シ.歴シ.Daihyo_info With {.jumyo = 3, .toshi_y = 3, .toshi_m = 12, .naisei = 4, .iki = True}
            ' Both rulers move from 3y12m to 4y1m. Ruler 0's span of 50 still holds. Ruler 1's
            ' span of 3 is passed, so that ruler dies and its naisei drops to 0.
            f.daihyo_p_madd()
            Assert.Equal(4, f.Daihyo_p(0).toshi_y)
            Assert.Equal(1, f.Daihyo_p(0).toshi_m)
            Assert.True(f.Daihyo_p(0).iki)
            Assert.False(f.Daihyo_p(1).iki)
            Assert.Equal(0, f.Daihyo_p(1).naisei)

            ' The yearly step leaves the living ruler as it is and refills only the dead slot.
            ' HighestRandom makes both the new span and the new naisei 100.
            f.daihyo_p_yadd()
            Assert.Equal(50, f.Daihyo_p(0).jumyo)
            Assert.Equal(4, f.Daihyo_p(0).naisei)
            Assert.True(f.Daihyo_p(1).iki)
            Assert.Equal(100, f.Daihyo_p(1).jumyo)
            Assert.Equal(100, f.Daihyo_p(1).naisei)
        End Using
    End Sub

    <Fact>
    Public Sub Get_sakai_lists_each_border_pixel_once_and_array_rond_keeps_them()
        Using f As New 歴シ.歴シ
            f.Daihyo_data = New Integer(,) {
                {2, 1, 1, 1, 1},
                {1, 2, 2, 2, 1},
                {1, 2, 2, 2, 1},
                {1, 2, 2, 2, 1},
                {1, 1, 1, 1, 1}}
            ' The border is the eight-pixel ring round (2,2), listed row by row. The centre has
            ' only realm 2 around it, and the realm 2 pixel at (0,0) is not listed.
            Dim sakai As ArrayList = f.get_sakai(2)
            Dim found As New List(Of String)
            For Each p As 歴シ.歴シ.Basho_type In sakai
                found.Add(p.r & "," & p.c)
            Next
            Assert.Equal({"1,1", "1,2", "1,3", "2,1", "2,3", "3,1", "3,2", "3,3"}, found)

            ' array_rond reorders the list in place. The row-by-row strings already sort, so
            ' sorting proves the same eight pixels remain.
            f.array_rond(sakai)
            Dim shuffled As New List(Of String)
            For Each p As 歴シ.歴シ.Basho_type In sakai
                shuffled.Add(p.r & "," & p.c)
            Next
            shuffled.Sort()
            Assert.Equal(found, shuffled)
        End Using
    End Sub

    <Fact>
    Public Sub Get_saisho_skips_empty_realms()
        Using f As New 歴シ.歴シ
            For k As Integer = 0 To 3
                f.Daihyo_table((k + 1) * 10) = k
            Next
            ReDim f.Daihyo_p(3)
            ' Realm 10 owns no pixel, realm 30 owns three, realm 20 five and realm 40 seven.
            f.Daihyo_data = New Integer(,) {{20, 20, 20, 20, 20}, {30, 30, 30, 40, 40}, {40, 40, 40, 40, 40}}
            Dim n As Integer
            ' The result is index 2, for realm 30, with its count 3 in n. The empty realm 10 does
            ' not count as smallest.
            Assert.Equal(2, f.get_saisho(n))
            Assert.Equal(3, n)
        End Using
    End Sub

    <Fact>
    Public Sub Bmp_to_int_and_int_to_bmp_pack_three_bytes()
        ' A width of 3 pads each 24-bit row to 12 bytes, and a 32-bit pixel takes four bytes.
        For Each format As Imaging.PixelFormat In {Imaging.PixelFormat.Format24bppRgb, Imaging.PixelFormat.Format32bppArgb}
            Using b As New Bitmap(3, 2, format)
                b.SetPixel(0, 1, Color.FromArgb(30, 20, 10))
                Dim data(,) As Integer = Nothing
                bmp_to_int(b, data)
                ' Blue takes the high byte: 10 * 65536 + 20 * 256 + 30 = 660510, stored at row 1,
                ' column 0 for pixel x 0, y 1.
                Assert.Equal(660510, data(1, 0))

                data(1, 2) = 660510
                ' The same packing is decoded on the way back, so data(1, 2) colours pixel x 2, y
                ' 1.
                int_to_bmp(data, b)
                Assert.Equal(Color.FromArgb(30, 20, 10).ToArgb(), b.GetPixel(2, 1).ToArgb())
            End Using
        Next
    End Sub

    <Fact>
    Public Sub Array_counting_rules()
        Dim moto(,) As Integer = {{3, 1}, {3, 2}}
        ' Unique values come in first-seen, row-by-row order.
        Assert.Equal(New Object() {3, 1, 2}, Get_uniq_youso(moto).ToArray())
        Assert.Equal(2, Get_atai_kazu(moto, 3))

        Dim pos As Integer = -7
        Assert.Equal(2, Get_max_youso(New Integer(,) {{1, 2}, {2, 1}}, pos))
        Assert.Equal(2, pos)
        pos = -7
        Assert.Equal(Integer.MinValue, Get_max_youso(New Integer(,) {{1, 2}}, pos))
        Assert.Equal(-7, pos)

        Dim h As New Hashtable
        h(5) = 10
        ' Each value adds one to its count, so the existing 10 for key 5 becomes 11 and key 6
        ' starts at 1.
        Set_key_value(New Integer(,) {{5, 6}}, h)
        Assert.Equal(11, h(5))
        Assert.Equal(1, h(6))
    End Sub

    <Fact>
    Public Sub Text_helper_rules()
        ' Runs of the delimiter collapse to one, matched without regard to case.
        Assert.Equal("a,b", StrProof("a,,,,b", ","))
        Assert.Equal("axb", StrProof("axXb", "x"))

        ' Leading and trailing empty fields are dropped, while the empty field between a and b is
        ' kept.
        Assert.Equal("a,,b", My_join({"", "a", "", "b", ""}, ","))
        Assert.Equal("", My_join({"", ""}, ","))

        ' The position counts from 1. A position past the end leaves the text unchanged, and empty
        ' text gives Nothing.
        Assert.Equal("aXc", Change_one("abc", 2, "X"))
        Assert.Equal("abc", Change_one("abc", 9, "X"))
        Assert.Null(Change_one("", 1, "X"))

        ' Commas between fields become tabs, while the quoted comma and its quotes stay.
        Assert.Equal("a" & vbTab & """b,c""" & vbTab & "d", Csv_tab("a,""b,c"",d"))

        Assert.Equal(3, Get_nf("a,b,c", ",", 1))
        Assert.Equal(1, Get_nf("", ",", 1))
        ' False merges a run of spaces into one delimiter, while True counts the empty field
        ' between them.
        Assert.Equal(2, Get_nf("a  b", " ", 1, False))
        Assert.Equal(3, Get_nf("a  b", " ", 1, True))

        ' The field number counts from 1, and a number past the last field gives "".
        Assert.Equal("b", Get_youso("a,b,c", ",", 2, 1))
        Assert.Equal("", Get_youso("a,b,c", ",", 4, 1))
        Assert.Equal("b", Get_youso("a  b", " ", 2, 1, False))

        ' True drops the trailing separator and False keeps it.
        Assert.Equal("C:\a", Get_oya_dir("C:\a\b\", True))
        Assert.Equal("C:\a\", Get_oya_dir("C:\a\b\", False))
        ' Under Mono, Join of no fields gives Nothing, which VB's = takes for "".
        Assert.True(Get_oya_dir("C:\", True) = "")
        Assert.Equal("\", Get_oya_dir("C:\", False))
    End Sub

End Class
