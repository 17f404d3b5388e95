''' <summary>
''' Checks that saving writes only the crop of the adjusted canvas, in the requested format. After a
''' crop of (5, 10, 100, 60) and red +3, File_Save is called with type 2 for PNG and 1 for JPEG. The
''' PNG's pixel (0, 0) equals the canvas at (5, 10), and its pixel (5, 10) equals the red point at
''' (10, 20). The JPEG is lossy, so only its format and size are checked.
''' </summary>
Public Class SaveTests

    <Fact>
    Public Sub Saving_writes_the_adjusted_crop_in_the_chosen_type()
        Using f = Start_Form()
            Drop(f, Make_Photo(300, 200))
            Set_Field(f, "srcDrawRectangle", New Rectangle(5, 10, 100, 60))
            f.TrackBar3.Value = 3
            Dim Canvas = CType(Field(f, "canvas"), Bitmap)

            Dim Png = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".png")
            [Call](f, "File_Save", Png, 2)
            Using Saved As New Bitmap(Png)
                Assert.Equal(ImageFormat.Png.Guid, Saved.RawFormat.Guid)
                Assert.Equal(New Size(100, 60), Saved.Size)
                Assert.Equal(Canvas.GetPixel(5, 10).ToArgb(), Saved.GetPixel(0, 0).ToArgb())
                Assert.Equal(Canvas.GetPixel(10, 20).ToArgb(), Saved.GetPixel(5, 10).ToArgb())
                ' Grey 100 × 1.25 = 125 in the red channel.
                Assert.InRange(Saved.GetPixel(0, 0).R, 124, 125)
            End Using

            Dim Jpeg = IO.Path.ChangeExtension(Png, ".jpg")
            [Call](f, "File_Save", Jpeg, 1)
            Using Saved As New Bitmap(Jpeg)
                Assert.Equal(ImageFormat.Jpeg.Guid, Saved.RawFormat.Guid)
                Assert.Equal(New Size(100, 60), Saved.Size)
            End Using
        End Using
    End Sub

End Class
