' Stateless text helpers: none changes its arguments, even those passed ByRef, and each returns a
' new value. StrProof and SpaceProof collapse runs of a separator until none remain. The mode
' overloads of Get_nf and Get_youso call StrProof first when mode is False, so that a run counts
' as one separator. Is_dir, Is_file and Get_dir classify and parse lines shaped like a Japanese
' Windows dir listing, and Get_oya_dir derives a parent path.
Option Compare Text
Option Explicit On
Option Strict On

Module _文字列加工関数01

    Public Function SpaceProof( _
    ByVal str As String) As String
        'シリアル番号ルールは全角スペース一個区切り。
        'デフォルトデータでは、半角スペースが二つ続いている所がある。

        Dim sw1%
        Dim str2$
        str2 = str
        ' Replace makes one non-overlapping pass, so five spaces become three, then two, then one;
        ' the loop repeats until InStr finds no pair left.
        Do
            sw1 = InStr(str2, "  ", CompareMethod.Text)
            If sw1 > 0 Then
                str2 = Replace(str2, "  ", " ", , , CompareMethod.Text)
            Else
                Exit Do
            End If
        Loop

        Return str2
    End Function 'sProof))

    Public Function StrProof( _
    ByVal str As String, _
    ByVal m As String) As String

        Dim sw1%
        Dim str2$
        Dim ss$

        str2 = str

        ss = m & m
        ' Same loop for any separator m: "a,,,,b" becomes "a,,b" on the first pass, then "a,b".
        Do
            sw1 = InStr(str2, ss, CompareMethod.Text)
            If sw1 > 0 Then
                str2 = Replace(str2, ss, m, , , CompareMethod.Text)
            Else
                Exit Do
            End If
        Loop

        Return str2
    End Function 'sProof))

    'My.join関数は、本質的にString.Join関数に等しい。
    'ただし、両端にある空文字列を取り除くので、少し違う。
    Public Function My_join(ByRef s() As String, ByVal kugiri As String) As String

        Dim ni, sw1, sw2, i, j As Integer
        ni = UBound(s)
        ' sw1 and sw2 mark the first and last non-empty elements, and empties between them stay,
        ' so {"", "a", "", "b", ""} joined with "," gives "a,,b"; input that is all empty gives
        ' "".
        For i = 0 To ni
            If (s(i) = "") = False Then
                sw1 = i
                Exit For
            End If
        Next
        For j = ni To 0 Step -1
            If (s(j) = "") = False Then
                sw2 = j
                Exit For
            End If
        Next

        Return String.Join(kugiri, s, sw1, sw2 - sw1 + 1)

    End Function

    Public Function Change_one(ByVal s As String, ByVal pos As Integer, ByVal c As String) As String

        '文字列sの内、n番目(1オリジン）の文字をcに変換した文字列を返す。

        Dim sss As Globalization.TextElementEnumerator
        Dim i As Integer

        Change_one = Nothing
        ' Text elements, not Chars, are counted, so a surrogate pair or combined character is one
        ' position. "abc" with pos 2 and c "X" gives "aXc", a pos out of range returns the text
        ' unchanged, and an empty s returns Nothing.
        sss = Globalization.StringInfo.GetTextElementEnumerator(s)
        i = 1
        Do
            If sss.MoveNext() = False Then Exit Do
            If i = pos Then
                Change_one += c
            Else
                Change_one += sss.Current.ToString
            End If
            i += 1
        Loop

   End Function

   Public Function Add34(ByVal s As String) As String
       Add34 = """" & s & """"
   End Function

    Public Function Csv_tab(ByRef csv_line As String) As String
        Dim sls As Char() = csv_line.ToCharArray
        Dim cs As Char = Chr(34) 'ダブルクオーテーション
        Dim flag As Boolean = False
        ' flag is True inside double quotes, so only commas outside them become tabs and the
        ' quotes themselves stay: a,"b,c",d becomes a TAB "b,c" TAB d.
        For i As Integer = 0 To sls.Length - 1
            If sls(i) = "," Then
                If flag = False Then
                    sls(i) = Chr(9)
                End If
            End If
            If sls(i) = cs Then
                If flag = True Then
                    flag = False
                Else
                    flag = True
                End If
            End If
        Next
        Csv_tab = New String(sls)
    End Function

    Public Function Rep_dame(ByVal stmp As String) As String
        ' Each character Windows forbids in file names becomes a full-width lookalike, except the
        ' double quote, which becomes "#".
        stmp = Replace(stmp, "\", "￥")
        stmp = Replace(stmp, "/", "／")
        stmp = Replace(stmp, ":", "：")
        stmp = Replace(stmp, "*", "＊")
        stmp = Replace(stmp, "?", "？")
        stmp = Replace(stmp, Chr(34), "#")
        stmp = Replace(stmp, "<", "＜")
        stmp = Replace(stmp, ">", "＞")
        stmp = Replace(stmp, "|", "｜")
        Return stmp
    End Function

    Public Function Clean_ctrl(ByVal s As String) As String
        'まず制御文字を取り除く。
        Dim stmp As String
        Dim ckan, ni, i As Integer

        Clean_ctrl = ""
        
        ni = Len(s)
        For i = 1 To ni
            stmp = Mid(s, i, 1)
            ' Characters with Asc code 0 to 31, such as tab, CR and LF, are dropped; all others
            ' keep their order.
            ckan = Asc(stmp)
            If ckan < 0 Or ckan >= 32 Then '//描画できる文字。
                Clean_ctrl += stmp
            End If
        Next

    End Function

    Public Function Mat_to_str(ByRef smat(,) As String, ByVal deli As String) As String()

        'string の多次元配列を１次元配列に変換して返す。

        Dim a As String()
        Dim n1, n2, i, j As Integer
        Dim tbf As String()

        n1 = UBound(smat, 1)
        n2 = UBound(smat, 2)
        ReDim a(n1)
        ' Row i becomes a(i), with its columns joined by deli: {{"a","b"},{"c","d"}} with ","
        ' gives {"a,b","c,d"}.
        For i = 0 To n1
            ReDim tbf(n2)
            For j = 0 To n2
                tbf(j) = smat(i, j)
            Next
            a(i) = Join(tbf, deli)
        Next

        Return a

    End Function
    Public Function Mat_to_str(ByRef smat(,) As String, ByVal deli As String, _
                                                        ByVal kr As Integer, _
                                                        ByVal kc As Integer) As String()
        If kr = 0 And kc = 0 Then
            Return Mat_to_str(smat, deli)
        End If

        Dim a As String()
        Dim n1, n2, i, j As Integer
        Dim tbf As String()
        n1 = UBound(smat, 1)
        n2 = UBound(smat, 2)
        ' The first kr rows and kc columns are skipped, so a 3x3 array with kr = kc = 1 yields two
        ' strings built from its lower-right 2x2 block.
        ReDim a(n1 - kr)
        For i = kr To n1
            ReDim tbf(n2 - kc)
            For j = kc To n2
                tbf(j - kc) = smat(i, j)
            Next
            a(i - kr) = Join(tbf, deli)
        Next

        Return a

    End Function

    Public Function Get_nf(ByRef s As String, ByRef sep As String, ByVal kitei As Integer) As Integer
        ' わりと遅い。計測に良いのかも。
        Dim ss() As String

        ' The result is the separator count plus kitei: "a,b,c" with kitei 1 gives 3, and an empty
        ' s counts like text with no separator.
        If s = "" Then Return 0 + kitei
        ss = Split(s, sep, , CompareMethod.Text)
        Return UBound(ss) + kitei

    End Function
    Public Function Get_nf(ByRef s As String, ByRef sep As String, ByVal kitei As Integer, ByVal mode As Boolean) As Integer

        'モードによってスペースstrProof処理をするしない。

        Dim ss As String

        ' With mode False, "a  b" split on a space gives 2 with kitei 1, not 3.
        If mode = True Then
            Return Get_nf(s, sep, kitei)
        End If

        If s = "" Then Return 0 + kitei
        ss = StrProof(s, sep)
        Return Get_nf(ss, sep, kitei)

    End Function


    Public Function Get_youso(ByVal s As String, ByVal d As String, ByVal n As Integer, ByVal kitei As Integer) As String

        Dim i As Integer
        Dim ss As String()

        If s = "" Then Return ""
        ss = Split(s, d, , CompareMethod.Text)
        i = UBound(ss)
        ' kitei is the number of the first field, so n = 2 with kitei = 1 picks "b" from "a,b,c";
        ' a position past the last field returns "".
        If n - kitei > i Then Return ""
        Return ss(n - kitei)
    End Function


    Public Function Get_youso(ByVal s As String, ByVal d As String, ByVal n As Integer, ByVal kitei As Integer, ByVal mode As Boolean) As String
        'モードによってスペースproof処理をするしない。

        Dim i As Integer
        Dim ss As String
        Dim ss2 As String()

        If mode = True Then
            Return Get_youso(s, d, n, kitei)
        End If

        ' StrProof merges runs but does not trim, so a leading separator still yields an empty
        ' first field.
        ss = StrProof(s, d)

        ss2 = Split(ss, d, , CompareMethod.Text)
        i = UBound(ss2)
        If n - kitei > i Then Return ""
        Return ss2(n - kitei)
    End Function

    Public Function Is_dir(ByRef buf As String) As Boolean
        Dim ki As Boolean = False
        ' The result is True only when all three tests pass: a leading space, ":\" inside, and "
        ' のディレクトリ" at the end, the shape of a dir header line.
        If buf.StartsWith(" ") Then
            If buf.Contains(":\") Then
                If buf.EndsWith(" のディレクトリ") Then
                    Is_dir = True
                    Exit Function
                End If
            End If
        Else
            ki = False
        End If
        Is_dir = ki
    End Function

    Public Function Is_file(ByRef buf As String) As Boolean
        Dim a As Boolean = False
        If "" = buf Then
            Return False
        End If
        '日付、ファイルサイズ、ファイル名、残りのサイズ
        'YYYY/MM/DD　hh:mm        <DIR>          .
        'YYYY/MM/DD　hh:mm        <DIR>          ..
        'YYYY/MM/DD　hh:mm    N(半角) ファイル名
        If buf.Contains("<DIR>") Then
            Return False
        End If
        ' A file line has no "<DIR>", starts with "2" as a year does, and contains the "/" and ":"
        ' of its date and time.
        If buf.StartsWith("2") Then
            If buf.Contains("/") Then
                If buf.Contains(":") Then
                    a = True
                End If
            End If
        End If
        Return a
    End Function

    Public Function Get_dir(ByRef buf As String) As String
        'LTrimして、" のディレクトリ"を取り除く。
        Dim a As String
        a = LTrim(buf)
        ' Every occurrence is removed, so " C:\work のディレクトリ" gives "C:\work".
        a = Replace(a, " のディレクトリ", "", 1, -1, CompareMethod.Text)
        Return a
    End Function

    Public Function Get_oya_dir(ByVal sysdir As String, ByVal pure_flag As Boolean) As String
        'パス\
        ' \が最後にあれば取り除く。
        If sysdir.EndsWith("\") Then
            Dim n As Integer = sysdir.Length
            sysdir = Mid(sysdir, 1, n - 1)
        End If
        ' "C:\a\b\" loses its trailing "\" and splits to {"C:","a","b"}, then the last part is
        ' dropped: the result is "C:\a" with pure_flag True, or "C:\a\" otherwise.
        Dim ss As String() = Split(sysdir, "\")
        Dim ni As Integer = UBound(ss)
        Dim ss2(ni - 1) As String
        For sw As Integer = 0 To ni - 1
            ss2(sw) = ss(sw)
        Next
        If pure_flag Then
            Return Join(ss2, "\")
        Else
            Return Join(ss2, "\") & "\"
        End If
    End Function

End Module
