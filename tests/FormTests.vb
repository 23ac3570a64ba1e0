<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class FormTests
    <Fact>
    Public Sub ShownFormHasVersionTitle()
        Using f As New SyraDex.Form1
            ' Title is checked after Show, so load-time code has run.
            f.Show()
            Assert.Equal("名彩 Ver1.0.0", f.Text)
        End Using
    End Sub
End Class
