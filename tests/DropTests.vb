''' <summary>
''' Exercises the form's private drop handlers and file routines through reflection, each time on a
''' fresh Form1 with temporary input files. CallPrivate finds a non-public instance method by name
''' and invokes it, TempFile writes bytes to a new temp file, Counting builds a repeating byte
''' pattern, and Drawn runs a drawing routine into a temp output and loads the result as a bitmap.
''' The tests check pixel layout, XOR length and reversibility, refusal of a file XORed with itself,
''' single-file drops and which drag payloads are accepted.
''' </summary>
Public Class DropTests
    ''' <summary>
    ''' A misspelt name makes GetMethod return Nothing, so the Invoke call then throws instead of
    ''' failing an assertion.
    ''' </summary>
    Private Shared Function CallPrivate(f As SyraDex.Form1, name As String, ParamArray args As Object()) As Object
        Return GetType(SyraDex.Form1).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, args)
    End Function

    Private Shared Function TempFile(data As Byte()) As String
        Dim path As String = IO.Path.GetTempFileName()
        File.WriteAllBytes(path, data)
        Return path
    End Function

    Private Shared Function Counting(length As Integer) As Byte()
        ' Each byte is i*7 mod 256, so index 40 gives 280 mod 256 = 24; since 7 is odd, all 256
        ' values occur in every 256 bytes.
        Return Enumerable.Range(0, length).Select(Function(i) CByte((i * 7) Mod 256)).ToArray()
    End Function

    Private Shared Function Drawn(method As String, data As Byte()) As Bitmap
        Dim output = IO.Path.GetTempFileName()
        Using f As New SyraDex.Form1
            ' The routine takes an input path and an output path and must report True; the form is
            ' disposed before the output is opened.
            Assert.True(CallPrivate(f, method, TempFile(data), output))
        End Using
        ' The returned bitmap keeps the file open until it is disposed, which the tests' Using
        ' blocks do.
        Return New Bitmap(output)
    End Function

    <Fact>
    Public Sub GreyBitmapOneBytePerPixel()
        Dim data = Counting(10000)
        Using bmp = Drawn("DrawMonochromeBitmap", data)
            Assert.Equal(New Size(100, 100), bmp.Size)
            ' Rows are full width and the last row is drawn too.
            For i = 0 To 9999
                ' Pixel i sits at column i mod 100 and row i \ 100, so i = 250 is (50, 2), with
                ' red, green and blue all equal to the byte.
                Assert.Equal(Color.FromArgb(data(i), data(i), data(i)).ToArgb(), bmp.GetPixel(i Mod 100, i \ 100).ToArgb())
            Next
        End Using
    End Sub

    <Fact>
    Public Sub ColourBitmapThreeBytesPerPixel()
        Dim data = Counting(30000)
        Using bmp = Drawn("DrawColorBitmap", data)
            ' 30000 bytes at three per pixel still make 10000 pixels, a 100 by 100 image.
            Assert.Equal(New Size(100, 100), bmp.Size)
            For i = 0 To 9999
                ' Bytes 3i, 3i+1 and 3i+2 give red, green and blue, so pixel 1 uses bytes 3, 4 and
                ' 5.
                Assert.Equal(Color.FromArgb(data(3 * i), data(3 * i + 1), data(3 * i + 2)).ToArgb(), bmp.GetPixel(i Mod 100, i \ 100).ToArgb())
            Next
        End Using
    End Sub

    <Fact>
    Public Sub XorIsAsLongAsShorterAndReversible()
        Dim a = Counting(10), b = New Byte() {1, 2, 3, 200, 5, 6, 255}
        Dim fileA = TempFile(a), fileB = TempFile(b)
        Dim output = IO.Path.GetTempFileName()
        Dim back = IO.Path.GetTempFileName()
        Using f As New SyraDex.Form1
            Assert.True(CallPrivate(f, "XorFiles", fileA, fileB, output))
            ' The output is as long as the shorter 7-byte input; for example a(3) = 21 and 21 Xor
            ' 200 = 221.
            Assert.Equal(a.Take(7).Select(Function(x, i) CByte(x Xor b(i))), File.ReadAllBytes(output))
            ' XORing with the same key again must restore the first seven bytes of a.
            Assert.True(CallPrivate(f, "XorFiles", output, fileB, back))
            Assert.Equal(a.Take(7), File.ReadAllBytes(back))
            ' Exactly 65535 owed bytes make one chunk of that length.
            Assert.True(CallPrivate(f, "XorFiles", TempFile(Counting(65535)), TempFile(Counting(70000)), output))
            Assert.Equal(65535L, New FileInfo(output).Length)
        End Using
    End Sub

    <Fact>
    Public Sub XorOfAFileWithItselfWritesNothing()
        Dim fileA = TempFile(Counting(10))
        Dim output = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString())
        Using f As New SyraDex.Form1
            ' A random GUID name is used because GetTempFileName would already create the file
            ' this test expects never to appear.
            Assert.False(CallPrivate(f, "XorFiles", fileA, fileA, output))
        End Using
        Assert.False(File.Exists(output))
    End Sub

    <Fact>
    Public Sub XorDropOfOneFileOpensNoDialog()
        Using f As New SyraDex.Form1
            ' With no dialog to open, reaching it would throw.
            GetType(SyraDex.Form1).GetField("_SaveFileDialog1", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(f, Nothing)
            Dim drop As New DataObject(DataFormats.FileDrop, New String() {TempFile(Counting(10))})
            ' The form is the sender and the drop holds a single file; the test passes if no
            ' exception escapes.
            CallPrivate(f, "Label3_DragDrop", f, New DragEventArgs(drop, 0, 0, 0, DragDropEffects.All, DragDropEffects.None))
        End Using
    End Sub

    <Fact>
    Public Sub DragEnterAcceptsOnlyFiles()
        Using f As New SyraDex.Form1
            For Each handler In {"Label1_DragEnter", "Label2_DragEnter", "Label3_DragEnter"}
                Dim fileDrag As New DragEventArgs(New DataObject(DataFormats.FileDrop, New String() {"a"}), 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
                Dim textDrag As New DragEventArgs(New DataObject(DataFormats.Text, "a"), 0, 0, 0, DragDropEffects.All, DragDropEffects.Copy)
                CallPrivate(f, handler, f, fileDrag)
                CallPrivate(f, handler, f, textDrag)
                Assert.Equal(DragDropEffects.Copy, fileDrag.Effect)
                ' The text drag starts with Copy, so None proves the handler actively refused it.
                Assert.Equal(DragDropEffects.None, textDrag.Effect)
            Next
        End Using
    End Sub
End Class
