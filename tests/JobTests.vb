''' <summary>
''' Runs the loaded 歴シ form through whole steps of play: a month of ruler ageing, strength sums, a
''' battle, a pixel changing hands and a redraw. It also covers the favoured-realm buttons and the
''' paired display checkboxes. Each test opens the form with TestMap.Open on small generated maps,
''' so the steps work on the loaded Daihyo_data, Daihyo_table and Daihyo_p together. Hei is sized
''' before set_hei fills it.
''' </summary>
Public Class JobTests

    ''' <summary>Realm 1 everywhere but realm 2 at (1, 1); each pixel's land value differs.</summary>
    Private Function OpenTwoRealms(ByRef land(,) As Integer) As 歴シ.歴シ
        Dim realms(3, 3) As Integer
        ReDim land(3, 3)
        For r As Integer = 0 To 3
            For c As Integer = 0 To 3
                realms(r, c) = 1
                ' Values run 1 to 16 and sum to 136, so realm 1 holds 136 minus the 6 at (1,1),
                ' which is 130.
                land(r, c) = r * 4 + c + 1
            Next
        Next
        ' This single pixel makes realm 2 the smallest realm, which Button_kami picks in the
        ' favour test.
        realms(1, 1) = 2
        Return TestMap.Open(realms, land)
    End Function

    <Fact>
    Public Sub Kaishi_month_steps_age_rulers_sum_strength_take_a_pixel_and_redraw()
        Dim land(,) As Integer = Nothing
        Using f As 歴シ.歴シ = OpenTwoRealms(land)
            Dim a As Integer = f.Daihyo_table(1)
            Dim b As Integer = f.Daihyo_table(2)
            f.Daihyo_p(a) = New 歴シ.歴シ.Daihyo_info With {.jumyo = 50, .toshi_m = 1, .naisei = 7, .senso = 50, .iki = True}
            ' A span of 0 at an age of one year means b's ruler dies at the next month step.
            f.Daihyo_p(b) = New 歴シ.歴シ.Daihyo_info With {.jumyo = 0, .toshi_y = 1, .naisei = 9, .senso = 50, .iki = True}
            ' Hei has one slot per Daihyo_p index and must exist before set_hei writes to it.
            ReDim f.Hei(f.Daihyo_kazu - 1)

            f.daihyo_p_madd()
            Assert.Equal(2, f.Daihyo_p(a).toshi_m)
            Assert.False(f.Daihyo_p(b).iki)

            f.set_hei()
            ' 130 land times naisei 7 gives 910.
            Assert.Equal((136 - land(1, 1)) * 7, f.Hei(a))

            ' Realm 2's ruler is dead, so realm 1 wins.
            Assert.Equal(1, f.battle(1, 2))
            ' Handing the only realm 2 pixel to realm 1 leaves one realm on the map.
            f.Daihyo_data(1, 1) = 1
            Assert.Equal(1, Get_uniq_youso(f.Daihyo_data).Count)

            int_to_bmp(f.Daihyo_data, f.Daihyo_image)
            ' After the redraw, the taken pixel has realm 1's colour.
            Assert.Equal(f.Daihyo_image.GetPixel(0, 0), f.Daihyo_image.GetPixel(1, 1))
        End Using
    End Sub

    <Fact>
    Public Sub Kami_favours_the_smallest_realm_and_kamiend_clears_it()
        ' Realm 1 owns six pixels, realm 2 owns two and realm 3 owns eight.
        Dim realms(,) As Integer = {{1, 1, 1, 1}, {1, 1, 2, 2}, {3, 3, 3, 3}, {3, 3, 3, 3}}
        Using f As 歴シ.歴シ = TestMap.Open(realms, realms)
            f.Button_kami.PerformClick()
            Assert.Equal(f.Daihyo_table(2), f.Kami)
            Assert.Equal(2, f.Kami_iro)
            Assert.Equal(Format(f.Kami), f.TextBox_kami_no.Text)
            ' Realm 2 has both two pixels and the value 2, so both boxes read "2" whichever of
            ' these they show.
            Assert.Equal("2", f.TextBox_kami_n0.Text)
            Assert.Equal("2", f.TextBox_kami_n.Text)
            Assert.False(f.Button_kami.Enabled)
            Assert.True(f.Button_kamiend.Enabled)

            f.Button_kamiend.PerformClick()
            Assert.Equal(-1, f.Kami)
            Assert.Equal(-1, f.Kami_iro)
            Assert.Equal("未設定", f.TextBox_kami_no.Text)
            Assert.True(f.Button_kami.Enabled)
            Assert.False(f.Button_kamiend.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub A_favoured_realm_whose_ruler_dies_is_cleared()
        Dim land(,) As Integer = Nothing
        Using f As 歴シ.歴シ = OpenTwoRealms(land)
            f.Button_kami.PerformClick()
            ' The span is 3 at 3 years 12 months, so one month step takes this ruler past it.
            f.Daihyo_p(f.Kami) = New 歴シ.歴シ.Daihyo_info With {.jumyo = 3, .toshi_y = 3, .toshi_m = 12, .iki = True}

            f.daihyo_p_madd()
            Assert.Equal("死亡", f.TextBox_kami_no.Text)
            Assert.Equal(-1, f.Kami)
            Assert.Equal(-1, f.Kami_iro)
        End Using
    End Sub

    <Fact>
    Public Sub Hyouji_and_bmp_stay_opposite()
        Dim land(,) As Integer = Nothing
        Using f As 歴シ.歴シ = OpenTwoRealms(land)
            ' Changing either box sets the other to the opposite state.
            f.CheckBox_hyouji.Checked = False
            Assert.True(f.CheckBox_bmp.Checked)
            f.CheckBox_hyouji.Checked = True
            Assert.False(f.CheckBox_bmp.Checked)
        End Using
    End Sub

End Class
