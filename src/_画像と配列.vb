' Converts between a Bitmap and a height-by-width Integer array indexed (row, column), holding one
' packed value per pixel. Both routines lock the bitmap as 24bpp RGB and move its bytes through a
' buffer with Marshal.Copy. Each row starts at row index times Stride, because rows may be padded
' beyond 3 bytes per pixel.
Option Compare Text
Option Explicit On
Option Strict On

Module _画像と配列

    Public Sub bmp_to_int(ByRef gazou As Bitmap, ByRef idata As Integer(,))
        'aの内容とbの内容は一致する
        'int[a][b]=fix(各色の強さ
        '    /
        '   colorreference
        '  /
        'fix(argb/rgb2color参照。
        'で理解できる。
        Dim h, w, i, j, k As Integer
        Dim r As Integer
        Dim g As Integer
        Dim b As Integer
        Dim ptr As IntPtr   'ロックするメモリの先頭アドレスに対応するIntPtr
        Dim bmpData As Imaging.BitmapData   ' ロック領域データ
        Dim max As Integer  '取り込む色の上限の色数
        Dim idx As Integer  '配列のインデックス

        h = gazou.Height
        w = gazou.Width

        ' idata is replaced by a new array sized from the bitmap, so the caller need not allocate
        ' it.
        ReDim idata(h - 1, w - 1)

        bmpData = gazou.LockBits(New Drawing.Rectangle(0, 0, w, h), _
                        Imaging.ImageLockMode.ReadWrite, Imaging.PixelFormat.Format24bppRgb)
        max = bmpData.Stride * h

        ptr = bmpData.Scan0  'ロックしたメイン画面の先頭
        Dim rgbValues(max - 1) As Byte
        System.Runtime.InteropServices.Marshal.Copy(ptr, rgbValues, 0, max)
        For i = 0 To h - 1
            idx = i * bmpData.Stride
            For j = 0 To w - 1
                '色は3次元で表されるが、それを1次元に圧縮する。
                r = rgbValues(idx) * 256 * 256
                g = rgbValues(idx + 1) * 256
                b = rgbValues(idx + 2)
                k = r + g + b
                idata(i, j) = k
                idx += 3
            Next
        Next i

        'ビットマップのロックを解除
        gazou.UnlockBits(bmpData)


    End Sub

    Public Sub int_to_bmp(ByRef idata As Integer(,), _
                                                    ByRef gazou As Bitmap)
        'aの内容とbの内容は一致する
        'int[a][b]=fix(各色の強さ
        '    /
        '   colorreference
        '  /
        'fix(argb/rgb2color参照。
        'でaがidataであり、bがメモリ上のイメージデータである。

        Dim h, w, i, j, icol As Integer
        Dim b1 As Byte
        Dim b2 As Byte
        Dim b3 As Byte
        Dim ptr As IntPtr   'ロックするメモリの先頭アドレスに対応するIntPtr
        Dim bmpData As Imaging.BitmapData   ' ロック領域データ
        Dim max As Integer  '取り込む色の上限の色数
        Dim idx As Integer  '配列のインデックス
        Dim adr As Integer
        Dim bmem() As Byte

        ' The loops use the bitmap's size, so idata must be at least h by w.
        h = gazou.Height
        w = gazou.Width

        bmpData = gazou.LockBits(New Drawing.Rectangle(0, 0, w, h), _
                        Imaging.ImageLockMode.ReadWrite, Imaging.PixelFormat.Format24bppRgb)
        max = bmpData.Stride * h

        ptr = bmpData.Scan0

        ReDim bmem(max - 1) 'byteの最大値は255
        adr = 256 * 256
        For i = 0 To h - 1
            idx = i * bmpData.Stride
            For j = 0 To w - 1
                ' Unpacking runs in reverse: 660510 \ 65536 = 10, the remainder 5150 \ 256 = 20,
                ' and 30 is left over. Values outside 0 to 16777215 make the Byte conversion throw
                ' OverflowException.
                icol = idata(i, j)
                b1 = CType(icol \ adr, Byte)
                bmem(idx) = b1
                idx += 1

                icol -= adr * b1
                b2 = CType(icol \ 256, Byte)
                bmem(idx) = b2
                idx += 1

                icol -= 256 * b2
                b3 = CType(icol, Byte)
                bmem(idx) = b3
                idx += 1

            Next
        Next i

        ' The whole buffer, with its padding bytes left zero, is written back before UnlockBits.
        System.Runtime.InteropServices.Marshal.Copy(bmem, 0, ptr, max)
        gazou.UnlockBits(bmpData)

    End Sub


End Module
