<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class StartTest

    <Fact>
    Public Sub Load_shows_the_realm_count_and_the_start_date()
        ' 32 realms of one pixel each, so that 係数1 (realms \ 16) and 係数2 (realms \ 32) differ.
        Dim realms(3, 7) As Integer
        Dim land(3, 7) As Integer
        For r As Integer = 0 To 3
            For c As Integer = 0 To 7
                ' Values 1 to 32 give every pixel its own realm.
                realms(r, c) = r * 8 + c + 1
                land(r, c) = 5
            Next
        Next
        Using f As 歴シ.歴シ = TestMap.Open(realms, land)
            ' The realm count shows as 32, and the date boxes start at zero, padded to four and
            ' two digits.
            Assert.Equal("32", f.TextBox_man.Text)
            Assert.Equal("0000", f.TextBox_year.Text)
            Assert.Equal("00", f.TextBox_month.Text)
            Assert.Equal("2", f.TextBox_kei1.Text)
            Assert.Equal("1", f.TextBox_kei2.Text)
            ' The start button is ready once the maps have loaded.
            Assert.True(f.Button_kaishi.Enabled)
        End Using
    End Sub

End Class
