' Runs a monthly territory-conquest simulation over two same-sized images: one gives each pixel a
' land value, the other gives each pixel to a ruler by its color. Load builds both pixel grids,
' numbers each distinct ruler color and gives every ruler a random lifespan, age and two ability
' scores. The start button then loops month by month: it ages and revives rulers, sums each
' ruler's strength from the land it holds, and lets neighbouring pixels fight through battle so
' that winners repaint them. The style of fighting changes as the count of remaining colors falls
' below two thresholds, from random pixel skirmishes to whole-border campaigns. One ruler may be
' chosen as Kami, whose attacks always win, and the loop shows or saves each month's image until
' only one color remains.
Option Compare Text

Public Class 歴シ

    Public Sysdir As String
    ''' <summary>
    ''' Land value per pixel, indexed (row, column); set_hei reads it as the multiplier for each
    ''' pixel a ruler holds.
    ''' </summary>
    Public Tochi_data(,) As Integer

    Public Ransu As Random = New Random()

    Public Daihyo_file As String

    Public Daihyo_image As Bitmap
    ''' <summary>
    ''' Ruler color per pixel, with the same (row, column) shape as Tochi_data; battles write the
    ''' winning color into it.
    ''' </summary>
    Public Daihyo_data(,) As Integer

    ''' <summary>
    ''' Count of colors at load, recounted after every month; comparing it with kei1 and kei2 picks
    ''' the battle phase, and the run stops when it reaches 1.
    ''' </summary>
    Public Daihyo_kazu As Integer

    ''' <summary>
    ''' Maps a color value to its dense index 0..m-1 into Daihyo_p and Hei. Both tables are filled
    ''' once at load and never rebuilt, so an index keeps its color even after that color vanishes
    ''' from the map.
    ''' </summary>
    Public Daihyo_table As Hashtable = New Hashtable
    ''' <summary>
    ''' Reverse map from index to color, used to find Kami's color.
    ''' </summary>
    Public Daihyo_table2 As Hashtable = New Hashtable

    ''' <summary>
    ''' jumyo is the age in years a ruler may outlive, toshi_y and toshi_m its current age, naisei
    ''' scales land value into strength, senso bounds its random battle roll, and iki marks it
    ''' alive.
    ''' </summary>
    Public Structure Daihyo_info
        Dim jumyo As Integer '寿命
        Dim toshi_y As Integer '年
        Dim toshi_m As Integer '月
        Dim naisei As Integer '内政
        Dim senso As Integer '戦争
        Dim iki As Boolean
    End Structure

    Public Daihyo_p() As Daihyo_info

    ''' <summary>
    ''' Per-index strength for the current month, built by set_hei before the battles and cleared at
    ''' the end of the month; battle reads it.
    ''' </summary>
    Public Hei() As Double

    Public Structure Basho_type
        Dim r As Integer
        Dim c As Integer
    End Structure

    ''' <summary>
    ''' Kami is an index into Daihyo_p and Kami_iro its color, both -1 when none is chosen; battle
    ''' compares the index, while the capture loops compare the color.
    ''' </summary>
    Public Kami As Integer = -1
    Public Kami_iro As Integer = -1

    ''' <summary>
    ''' Draw margin as a fraction between 0 and 1; battle decides a fight only when the normalised
    ''' strengths differ by more than this.
    ''' </summary>
    Public Hikiwake As Double
    ''' <summary>
    ''' Most realms allowed to campaign per month in the final phase.
    ''' </summary>
    Public Senkai As Integer

    ''' <summary>
    ''' Adds land value times naisei for every pixel to its owner's Hei entry, so strength is naisei
    ''' times the total land value held. For example, naisei 40 over three pixels valued 2, 5 and 3
    ''' gives 400. Hei must be zero on entry. A dead ruler has naisei 0 and so adds nothing.
    ''' </summary>
    Sub set_hei()

        Dim r1 As Integer = UBound(Daihyo_data, 1)
        Dim c1 As Integer = UBound(Daihyo_data, 2)

        Dim buf1 As Integer
        Dim hanndann As Integer
        Dim dp As Daihyo_info
        Dim uch As Integer

        For r As Integer = 0 To r1
            For c As Integer = 0 To c1
                buf1 = Daihyo_data(r, c)
                uch = Daihyo_table(buf1)
                dp = Daihyo_p(uch)
                hanndann = Tochi_data(r, c)
                Dim nn As Double = dp.naisei
                Dim sum As Double = hanndann * nn
                Hei(uch) += sum
            Next
        Next


    End Sub

    ''' <summary>
    ''' Advances every ruler one month, turning month 13 into month 1 of the next year; 5 years 12
    ''' months becomes 6 years 1 month. A ruler dies once its years exceed jumyo, so jumyo 0 still
    ''' lives through year 0.
    ''' </summary>
    Sub daihyo_p_madd()
        Dim n As Integer = UBound(Daihyo_p, 1)

        For y As Integer = 0 To n
            '年月編集
            Daihyo_p(y).toshi_m += 1
            If Daihyo_p(y).toshi_m = 13 Then
                Daihyo_p(y).toshi_y += 1
                Daihyo_p(y).toshi_m = 1
            End If
            '死亡処理
            If Daihyo_p(y).toshi_y > Daihyo_p(y).jumyo Then
                ' Assigning Nothing resets every field to zero or False, so the dead ruler has
                ' naisei and senso 0 and counts as dead in battle until daihyo_p_yadd revives the
                ' slot.
                Daihyo_p(y) = Nothing
                Daihyo_p(y).iki = False
                ' If the dead ruler was Kami, the same reset as the Kami end button runs, with 死亡
                ' shown in place of the index.
                If y = Kami Then
                    Kami = -1
                    Kami_iro = -1
                    Button_kami.Enabled = True
                    Button_kamiend.Enabled = False
                    TextBox_kami_no.Text = "死亡"
                    TextBox_kami_n0.Text = "未設定"
                    TextBox_kami_n.Text = "未設定"
                    My.Application.DoEvents()
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Once a year, each dead slot gets a fresh random ruler in the same slot, so it keeps its
    ''' color: lifespan 0-100, age 0-20 years and month 0-12, abilities 0-100.
    ''' </summary>
    Sub daihyo_p_yadd()

        Dim n As Integer = UBound(Daihyo_p, 1)

        'if不在
        For y As Integer = 0 To n
            If Daihyo_p(y).iki = False Then
                Daihyo_p(y).jumyo = Ransu.Next(0, 101)
                Daihyo_p(y).toshi_y = Ransu.Next(0, 21)
                Daihyo_p(y).toshi_m = Ransu.Next(13)

                Daihyo_p(y).naisei = Ransu.Next(101)
                Daihyo_p(y).senso = Ransu.Next(101)

                Daihyo_p(y).iki = True

                ' If the rolled age already exceeds the lifespan (for example jumyo 10, toshi_y
                ' 15), the slot stays dead until next year's roll.
                If Daihyo_p(y).toshi_y > Daihyo_p(y).jumyo Then
                    Daihyo_p(y).iki = False
                End If

            End If
        Next

    End Sub

    ''' <summary>
    ''' Returns the positions of diro pixels that have at least one pixel of another color among
    ''' their eight neighbours; the list is empty when the color is absent.
    ''' </summary>
    Function get_sakai(ByVal diro As Integer) As ArrayList

        Dim r1 As Integer = UBound(Daihyo_data, 1)
        Dim c1 As Integer = UBound(Daihyo_data, 2)

        Dim bchk(r1, c1) As Boolean

        Dim retu As ArrayList = New ArrayList

        ' Skips the outer rows and columns so that r±1 and c±1 stay in bounds; pixels on the image
        ' edge never count as border.
        For r As Integer = 1 To r1 - 1
            For c As Integer = 1 To c1 - 1
                Dim uch As Integer
                uch = Daihyo_data(r, c)
                If uch = diro Then

                    For k As Integer = -1 To 1
                        For j As Integer = -1 To 1
                            Dim ncc As Integer = Daihyo_data(r + k, c + j)
                            If ncc <> diro Then
                                If bchk(r, c) = False Then
                                    Dim p As Basho_type
                                    p.r = r
                                    p.c = c
                                    retu.Add(p)
                                    bchk(r, c) = True
                                    ' Setting both loop variables past their limit ends both
                                    ' neighbour loops at the first hit.
                                    j = 2
                                    k = 2
                                End If
                            End If
                        Next
                    Next

                End If
            Next
        Next

        Return retu
    End Function

    ''' <summary>
    ''' Shuffles the list in place by tagging each item with a random double, sorting the tags and
    ''' reading the items back in tag order. An empty list gives n = -1 and empty arrays, so no loop
    ''' runs.
    ''' </summary>
    Sub array_rond(ByRef moto As ArrayList)

        Dim n As Integer = moto.Count - 1

        Dim bash(n) As Basho_type

        For k As Integer = 0 To n
            bash(k) = CType(moto(k), Basho_type)
        Next

        moto.Clear()

        Dim order_table As Hashtable = New Hashtable
        Dim rkey(n) As Double

        For k As Integer = 0 To n
            Dim d As Double = Ransu.NextDouble
            order_table(d) = k
            rkey(k) = d
        Next

        Array.Sort(rkey)

        For k As Integer = 0 To n
            Dim d As Double = rkey(k)
            Dim e As Integer = order_table(d)
            moto.Add(bash(e))
        Next

    End Sub

    ''' <summary>
    ''' Returns the index of a ruler whose pixel count is the smallest above zero, and sets n to
    ''' that count.
    ''' </summary>
    Function get_saisho(ByRef n As Integer) As Integer

        Dim r1 As Integer = UBound(Daihyo_data, 1)
        Dim c1 As Integer = UBound(Daihyo_data, 2)

        Dim yc As Integer = UBound(Daihyo_p, 1)

        Dim ch(yc) As Integer

        Dim buf1 As Integer
        For r As Integer = 0 To r1
            For c As Integer = 0 To c1
                buf1 = Daihyo_data(r, c)
                Dim uch As Integer = Daihyo_table(buf1)
                ch(uch) = ch(uch) + 1
            Next
        Next

        Dim s(yc) As Integer
        ' The sorted copy yields the minimum, while ch keeps index order for the search below.
        Array.Copy(ch, s, yc + 1)

        Array.Sort(s)

        Dim i As Integer = 0
        ' Skips zero counts, which are slots whose color holds no pixels. For ch = {5,0,3,3}, s =
        ' {0,3,3,5}, i ends at 1 and n = 3.
        Do While s(i) <= 0
            i = i + 1
        Loop

        n = s(i)

        ' Random.Next(yc) yields 0..yc-1; the search runs from there to the end and then wraps
        ' from 0, so ties are broken by where the random start falls.
        Dim rnd1 As Integer = Ransu.Next(yc)

        For k As Integer = rnd1 To yc
            If ch(k) = n Then
                Return k
            End If
        Next

        Dim kk As Integer
        For k As Integer = 0 To rnd1
            If ch(k) = n Then
                kk = k
                Exit For
            End If
        Next
        Return kk

    End Function

    ''' <summary>
    ''' Makes the smallest living realm Kami; TextBox_kami_n0 keeps its starting pixel count, and
    ''' TextBox_kami_n is updated every month by the loop.
    ''' </summary>
    Private Sub Button_kami_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_kami.Click
        Dim num As Integer
        Kami = get_saisho(num)
        Kami_iro = Daihyo_table2(Kami)
        Button_kami.Enabled = False
        Button_kamiend.Enabled = True
        TextBox_kami_no.Text = Format(Kami)
        TextBox_kami_n0.Text = Format(num)
        TextBox_kami_n.Text = Format(num)
        My.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Clears the Kami choice so that no ruler gets the Kami rules in battle.
    ''' </summary>
    Private Sub Button_kamiend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_kamiend.Click
        Kami = -1
        Kami_iro = -1
        Button_kami.Enabled = True
        Button_kamiend.Enabled = False
        TextBox_kami_no.Text = "未設定"
        TextBox_kami_n0.Text = "未設定"
        TextBox_kami_n.Text = "未設定"
        My.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Result 1 means iro1 takes the iro2 pixel; callers act only on 1, so 2 and 0 both leave the
    ''' pixel unchanged.
    ''' </summary>
    Function battle(ByVal iro1 As Integer, ByVal iro2 As Integer) As Integer

        If iro1 = iro2 Then
            Return 0
        End If

        Dim buf1 As Integer = Daihyo_table(iro1)
        Dim buf2 As Integer = Daihyo_table(iro2)

        Dim d1 As Daihyo_info = Daihyo_p(buf1)
        Dim d2 As Daihyo_info = Daihyo_p(buf2)

        ' A Kami attacker wins whatever the alive state of either side.
        If buf1 = Kami Then
            Return 1
        End If

        ' A dead attacker loses to a live defender and the reverse wins; when both are dead,
        ' control falls through to the implicit return of 0.
        If d1.iki = False And d2.iki = True Then
            Return 2
        End If
        If d2.iki = False And d1.iki = True Then
            Return 1
        End If
        If d1.iki = True And d2.iki = True Then
            If buf2 = Kami Then
                Return 2
            End If
            ' Random.Next(senso) rolls 0..senso-1, and senso 0 gives 0, so a side's score is its
            ' strength times a random factor.
            Dim s1 As Double = Hei(buf1) * Ransu.Next(d1.senso)
            Dim s2 As Double = Hei(buf2) * Ransu.Next(d2.senso)
            Dim tot As Double = s1 + s2
            ' If both scores are 0, tot is 0 and both shares become NaN; the comparison below is
            ' then False and the result is 0.
            s1 = s1 / tot
            s2 = s2 / tot
            Dim bunn As Double = s1 - s2
            Dim kevd As Double = Math.Abs(bunn)
            ' Example: s1 = 300 and s2 = 100 give 0.75 and 0.25, so bunn = 0.5 > 0.1 and the
            ' result is 1. Shares of 0.52 and 0.48 differ by 0.04, a draw returned as the default
            ' 0.
            If kevd > Hikiwake Then
                If bunn > 0 Then
                    Return 1
                Else
                    Return 2
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' setting.txt holds the land image path on its first line and the ruler image path on its
    ''' second, read with the system default encoding.
    ''' </summary>
    Private Sub 歴シ_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.Show()

        Sysdir = My.Application.Info.DirectoryPath & IO.Path.DirectorySeparatorChar

        Dim lines() As String = IO.File.ReadAllLines(Sysdir & "setting.txt", System.Text.Encoding.Default)

        Dim tochi_file As String = lines(0)
        Daihyo_file = lines(1)

        PictureBox1.Image = Image.FromFile(Daihyo_file)
        My.Application.DoEvents()

        Dim tochi_image As Bitmap


        ''''''''''''''''''
        '土地値取得
        tochi_image = Image.FromFile(tochi_file)

        ReDim Tochi_data(tochi_image.Height - 1, tochi_image.Width - 1)
        bmp_to_int(tochi_image, Tochi_data)

        ''''''''''''''''''''''

        '''''''''''''''''''''
        '代表取得
        Daihyo_image = Image.FromFile(Daihyo_file)
        ' Sized from the land image, so both images are expected to share dimensions.
        ReDim Daihyo_data(tochi_image.Height - 1, tochi_image.Width - 1)
        bmp_to_int(Daihyo_image, Daihyo_data)

        Dim iro_list As ArrayList
        iro_list = Get_uniq_youso(Daihyo_data) '異なるデータを取得

        Daihyo_kazu = iro_list.Count

        TextBox_man.Text = Daihyo_kazu.ToString()
        My.Application.DoEvents()

        ' A row-major scan numbers colors in order of first appearance, so the top-left pixel's
        ' color gets index 0; this relies on the scan reaching exactly Daihyo_kazu colors for the
        ' ReDim below.
        Dim m As Integer = 0
        For r As Integer = 0 To tochi_image.Height - 1
            For c As Integer = 0 To tochi_image.Width - 1
                Dim uc As Integer = Daihyo_data(r, c)
                If Daihyo_table.ContainsKey(uc) = False Then
                    Daihyo_table(uc) = m
                    Daihyo_table2(m) = uc
                    m = m + 1
                End If
            Next
        Next

        ReDim Daihyo_p(Daihyo_kazu - 1)

        For k As Integer = 0 To Daihyo_kazu - 1
            Daihyo_p(k).jumyo = Ransu.Next(0, 101)
            Daihyo_p(k).toshi_y = Ransu.Next(0, 21)
            Daihyo_p(k).toshi_m = Ransu.Next(13)

            Daihyo_p(k).naisei = Ransu.Next(101)
            Daihyo_p(k).senso = Ransu.Next(101)

            Daihyo_p(k).iki = True

        Next


        Dim itiz As Integer
        Dim max_kazu As Integer
        max_kazu = Get_max_youso(Daihyo_data, itiz)

        TextBox_k1.Text = max_kazu.ToString()
        My.Application.DoEvents()

        TextBox_year.Text = Format(0, "0000")
        TextBox_month.Text = Format(0, "00")

        ' Default thresholds: 3200 colors give 200 and 100.
        TextBox_kei1.Text = Format(Daihyo_kazu \ 16, "")
        TextBox_kei2.Text = Format(Daihyo_kazu \ 32, "")

        Button_kaishi.Enabled = True


    End Sub

    ''' <summary>
    ''' Runs the whole simulation inside this handler.
    ''' </summary>
    Private Sub Button_kaishi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_kaishi.Click
        Button_kaishi.Enabled = False
        Button_owari.Enabled = True

        ' Unless display only is checked, saves the starting image as 0000_00 next to the program.
        If CheckBox_hyouji.Checked = False Then '表示だけのチェックがない場合
            If CheckBox_bmp.Checked = True Then 'bmp形式の場合
                Dim oldf As String = Sysdir & TextBox_year.Text & "_" & TextBox_month.Text & ".bmp"
                Daihyo_image.Save(oldf, System.Drawing.Imaging.ImageFormat.Bmp)
            Else
                Dim oldf As String = Sysdir & TextBox_year.Text & "_" & TextBox_month.Text & ".jpg"
                Daihyo_image.Save(oldf, System.Drawing.Imaging.ImageFormat.Jpeg)
            End If

        End If

        Dim w, h, sokei As Integer
        Dim kei1, kei2 As Integer

        w = Daihyo_image.Width
        h = Daihyo_image.Height
        sokei = w * h
        Dim halfsk As Integer
        halfsk = sokei \ 2

        ' The text is implicitly converted, so "10" gives 0.1; values outside (0,1) are reset to
        ' 10 percent.
        Hikiwake = TextBox_hiki.Text / 100
        If Hikiwake <= 0 Or Hikiwake >= 1 Then
            Hikiwake = 0.1
            TextBox_hiki.Text = "10"
        End If
        ' The default is Daihyo_kazu \ 100, which is 0 below 100 colors; then CT >= Senkai holds
        ' after the first realm, so one realm campaigns per month.
        Senkai = TextBox_sento.Text
        If Senkai <= 0 Then
            Senkai = Daihyo_kazu \ 100
            TextBox_sento.Text = Senkai.ToString()
        End If


        kei1 = TextBox_kei1.Text
        If kei1 <= 0 Then
            kei1 = Daihyo_kazu \ 16
            TextBox_kei1.Text = kei1.ToString()
        End If

        kei2 = TextBox_kei2.Text
        If kei2 <= 0 Then
            kei2 = Daihyo_kazu \ 32
            TextBox_kei2.Text = kei2.ToString()
        End If

        ' kei2 must stay below kei1 or the middle phase could never run, so it is forced to half
        ' of kei1.
        If kei2 >= kei1 Then
            kei2 = kei1 \ 2
            TextBox_kei2.Text = kei2.ToString()
        End If

        Dim nen As Integer = 0
        Dim getu As Integer = 0
        ReDim Hei(Daihyo_kazu - 1)

        Dim iro_list As ArrayList
        iro_list = Get_uniq_youso(Daihyo_data)

        ' The loop exits only through End, here or in Button_owari_Click; the DoEvents calls
        ' inside it let that click and screen updates be handled.
        Do
            getu = getu + 1
            ' At year rollover, dead slots are revived before the monthly ageing.
            If getu = 13 Then
                nen = nen + 1
                getu = 1
                daihyo_p_yadd()
            End If
            daihyo_p_madd()

            ' Strength is computed once per month before any fighting, so it does not change as
            ' pixels change hands during the month.
            set_hei()
            ' First phase: halfsk + 1 random samples; a 400x300 map gives 60001 picks.
            If Daihyo_kazu >= kei1 Then
                For cjj As Integer = 0 To halfsk
                    ' Random.Next(1, h - 1) yields 1..h-2, keeping the whole 3x3 neighbourhood in
                    ' bounds.
                    Dim cr As Integer = Ransu.Next(1, h - 1)
                    Dim cc As Integer = Ransu.Next(1, w - 1)
                    Dim ciro As Integer = Daihyo_data(cr, cc)
                    For k1 As Integer = -1 To 1
                        For k2 As Integer = -1 To 1
                            Dim cdiro As Integer = Daihyo_data(cr + k1, cc + k2)
                            ' The loop includes the centre pixel itself, where equal colors make
                            ' battle return 0.
                            Dim bat As Integer = battle(ciro, cdiro)
                            If bat = 1 Then
                                Daihyo_data(cr + k1, cc + k2) = ciro
                            End If
                            ' Any sampled neighbour of Kami's color turns the centre pixel to that
                            ' color even if battle went the other way, so Kami's region grows
                            ' wherever it is touched.
                            If cdiro = Kami_iro Then
                                Daihyo_data(cr, cc) = cdiro '帝内の向こう側を上書きしない
                            End If
                        Next
                    Next
                    My.Application.DoEvents()
                Next
            End If

            ' Middle phase: sokei \ 100 + 1 random samples per month.
            If Daihyo_kazu >= kei2 And Daihyo_kazu < kei1 Then
                For cjj As Integer = 0 To sokei \ 100
                    Dim cr As Integer = Ransu.Next(1, h - 1)
                    Dim cc As Integer = Ransu.Next(1, w - 1)
                    Dim ciro As Integer = Daihyo_data(cr, cc)
                    For k1 As Integer = -1 To 1
                        For k2 As Integer = -1 To 1
                            Dim cdiro As Integer = Daihyo_data(cr + k1, cc + k2)
                            Dim bat As Integer = battle(ciro, cdiro)
                            If bat = 1 Then
                                Daihyo_data(cr + k1, cc + k2) = ciro
                            End If
                            If cdiro = Kami_iro Then
                                Daihyo_data(cr, cc) = cdiro '帝内の向こう側を上書きしない
                            End If
                        Next
                    Next
                    My.Application.DoEvents()
                Next
            End If

            ' Final phase: whole-border campaigns by realms in random order, each at most once per
            ' month, tracked by a fresh itiz.
            If Daihyo_kazu < kei2 Then
                Dim itiz(iro_list.Count - 1) As Boolean
                Dim CT As Integer = 0

                Do
                    Dim rrr As Integer
                    ' Draws indices until an unvisited one appears; this ends because the outer
                    ' loop exits as soon as every flag is True.
                    Do
                        rrr = Ransu.Next(iro_list.Count)
                        If itiz(rrr) = False Then
                            itiz(rrr) = True
                            Exit Do
                        End If
                    Loop

                    Dim p1 As ArrayList
                    ' iro_list is from the start of the month, so a realm wiped out since then
                    ' gives an empty border list and does nothing.
                    Dim uuc As Integer = iro_list(rrr)
                    p1 = get_sakai(uuc)
                    array_rond(p1)

                    For Each p As Basho_type In p1
                        Dim nr As Integer = p.r
                        Dim nc As Integer = p.c

                        For k1 As Integer = -1 To 1
                            For k2 As Integer = -1 To 1
                                Dim diro1 As Integer = Daihyo_data(nr + k1, nc + k2)
                                Dim bat As Integer = battle(uuc, diro1)
                                If bat = 1 Then
                                    Daihyo_data(nr + k1, nc + k2) = uuc
                                End If
                                If diro1 = Kami_iro Then
                                    Daihyo_data(nr, nc) = diro1 '帝内の向こう側を上書きしない
                                End If
                            Next
                        Next

                    Next
                    My.Application.DoEvents()

                    CT = CT + 1
                    If CT >= Senkai Then
                        Exit Do
                    End If
                    Dim m As Boolean = True
                    For ci As Integer = 0 To iro_list.Count - 1
                        If itiz(ci) = False Then
                            m = False
                            Exit For
                        End If
                    Next

                    If m = True Then
                        Exit Do
                    End If
                Loop
            End If

            ' Resets strengths so that the next set_hei starts from zero.
            Array.Clear(Hei, 0, Hei.Length)

            TextBox_year.Text = Format(nen, "0000")
            TextBox_month.Text = Format(getu, "00")

            iro_list.Clear()
            iro_list = Get_uniq_youso(Daihyo_data)
            Daihyo_kazu = iro_list.Count
            TextBox_man.Text = Daihyo_kazu.ToString()

            ' The Kami end button being enabled is how the loop knows that a Kami is active.
            If Button_kamiend.Enabled = True Then
                Dim n As Integer = Get_atai_kazu(Daihyo_data, Kami_iro)
                TextBox_kami_n.Text = Format(n, "")
            End If

            '2021/9/26
            If Daihyo_kazu <= 8 Then

                ' Once eight or fewer colors remain, shows each one's share of the map.
                Dim mytbl As Hashtable = New Hashtable
                Set_key_value(Daihyo_data, mytbl)
                Dim karr(mytbl.Count - 1) As Integer
                Dim varr(mytbl.Count - 1) As Integer
                Dim zrr(mytbl.Count - 1) As String

                Dim mc As Integer = 0
                For Each jj As DictionaryEntry In mytbl
                    karr(mc) = jj.Key
                    varr(mc) = mytbl(karr(mc))
                    ' Example: 12000 pixels of 400000 gives "03.000%". Entries follow Hashtable
                    ' enumeration order, which is not specified, so the order of k1..k8 can change
                    ' from month to month.
                    zrr(mc) = Format(varr(mc) * 100.0 / sokei, "00.000") & "%"
                    mc = mc + 1
                Next
                ' Boxes beyond the current count are blanked.
                TextBox_k1.Text = zrr(0)
                If mytbl.Count >= 2 Then
                    TextBox_k2.Text = zrr(1)
                    If mytbl.Count >= 3 Then
                        TextBox_k3.Text = zrr(2)
                        If mytbl.Count >= 4 Then
                            TextBox_k4.Text = zrr(3)

                            If mytbl.Count >= 5 Then
                                TextBox_k5.Text = zrr(4)
                                If mytbl.Count >= 6 Then
                                    TextBox_k6.Text = zrr(5)
                                    If mytbl.Count >= 7 Then
                                        TextBox_k7.Text = zrr(6)
                                        If mytbl.Count >= 8 Then
                                            TextBox_k8.Text = zrr(7)
                                        Else
                                            TextBox_k8.Text = ""
                                        End If
                                    Else
                                        TextBox_k8.Text = ""
                                        TextBox_k7.Text = ""
                                    End If
                                Else
                                    TextBox_k8.Text = ""
                                    TextBox_k7.Text = ""
                                    TextBox_k6.Text = ""
                                End If
                            Else
                                TextBox_k8.Text = ""
                                TextBox_k7.Text = ""
                                TextBox_k6.Text = ""
                                TextBox_k5.Text = ""
                            End If
                        Else
                            TextBox_k8.Text = ""
                            TextBox_k7.Text = ""
                            TextBox_k6.Text = ""
                            TextBox_k5.Text = ""
                            TextBox_k4.Text = ""
                        End If
                    Else
                        TextBox_k8.Text = ""
                        TextBox_k7.Text = ""
                        TextBox_k6.Text = ""
                        TextBox_k5.Text = ""
                        TextBox_k4.Text = ""
                        TextBox_k3.Text = ""
                    End If
                Else
                    TextBox_k8.Text = ""
                    TextBox_k7.Text = ""
                    TextBox_k6.Text = ""
                    TextBox_k5.Text = ""
                    TextBox_k4.Text = ""
                    TextBox_k3.Text = ""
                    TextBox_k2.Text = ""
                End If

            End If

            int_to_bmp(Daihyo_data, Daihyo_image)


            ' Display only draws the image scaled into the picture box without saving; otherwise
            ' the month is saved to a file named by year and month and reloaded from that file.
            If CheckBox_hyouji.Checked = True Then
                Dim gg As Graphics = PictureBox1.CreateGraphics
                gg.DrawImage(Daihyo_image, 0, 0, PictureBox1.Width, PictureBox1.Height)
                gg.Dispose()
            Else
                Dim fff As String
                If CheckBox_bmp.Checked = True Then
                    fff = Sysdir & TextBox_year.Text & "_" & TextBox_month.Text & ".bmp"
                    Daihyo_image.Save(fff, System.Drawing.Imaging.ImageFormat.Bmp)
                Else
                    fff = Sysdir & TextBox_year.Text & "_" & TextBox_month.Text & ".jpg"
                    Daihyo_image.Save(fff, System.Drawing.Imaging.ImageFormat.Jpeg)
                End If

                ' The previous image is disposed first, because Image.FromFile keeps its file open
                ' until it is disposed.
                PictureBox1.Image.Dispose()
                PictureBox1.Image = Nothing
                PictureBox1.Image = Image.FromFile(fff)
            End If

            My.Application.DoEvents()

            ' With one color left, End terminates the process rather than returning to the loop.
            If Daihyo_kazu = 1 Then
                MessageBox.Show("処理終了")
                Me.Close()
                End
            End If

        Loop

    End Sub

    ''' <summary>
    ''' End stops the process, including the month loop still running inside Button_kaishi_Click.
    ''' </summary>
    Private Sub Button_owari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_owari.Click
        Me.Close()
        End
    End Sub

    ''' <summary>
    ''' Keeps the two checkboxes opposite: display only turns off image saving as bmp, and clearing
    ''' it selects bmp.
    ''' </summary>
    Private Sub CheckBox_hyouji_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_hyouji.CheckedChanged
        If CheckBox_hyouji.Checked = True Then
            CheckBox_bmp.Checked = False
        Else
            CheckBox_bmp.Checked = True
        End If
    End Sub
End Class
