Imports System.IO
Imports NebulaClassLibrary

Namespace Nebula

    ''' <summary>
    ''' Photos, logos and signatures are kept as byte arrays; NebulaClass turns them back into
    ''' images and files.
    ''' </summary>
    Public Class NebulaImageTests

        ''' <summary>
        ''' xUnit makes a new test-class instance for each test, so each test gets its own
        ''' NebulaClass, built with IsWinForm False.
        ''' </summary>
        Private ReadOnly clsNebula As New NebulaClass With {.IsWinForm = False}

        ''' <summary>
        ''' Builds a 3×2 bitmap with one red pixel at (1, 1). PNG is lossless, so the red survives
        ''' the round trips the tests check.
        ''' </summary>
        Private Shared Function PngBytes() As Byte()
            Using bmp As New Bitmap(3, 2), ms As New MemoryStream
                bmp.SetPixel(1, 1, Color.Red)
                bmp.Save(ms, Imaging.ImageFormat.Png)
                Return ms.ToArray
            End Using
        End Function

        <Fact>
        Public Sub Bytes_BecomeAnImageOrABitmap()
            Dim aBytes As Byte() = PngBytes()
            Assert.Equal(New Size(3, 2), clsNebula.變字節陣列為圖像(aBytes, True).Size)
            ' The pixel at (1, 1) must come back as the exact red set in PngBytes.
            Assert.Equal(Color.Red.ToArgb, clsNebula.變字節陣列為位圖(aBytes, True).GetPixel(1, 1).ToArgb)
        End Sub

        <Fact>
        Public Sub SaveBytes_WritesTheFileOfItsKindOnly()
            ' A unique temp folder, deleted with everything in it in the Finally block.
            Dim dirTemp As String = Path.Combine(Path.GetTempPath, "nebtest_" & Guid.NewGuid.ToString("N"))
            Directory.CreateDirectory(dirTemp)
            Try
                Dim pathPNG As String = Path.Combine(dirTemp, "logo.png")
                clsNebula.存字節陣列至PNG檔(pathPNG, PngBytes())
                Assert.Equal("", clsNebula.psMessage)
                Using bmp As New Bitmap(pathPNG)
                    Assert.Equal(Color.Red.ToArgb, bmp.GetPixel(1, 1).ToArgb)
                End Using

                Dim pathJPEG As String = Path.Combine(dirTemp, "photo.jpg")
                ' JPEG is lossy, so only the file's existence is checked.
                clsNebula.存字節陣列至JPEG檔(pathJPEG, PngBytes())
                Assert.True(File.Exists(pathJPEG))

                ' The BMP writer is given a .png path, and psMessage records that the extension
                ' was refused.
                clsNebula.存字節陣列至BMP檔(Path.Combine(dirTemp, "logo.png"), PngBytes())
                Assert.Equal("Incompatible file extention", clsNebula.psMessage)
                ' A Nothing source sets psMessage, and no file is written.
                clsNebula.存字節陣列至PNG檔(Path.Combine(dirTemp, "empty.png"), Nothing)
                Assert.Equal("Image Source is empty", clsNebula.psMessage)
                Assert.False(File.Exists(Path.Combine(dirTemp, "empty.png")))
            Finally
                Directory.Delete(dirTemp, True)
            End Try
        End Sub

    End Class

End Namespace
