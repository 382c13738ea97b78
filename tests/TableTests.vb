''' <summary>
''' Checks the table control on a visible form: NewTable sets two titled columns of 100 and 80 and
''' the title, line and marking colours, Rows and string arrays feed the two filltable overloads,
''' and the tests read back widths, rownumber, numrows and screen pixels. AssertSeparators, Click
''' and Point wrap the repeated steps of checking row lines, pressing a scroll button and pointing
''' at a row.
''' </summary>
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

    Private Function Rows(ByVal n As Integer) As DataSet
        Dim ds As New DataSet()
        ds.Tables.Add()
        ds.Tables(0).Columns.Add("a")
        ds.Tables(0).Columns.Add("b")
        For i = 0 To n - 1
            ds.Tables(0).Rows.Add("r" & i, "x")
        Next
        Return ds
    End Function

    ' A separator in linescolor at the bottom of each of the n data rows, and none below the last.
    Private Sub AssertSeparators(ByVal t As table.table, ByVal n As Integer)
        ' Separators sit 16 pixels apart from y = 56, so three rows expect red at 56, 72 and 88
        ' and white at 104.
        For i = 0 To n - 1
            Assert.Equal(Color.Red.ToArgb(), Pixel(t, 50, 56 + 16 * i))
        Next
        Assert.Equal(Color.White.ToArgb(), Pixel(t, 50, 56 + 16 * n))
    End Sub

    Private Sub Click(ByVal t As table.table, ByVal button As String)
        CType(t.Controls(button), Button).PerformClick()
    End Sub

    Private Sub Point(ByVal t As table.table, ByVal y As Integer)
        Raise(t, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 50, y, 0))
        Raise(t, "OnClick", EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub Columns_SetWidthAndTitleBand()
        Dim t = NewTable()
        Using f = Show(t)
            ' The columns of 100 and 80 give 220; after column 1 is switched off below, the
            ' expected 140 is 220 - 80.
            Assert.Equal(220, t.Width)
            Assert.Equal(Color.Navy.ToArgb(), Pixel(t, 50, 20))
            ' A width set while its column is off reads back as 0 and leaves the width at 220.
            t.titlewidth2 = 60
            Assert.Equal(0, t.titlewidth2)
            Assert.Equal(220, t.Width)

            t.istitle2 = True
            t.titlewidth2 = 60
            ' Switching column 1 off also switches off column 2 and clears both widths.
            t.istitle1 = False
            Assert.False(t.istitle2)
            Assert.Equal(0, t.titlewidth1)
            Assert.Equal(0, t.titlewidth2)
            Assert.Equal(140, t.Width)
        End Using
    End Sub

    <Fact>
    Public Sub FillFromDataSet_DrawsRowsOnlyWhenShown()
        Dim t = NewTable()
        Using f = Show(t)
            t.filltable(Rows(3), True, 0)
            AssertSeparators(t, 3)
            t.filltable(Rows(3), False, 0)
            Assert.Equal(Color.White.ToArgb(), Pixel(t, 50, 56))

            ' Ten columns and an empty cell draw like any other rows.
            Dim wide = Rows(2)
            For c = 2 To 9
                wide.Tables(0).Columns.Add("c" & c)
            Next
            wide.Tables(0).Rows(1)(0) = DBNull.Value
            t.filltable(wide, True, 0)
            AssertSeparators(t, 2)
        End Using
    End Sub

    <Fact>
    Public Sub FillFromArray_DrawsEachRow()
        Dim t = NewTable()
        Using f = Show(t)
            t.filltable(New String(,) {{"a", "b"}, {"c", "d"}}, 2, 2, 1)
            AssertSeparators(t, 2)
            ' A 3 by 10 array of Nothing strings still draws three rows.
            t.filltable(New String(2, 9) {}, 3, 10, 1)
            AssertSeparators(t, 3)
        End Using
    End Sub

    <Fact>
    Public Sub Scroll_ButtonsStepAndStopAtBounds()
        Dim t = NewTable()
        Using f = Show(t)
            t.filltable(Rows(20), True, 0)
            ' With 20 rows Button1 steps rownumber up and stops at 19, and Button2 steps down and
            ' stops at 0.
            Click(t, "Button1")
            Assert.Equal(1, t.rownumber)
            For i = 1 To 25
                Click(t, "Button1")
            Next
            Assert.Equal(19, t.rownumber)
            Click(t, "Button2")
            Assert.Equal(18, t.rownumber)
            For i = 1 To 25
                Click(t, "Button2")
            Next
            Assert.Equal(0, t.rownumber)

            t.filltable(Rows(20), False, 0)
            t.rownumber = 5
            Click(t, "Button1")
            Click(t, "Button2")
            Assert.Equal(5, t.rownumber)
        End Using
    End Sub

    <Fact>
    Public Sub Marking_FollowsThePointerOverDataRows()
        Dim t = NewTable()
        Using f = Show(t)
            t.filltable(Rows(3), True, 0)
            ' The assertions place row i between y = 40 + 16i and 56 + 16i, so y = 75 marks row 2
            ' from 73 to 87; y = 24 in the title band gives -1, and y = 100 gives 3, past the last
            ' row, where nothing is marked.
            Point(t, 75)
            Assert.Equal(2, t.numrows)
            Assert.Equal(Color.Lime.ToArgb(), Pixel(t, 50, 73))
            Assert.Equal(Color.Lime.ToArgb(), Pixel(t, 50, 87))
            Point(t, 24)
            Assert.Equal(-1, t.numrows)
            Point(t, 100)
            Assert.Equal(3, t.numrows)
            Assert.Equal(Color.White.ToArgb(), Pixel(t, 50, 100))
        End Using
    End Sub
End Class
