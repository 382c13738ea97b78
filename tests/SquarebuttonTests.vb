''' <summary>
''' Checks the square button on a visible form: NewButton sets a caption, a resting colour
''' backcolor2 and a hover colour backcolorenter, Raise invokes its protected mouse and click
''' methods, and Pixel compares what reached the screen with those colours. The tests cover the
''' click event, hover, the pressed edge, image drawing and drawing through getgraphicsobject.
''' </summary>
Public Class SquarebuttonTests
    Private Function NewButton() As squarebutton.squarebutton
        Dim b As New squarebutton.squarebutton()
        b.caption = "Go"
        b.backcolor2 = Color.White
        b.backcolorenter = Color.Yellow
        Return b
    End Function

    <Fact>
    Public Sub Click_OnBodyAndCaptionRaisesLabelClick()
        Dim b = NewButton()
        Dim senders As New List(Of Object)
        AddHandler b.label_click, Sub(s, e) senders.Add(s)
        Using f = Show(b)
            ' A click on the body and one on its caption label must both reach label_click with
            ' the button as sender.
            Raise(b, "OnClick", EventArgs.Empty)
            Raise(b.Controls("Label1"), "OnClick", EventArgs.Empty)
        End Using
        Assert.Equal(New Object() {b, b}, senders)
    End Sub

    <Fact>
    Public Sub Hover_ShowsBackcolorenterUntilLeave()
        Dim b = NewButton()
        Using f = Show(b)
            Raise(b, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 5, 5, 0))
            Assert.Equal(Color.Yellow.ToArgb(), Pixel(b, 20, 20))
            Assert.Equal(Color.Yellow, b.Controls("Label1").BackColor)
            Raise(b, "OnMouseLeave", EventArgs.Empty)
            Assert.Equal(Color.White.ToArgb(), Pixel(b, 20, 20))
            Assert.Equal(Color.White, b.Controls("Label1").BackColor)
        End Using
    End Sub

    <Fact>
    Public Sub Press_DrawsSunkenThenRaisedEdge()
        Dim b = NewButton()
        Dim at As New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)
        Using f = Show(b)
            Raise(b, "OnMouseDown", at)
            ' (40, 0) lies on the top edge: black while pressed, white after release.
            Assert.Equal(Color.Black.ToArgb(), Pixel(b, 40, 0))
            Raise(b, "OnMouseUp", at)
            Assert.Equal(Color.White.ToArgb(), Pixel(b, 40, 0))
        End Using
    End Sub

    <Fact>
    Public Sub Image_DrawnCentredOnlyWithDrawimage()
        Dim b = NewButton()
        Dim icon As New Bitmap(32, 32)
        Using g = Graphics.FromImage(icon)
            g.Clear(Color.Blue)
        End Using
        Using f = Show(b)
            b.imge = icon
            b.Refresh()
            ' Setting imge alone leaves the body white; Refresh repaints at once so Pixel sees the
            ' new frame.
            Assert.Equal(Color.White.ToArgb(), Pixel(b, 30, 20))
            b.drawimage = True
            b.Refresh()
            ' (80 - 32) / 2 = 24 across, (72 - 32) / 2 - 10 = 10 down.
            Assert.Equal(Color.Blue.ToArgb(), Pixel(b, 24, 10))
            ' (55, 41) is the icon's last pixel, 24 + 31 across and 10 + 31 down; the next two
            ' checks sit one pixel left of and one above its first corner.
            Assert.Equal(Color.Blue.ToArgb(), Pixel(b, 55, 41))
            Assert.Equal(Color.White.ToArgb(), Pixel(b, 23, 10))
            Assert.Equal(Color.White.ToArgb(), Pixel(b, 24, 9))
            b.imge = Nothing
            b.Refresh()
            Assert.Equal(Color.White.ToArgb(), Pixel(b, 24, 10))
        End Using
    End Sub

    <Fact>
    Public Sub Getgraphicsobject_DrawsIntoTheBackgroundImage()
        Dim b = NewButton()
        Using f = Show(b)
            ' g is disposed before the checks; what it drew must land in a BackgroundImage the
            ' size of the button and reach the screen after Refresh.
            Using g = b.getgraphicsobject()
                g.FillRectangle(Brushes.Red, 0, 0, 20, 20)
            End Using
            Assert.Equal(b.Size, b.BackgroundImage.Size)
            Assert.Equal(Color.Red.ToArgb(), CType(b.BackgroundImage, Bitmap).GetPixel(10, 10).ToArgb())
            b.Refresh()
            Assert.Equal(Color.Red.ToArgb(), Pixel(b, 10, 10))
        End Using
    End Sub
End Class
