Friend Module TestMap

    ''' <summary>
    ''' Saves the two images and a setting.txt naming them where 歴シ_Load reads it, then shows a
    ''' new 歴シ form, which loads them. Each value is one pixel, rows first, as bmp_to_int reads it.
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
                    Dim v As Integer = data(r, c)
                    ' A 24-bit pixel is stored blue first, and bmp_to_int reads the first byte as
                    ' the highest.
                    b.SetPixel(c, r, Color.FromArgb(v And 255, (v >> 8) And 255, v >> 16))
                Next
            Next
            b.Save(path, Imaging.ImageFormat.Bmp)
        End Using
    End Sub

End Module

''' <summary>
''' Always draws the highest value allowed, so that the rules that take a random draw give one
''' known result.
''' </summary>
Friend Class HighestRandom
    Inherits Random

    Public Overrides Function [Next](ByVal maxValue As Integer) As Integer
        Return maxValue - 1
    End Function

    Public Overrides Function [Next](ByVal minValue As Integer, ByVal maxValue As Integer) As Integer
        Return maxValue - 1
    End Function
End Class
