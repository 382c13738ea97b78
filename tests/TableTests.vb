Public Class TableTests
    Private Function NewTable() As table.table
        Dim t As New table.table()
        t.titlebackcolor = Color.Navy
        t.linescolor = Color.Red
        t.markingcolor = Color.Lime
        t.istitle0 = True
        t.titlewidth0 = 100
        t.istitle1 = True
        t.titlewidth1 = 80
        Return t
    End Function

    <Fact>
    Public Sub Columns_SetWidthAndTitleBand()
        Dim t = NewTable()
        Using f = Show(t)
            Assert.Equal(220, t.Width)
            Assert.Equal(Color.Navy.ToArgb(), Pixel(t, 50, 20))
            t.titlewidth2 = 60
            Assert.Equal(0, t.titlewidth2)
            Assert.Equal(220, t.Width)
        End Using
    End Sub
End Class
