''' <summary>
''' Checks the form's public file generators, each taking a path and byte count and returning True.
''' Make runs one generator on a fresh form, reads the file back and deletes it, and the three
''' delegates let that one helper drive white, black and random output alike, at 100000 bytes,
''' exactly 65535 bytes and zero.
''' </summary>
Public Class FileButtonTests
    Private Shared Function Make(maker As Func(Of SyraDex.Form1, String, Long, Boolean), length As Long) As Byte()
        Dim path As String = IO.Path.GetTempFileName()
        Try
            Using f As New SyraDex.Form1
                Assert.True(maker(f, path, length))
            End Using
            ' Reading happens after the form is disposed; Finally deletes the file even when an
            ' assertion fails.
            Return File.ReadAllBytes(path)
        Finally
            File.Delete(path)
        End Try
    End Function

    Private Shared ReadOnly White As Func(Of SyraDex.Form1, String, Long, Boolean) = Function(f, p, n) f.MakeWhite(p, n)
    Private Shared ReadOnly Black As Func(Of SyraDex.Form1, String, Long, Boolean) = Function(f, p, n) f.MakeBlack(p, n)
    Private Shared ReadOnly Rnd As Func(Of SyraDex.Form1, String, Long, Boolean) = Function(f, p, n) f.MakeRnd(p, n)

    <Fact>
    Public Sub WhiteIsAllFF()
        Dim data = Make(White, 100000)
        Assert.Equal(100000, data.Length)
        Assert.All(data, Sub(b) Assert.Equal(CByte(255), b))
    End Sub

    <Fact>
    Public Sub BlackIsAllZero()
        Dim data = Make(Black, 100000)
        Assert.Equal(100000, data.Length)
        Assert.All(data, Sub(b) Assert.Equal(CByte(0), b))
    End Sub

    <Fact>
    Public Sub RandomHasLengthAndVaries()
        Dim data = Make(Rnd, 100000)
        Assert.Equal(100000, data.Length)
        ' This only shows that not every byte is the same, not how the values are spread.
        Assert.True(data.Distinct().Count() > 1)
    End Sub

    <Fact>
    Public Sub ExactChunkAndZeroLengths()
        For Each maker In {White, Black, Rnd}
            Assert.Equal(65535, Make(maker, 65535).Length)
            ' A zero length must still succeed and leave an empty file.
            Assert.Empty(Make(maker, 0))
        Next
    End Sub
End Class
