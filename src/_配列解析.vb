' Analyses a 2-D Integer array, such as the one bmp_to_int fills, by scanning every element row by
' row to list its distinct values, count one value, or find the most frequent value.
Option Compare Text
Option Explicit On
Option Strict On

Module _配列解析

    Public Function Get_uniq_youso(ByRef moto(,) As Integer) As ArrayList

        'n1とn2の多次元配列から、重複しない要素を抽出する。
        Dim h As New Hashtable, a As New ArrayList
        Dim i, j, n1, n2, ty As Integer

        n1 = UBound(moto, 1)
        n2 = UBound(moto, 2)

        For i = 0 To n1
            For j = 0 To n2
                ty = moto(i, j)
                ' The Hashtable only tests membership, so the ArrayList keeps the values in
                ' first-seen order.
                If h.ContainsKey(ty) = False Then
                    h(ty) = ty
                    a.Add(ty)
                Else
                    '既に取得済み
                End If
            Next
        Next

        Return a

    End Function

    Public Function Get_atai_kazu(ByRef moto(,) As Integer, ByVal iro As Integer) As Integer

        'n1とn2の多次元配列から、任意の値の個数を得る。

        Dim i, j, n1, n2, ty, kazu As Integer

        n1 = UBound(moto, 1)
        n2 = UBound(moto, 2)

        kazu = 0
        For i = 0 To n1
            For j = 0 To n2
                ty = moto(i, j)
                If ty = iro Then
                    kazu += 1
                End If
            Next
        Next

        Return kazu

    End Function


    Public Function Get_max_youso(ByRef moto(,) As Integer, ByRef pos As Integer) As Integer

        'n1とn2の多次元配列から、最大値とそのposを返す。

        Dim h As New Hashtable, i, j, n1, n2, ty, a, maxi As Integer

        n1 = UBound(moto, 1)
        n2 = UBound(moto, 2)
        maxi = Integer.MinValue
        For i = 0 To n1
            For j = 0 To n2
                ty = moto(i, j)
                ' maxi changes only when a count rises above it, so ties go to the value that
                ' reached that count first: {1,2,2,3,3} returns 2 with pos 2. If no value repeats,
                ' Integer.MinValue is returned and pos is left unchanged.
                If h.ContainsKey(ty) = False Then
                    h(ty) = 1
                Else
                    a = CType(h(ty), Integer) + 1
                    h(ty) = a
                    If maxi < a Then
                        maxi = a
                        pos = ty
                    End If
                End If
            Next
        Next
        Get_max_youso = maxi

    End Function
End Module
