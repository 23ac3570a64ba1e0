' Creates files of a chosen byte length filled with 255s, with zeros or with random bytes, draws
' any dropped file as a square BMP, and XORs two dropped files into a third. The buttons read the
' length from TextBox1 and the labels take file drops. Every action first asks for an output path
' through the shared SaveFileDialog1, then calls a worker function. The handlers reset that
' dialog's extension, filter and file name each time because it is shared. The workers move data
' in fixed-size chunks and return a Boolean for success.
Imports System.IO
Public Class Form1
    ''' <summary>
    ''' Put into the title bar by Form1_Load.
    ''' </summary>
    Public Const Ver As String = "名彩 Ver1.0.0"

    '白紙作成処理
    Public Function MakeWhite(ByVal FileName As String, ByRef FileLen As Long) As Boolean
        ' Writes FileLen bytes of 255 and works out what is left from the stream position on each
        ' pass. A FileLen of zero or less leaves an empty file. Any exception, such as an empty
        ' path after a cancelled dialog, returns False. FileLen is ByRef but is never changed.
        Try
            '作成
            Dim pHandleA As New FileStream(FileName, FileMode.Create, FileAccess.Write)

            '一定サイズで書き込み
            With pHandleA
                Dim nLenA As Long
                Do
                    nLenA = FileLen - .Position
                    If nLenA <= 0 Then Exit Do
                    ' The bound is the last index, so a chunk holds 65536 bytes at most. For
                    ' FileLen = 100000 the first pass writes 65536 bytes and the second uses bound
                    ' 34463 to write the final 34464.
                    Dim aBuffer(IIf(nLenA < 65536, nLenA - 1, 65535)) As Byte
                    Dim lCount As Long
                    For lCount = 0 To aBuffer.Length - 1
                        ' 255 sets all eight bits, so XorFiles against this file inverts every bit
                        ' of the other input.
                        aBuffer(lCount) = 255
                    Next
                    pHandleA.Write(aBuffer, 0, aBuffer.Length)
                Loop
                .Close()
            End With
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    '黒紙作成処理
    Public Function MakeBlack(ByVal FileName As String, ByRef FileLen As Long) As Boolean
        ' Uses the same chunked loop as MakeWhite, but every byte is 0, so XorFiles with this file
        ' returns the other input unchanged.
        Try
            '作成
            Dim pHandleA As New FileStream(FileName, FileMode.Create, FileAccess.Write)

            '一定サイズで書き込み
            With pHandleA
                Dim nLenA As Long
                Do
                    nLenA = FileLen - .Position
                    If nLenA <= 0 Then Exit Do
                    Dim aBuffer(IIf(nLenA < 65536, nLenA - 1, 65535)) As Byte
                    Dim lCount As Long
                    For lCount = 0 To aBuffer.Length - 1
                        aBuffer(lCount) = 0
                    Next
                    pHandleA.Write(aBuffer, 0, aBuffer.Length)
                Loop
                .Close()
            End With
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    '乱数埋め処理
    Public Function MakeRnd(ByVal FileNameA As String, ByRef FileLen As Long) As Boolean
        ' The generator is seeded from Environment.TickCount, so runs started on the same tick
        ' produce identical content.
        Try
            '乱数生成
            Dim oRandom As New Random(Environment.TickCount)

            '作成
            Dim pHandleA As New FileStream(FileNameA, FileMode.Create, FileAccess.Write)

            '一定サイズでランダムに書き込み
            With pHandleA
                Dim nLenA As Long
                Do
                    nLenA = FileLen - .Position
                    If nLenA <= 0 Then Exit Do
                    Dim aBuffer(IIf(nLenA < 65536, nLenA - 1, 65535)) As Byte
                    ' NextBytes fills the whole buffer, including the shorter final chunk.
                    oRandom.NextBytes(aBuffer)
                    pHandleA.Write(aBuffer, 0, aBuffer.Length)
                Loop
                .Close()
            End With
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    '1つのバイト配列をモノクロビットマップ化
    Private Function DrawMonochromeBitmap(ByVal R_File As String, ByVal S_File As String) As Boolean
        ' Turns each input byte into one gray pixel. Pixels fill rows left to right and top to
        ' bottom on a square whose side is the floor of the square root of the file length.
        Try

            '読み込み用ストリーム
            Dim RR_File As New IO.FileStream(R_File, IO.FileMode.Open, IO.FileAccess.Read)
            '色作成用配列
            Dim R_FileBytedata As Byte()
            '色の設定用変数
            Dim R_SetColor As Color
            'ビットマップ生成関連
            Dim Level As Integer = CInt(Int(Math.Sqrt(RR_File.Length)))
            ' For a 1000-byte file Level is 31, so 961 bytes are drawn and the last 39 are
            ' ignored. An empty file gives Level 0, which Bitmap rejects, so the Catch shows the
            ' error and returns False.
            Dim pBitmap As New Bitmap(Level, Level)
            Dim G As Graphics = Graphics.FromImage(pBitmap)
            '座標カウンタ
            Dim x, y As Integer

            Do
                'ストリームサイズ計算
                Dim nLen As Long = RR_File.Length - RR_File.Position
                ' The buffer holds the remaining bytes or 99999, whichever is smaller, because
                ' 99998 is the last index. x and y carry over between chunks, so drawing continues
                ' where the previous read stopped.
                If nLen <= 0 Then Exit Do
                '読み込み用配列設定
                R_FileBytedata = New Byte(IIf(nLen < 99998, nLen - 1, 99998)) {}
                '読み込み
                RR_File.Read(R_FileBytedata, 0, R_FileBytedata.Length)
                'カラーセット
                Dim nCount As Integer
                For nCount = 0 To R_FileBytedata.Length - 1
                    ' Putting the same byte in all three channels gives a shade from black at 0 to
                    ' white at 255.
                    R_SetColor = Color.FromArgb(R_FileBytedata(nCount), R_FileBytedata(nCount), R_FileBytedata(nCount))
                    pBitmap.SetPixel(x, y, R_SetColor)
                    x += 1
                    ' Exit Do leaves both loops, so drawing ends once the last row is full,
                    ' and bytes after that point stay unread.
                    If nCount = R_FileBytedata.Length OrElse (y = Level - 1 AndAlso x = Level) Then Exit Do
                    ' Rows wrap when x reaches Level, after the last column is drawn.
                    If x = Level Then
                        x = 0
                        y += 1
                    End If
                Next
            Loop
            RR_File.Close()
            ' ImageFormat.Bmp decides the file format, whatever extension S_File has.
            pBitmap.Save(S_File, Imaging.ImageFormat.Bmp)
            pBitmap.Dispose()
            G.Dispose()
            Return True
        Catch ex As Exception
            ' Errors here are shown to the user, while the Make functions only return False.
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function
    '1つのバイト配列をカラービットマップ化
    Private Function DrawColorBitmap(ByVal R_File As String, ByVal S_File As String) As Boolean
        ' Reads three bytes per pixel as red, green and blue, so the square side is the floor of
        ' the square root of length / 3.
        Try
            '読み込み用ストリーム
            Dim RR_File As New IO.FileStream(R_File, IO.FileMode.Open, IO.FileAccess.Read)
            '色作成用配列
            Dim FileBytedata As Byte()
            '色の設定用変数
            Dim R_SetColor As Color
            'ビットマップ生成関連
            Dim Level As Integer = CInt(Int(Math.Sqrt(RR_File.Length / 3)))
            ' For a 1000-byte file, 1000 / 3 is about 333.3, so Level is 18 and 324 pixels use the
            ' first 972 bytes. Level * Level * 3 never exceeds the length, so the exit after the
            ' last pixel comes before any triple could run past the data.
            Dim pBitmap As New Bitmap(Level, Level)
            Dim G As Graphics = Graphics.FromImage(pBitmap)
            '座標カウンタ
            Dim x, y As Integer

            Do
                'ストリームサイズ計算
                Dim nLen As Long = RR_File.Length - RR_File.Position
                ' 99999 is a multiple of 3, so a full chunk never splits a triple across two
                ' reads.
                If nLen <= 0 Then Exit Do
                '読み込み用配列設定
                FileBytedata = New Byte(IIf(nLen < 99998, nLen - 1, 99998)) {}
                '読み込み
                RR_File.Read(FileBytedata, 0, FileBytedata.Length)
                'カラーセット
                Dim nCount As Integer
                For nCount = 0 To FileBytedata.Length - 1 Step 3
                    R_SetColor = Color.FromArgb(FileBytedata(nCount), FileBytedata(nCount + 1), FileBytedata(nCount + 2))
                    pBitmap.SetPixel(x, y, R_SetColor)
                    x += 1
                    ' The first test only fires when a triple starts past Length - 3. In a full
                    ' 99999-byte chunk the last triple starts at 99996, so the chunk runs to its
                    ' end and the next Read continues the rows.
                    If nCount > FileBytedata.Length - 3 OrElse (y = Level - 1 AndAlso x = Level) Then Exit Do
                    If x = Level Then
                        x = 0
                        y += 1
                    End If
                Next
            Loop
            RR_File.Close()
            pBitmap.Save(S_File, Imaging.ImageFormat.Bmp)
            pBitmap.Dispose()
            G.Dispose()
            Return True
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function
  
    '2つのファイルをXORする
    Private Function XorFiles(ByVal R_FileA As String, ByVal R_FileB As String, ByVal S_File As String) As Boolean

        ' Writes A Xor B byte by byte, cut to the shorter input: a 100-byte A and a 70-byte B give
        ' 70 bytes. XORing twice with the same second file restores the first, so a MakeRnd file
        ' can be applied and then removed.
        Try
            ' The paths are compared as plain strings. When two match exactly, False is returned
            ' before any file is opened, so Create cannot truncate an input passed under that same
            ' string.
            If R_FileA = R_FileB Then Return False
            If R_FileA = S_File Then Return False
            If S_File = R_FileB Then Return False

            Dim RR_FileData_A As New IO.FileStream(R_FileA, IO.FileMode.Open, IO.FileAccess.Read)
            Dim RR_FileData_B As New IO.FileStream(R_FileB, IO.FileMode.Open, IO.FileAccess.Read)
            Dim RS_FileData As New IO.FileStream(S_File, IO.FileMode.Create, IO.FileAccess.Write)
            '短いほうに合わせる
            Dim nMAXleng = IIf(RR_FileData_A.Length < RR_FileData_B.Length, RR_FileData_A.Length, RR_FileData_B.Length)

            ' Only A's position drives the loop. B is read the same number of bytes on each pass,
            ' so the two streams stay aligned.
            Do
                'ストリームサイズ計算
                Dim nLen As Long = nMAXleng - RR_FileData_A.Position
                If nLen <= 0 Then Exit Do
                '読み込み用配列設定
                Dim FileBytedata As Byte() = New Byte(IIf(nLen < 65536, nLen - 1, 65535)) {}
                ' Both buffers get the same size, at most 65536 bytes, taken from the remaining
                ' count.
                Dim FileBytedata_B As Byte() = New Byte(IIf(nLen < 65536, nLen - 1, 65535)) {}
                '読み込み
                RR_FileData_A.Read(FileBytedata, 0, FileBytedata.Length)
                RR_FileData_B.Read(FileBytedata_B, 0, FileBytedata_B.Length)

                Dim nCount As Long
                For nCount = 0 To FileBytedata.Length - 1
                    FileBytedata(nCount) = FileBytedata(nCount) Xor FileBytedata_B(nCount)
                Next
                ' The result overwrites A's buffer in place and is written from there.
                RS_FileData.Write(FileBytedata, 0, FileBytedata.Length)
            Loop
            RR_FileData_A.Close()
            RR_FileData_B.Close()
            RS_FileData.Close()
            Return True
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try

    End Function

    'ドロップ対応(1つ目)
    Private Sub Label1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Label1.DragDrop
        ' Only the first dropped path is used. The drop data is an array of path strings, indexed
        ' here through Object.
        Dim files As Object = e.Data.GetData(DataFormats.FileDrop)
        Dim R_FileName As String = files(0)
        Dim S_FileName As String

        With SaveFileDialog1
            .AddExtension = True
            .DefaultExt = "bmp"
            .FileName = ""
            .Filter = "ビットマップイメージ|*.bmp"
            .ShowDialog()
            S_FileName = .FileName
        End With

        ' DrawColorBitmap reports its own errors in a message box, so its result is not checked
        ' here.
        DrawColorBitmap(R_FileName, S_FileName)
    End Sub
    'ドラッグ時対応(1つ目)
    Private Sub Label1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Label1.DragEnter
        Try
            ' Setting Copy lets DragDrop be raised. Anything other than files gets None, so the
            ' drop handlers can assume a file list.
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        Catch ex As Exception
            'エラー時何もしない
        End Try
    End Sub
    'ドロップ対応(2つ目)
    Private Sub Label2_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Label2.DragDrop
        Dim files As Object = e.Data.GetData(DataFormats.FileDrop)
        Dim R_FileName As String = files(0)
        Dim S_FileName As String

        With SaveFileDialog1
            .AddExtension = True
            .DefaultExt = "bmp"
            .FileName = ""
            .Filter = "ビットマップイメージ|*.bmp"
            .ShowDialog()
            S_FileName = .FileName
        End With

        ' A gray pixel takes one byte instead of three, so the same file gives about three times
        ' as many pixels as a drop on Label1.
        DrawMonochromeBitmap(R_FileName, S_FileName)
    End Sub
    'ドラッグ時対応(2つ目)
    Private Sub Label2_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Label2.DragEnter
        Try
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        Catch ex As Exception
            'エラー時何もしない
        End Try
    End Sub
    'ドロップ対応(3つ目)
    Private Sub Label3_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Label3.DragDrop
        ' UBound must be 1, which means exactly two files. A single file, or three or more, is
        ' ignored without a message.
        If UBound(e.Data.GetData(DataFormats.FileDrop)) <> 1 Then Exit Sub
        Dim files As Object = e.Data.GetData(DataFormats.FileDrop)
        Dim R_FileNameA As String = files(0)
        Dim R_FileNameB As String = files(1)
        Dim S_FileName As String

        With SaveFileDialog1
            .AddExtension = True
            .DefaultExt = "txt"
            .FileName = ""
            .Filter = "テキストファイル|*.txt"
            .ShowDialog()
            S_FileName = .FileName
        End With
        ' XOR is symmetric, so swapping A and B does not change the output.
        XorFiles(R_FileNameA, R_FileNameB, S_FileName)
    End Sub
    'ドラッグ時対応(3つ目)
    Private Sub Label3_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Label3.DragEnter
        Try
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        Catch ex As Exception
            'エラー時何もしない
        End Try
    End Sub
    '白紙作成
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        '名前をつけて保存ダイアログ
        With SaveFileDialog1
            ' Val reads the leading number in TextBox1, so "1024abc" gives 1024 and text with no
            ' number gives 0, which makes an empty file. A cancelled dialog leaves FileName empty,
            ' so MakeWhite returns False and nothing is reported.
            .AddExtension = True
            .DefaultExt = "txt"
            .FileName = ""
            .Filter = "テキストファイル|*.txt"
            .ShowDialog()

            '本体
            If Not MakeWhite(.FileName, CLng(Val(TextBox1.Text))) Then Exit Sub
        End With

    End Sub
    '黒紙作成
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        '名前をつけて保存ダイアログ
        With SaveFileDialog1
            ' Follows the same flow as Button1, but writes zero bytes.
            .AddExtension = True
            .DefaultExt = "txt"
            .FileName = ""
            .Filter = "テキストファイル|*.txt"
            .ShowDialog()

            '本体
            If Not MakeBlack(.FileName, CLng(Val(TextBox1.Text))) Then Exit Sub
        End With

    End Sub
    '乱数作成
    Private Sub Button3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        '名前をつけて保存ダイアログ
        With SaveFileDialog1
            ' Follows the same flow as Button1 with random content. A False result ends the
            ' handler silently.
            .AddExtension = True
            .DefaultExt = "txt"
            .FileName = ""
            .Filter = "テキストファイル|*.txt"
            .ShowDialog()
            '本体
            If Not MakeRnd(.FileName, CLng(Val(TextBox1.Text))) Then Exit Sub
        End With
    End Sub

    ''' <summary>
    ''' Shows Ver in the title bar.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Ver
    End Sub
End Class
