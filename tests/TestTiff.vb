Imports BitMiracle.LibTiff.Classic

''' <summary>
''' Writes small multi-page RGB TIFF files for the tests. Page i is filled with the i-th colour and
''' carries a black square in its top-left corner, so that a turned page can be told apart.
''' </summary>
Public Module TestTiff
    Public Function Make(ByVal path As String, ByVal ParamArray colours() As Color) As String
        Const W As Integer = 64, H As Integer = 48
        Using tif As Tiff = Tiff.Open(path, "w")
            For page As Integer = 0 To colours.Length - 1
                tif.SetField(TiffTag.IMAGEWIDTH, W)
                tif.SetField(TiffTag.IMAGELENGTH, H)
                tif.SetField(TiffTag.SAMPLESPERPIXEL, 3)
                tif.SetField(TiffTag.BITSPERSAMPLE, 8)
                tif.SetField(TiffTag.PHOTOMETRIC, Photometric.RGB)
                tif.SetField(TiffTag.PLANARCONFIG, PlanarConfig.CONTIG)
                tif.SetField(TiffTag.ROWSPERSTRIP, H)
                tif.SetField(TiffTag.COMPRESSION, Compression.NONE)
                tif.SetField(TiffTag.SUBFILETYPE, FileType.PAGE)
                tif.SetField(TiffTag.PAGENUMBER, page, colours.Length)
                Dim row(W * 3 - 1) As Byte
                For y As Integer = 0 To H - 1
                    For x As Integer = 0 To W - 1
                        Dim c As Color = If(x < 16 AndAlso y < 16, Color.Black, colours(page))
                        row(x * 3) = c.R : row(x * 3 + 1) = c.G : row(x * 3 + 2) = c.B
                    Next
                    tif.WriteScanline(row, y)
                Next
                tif.WriteDirectory()
            Next
        End Using
        Return path
    End Function

    Public Function TempPath(ByVal name As String) As String
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "digistore-tests")
        IO.Directory.CreateDirectory(dir)
        Return IO.Path.Combine(dir, Guid.NewGuid().ToString("N") & "-" & name)
    End Function
End Module
