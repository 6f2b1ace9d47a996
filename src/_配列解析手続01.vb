' Counts how often each value occurs in a 2-D Integer array and stores each value with its count
' in the caller's Hashtable. The counts add to whatever h already holds.
Option Compare Text
Option Explicit On
Option Strict On

Module _配列解析手続01

    Public Sub Set_key_value(ByRef moto(,) As Integer, ByRef h As Hashtable)

        '多次元配列の要素の出現する回数を調べ、hに作成する。

        Dim i, j, k, n1, n2, ty As Integer

        n1 = UBound(moto, 1)
        n2 = UBound(moto, 2)
        For i = 0 To n1
            For j = 0 To n2
                ty = moto(i, j)
                If h.ContainsKey(ty) = False Then
                    h(ty) = 1
                Else
                    k = CType(h(ty), Integer) + 1
                    h(ty) = k
                End If
            Next
        Next

    End Sub

End Module
