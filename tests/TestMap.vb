Friend Module TestMap

    ''' <summary>
    ''' Saves the two images and a setting.txt naming them where 歴シ_Load reads it, then shows a
    ''' new 歴シ form, which loads them. Each value is one pixel's colour, rows first.
    ''' </summary>
    Function Open(ByVal realms(,) As Integer, ByVal land(,) As Integer) As 歴シ.歴シ
        Dim dir As String = 歴シ.My.MyProject.Application.Info.DirectoryPath
        Dim files() As String = {IO.Path.Combine(dir, "test_tochi.bmp"), IO.Path.Combine(dir, "test_daihyo.bmp")}
        Save(land, files(0))
        Save(realms, files(1))
        IO.File.WriteAllLines(IO.Path.Combine(dir, "setting.txt"), files)
        Dim f As New 歴シ.歴シ
        f.Show()
        Return f
    End Function

    Sub Save(ByVal data(,) As Integer, ByVal path As String)
        Using b As New Bitmap(data.GetLength(1), data.GetLength(0), Imaging.PixelFormat.Format24bppRgb)
            For r As Integer = 0 To data.GetLength(0) - 1
                For c As Integer = 0 To data.GetLength(1) - 1
                    b.SetPixel(c, r, Color.FromArgb(255, Color.FromArgb(data(r, c))))
                Next
            Next
            b.Save(path, Imaging.ImageFormat.Bmp)
        End Using
    End Sub

End Module
