''' <summary>
''' Drives the options container on a visible form: each test builds one with NewContainer, shows it
''' with Show, invokes its labels' protected event methods through Raise and checks heights,
''' colours, screen pixels or raised events. Label1 is clicked as the header that collapses and
''' expands the control, and Label2 to Label5 raise one entry event each.
''' </summary>
Public Class OptionscontainerTests
    ''' <summary>
    ''' The four flags fill iscaption1 to iscaption4 in order, so fewer than four values make the
    ''' indexing throw; distinct colours let each hover check tell which one a label took.
    ''' </summary>
    Private Function NewContainer(ByVal ParamArray flags() As Boolean) As optionscontainer.Optionscontainer
        Dim o As New optionscontainer.Optionscontainer()
        o.caption = "Menu"
        o.caption1 = "One"
        o.caption2 = "Two"
        o.caption3 = "Three"
        o.iscaption1 = flags(0)
        o.iscaption2 = flags(1)
        o.iscaption3 = flags(2)
        o.iscaption4 = flags(3)
        o.color1 = Color.White
        o.color2 = Color.Yellow
        o.foreclr1 = Color.Black
        o.selectionclr = Color.Red
        o.headercolor = Color.Blue
        Return o
    End Function

    ''' <summary>
    ''' Finds a child by name, Label3 for n = 3; Controls gives Nothing when no child has that name.
    ''' </summary>
    Private Function Label(ByVal o As Control, ByVal n As Integer) As Control
        Return o.Controls("Label" & n)
    End Function

    <Fact>
    Public Sub Height_ComesFromTheFlagsAtLoad()
        Dim o = NewContainer(True, True, True, False)
        Using f = Show(o)
            Assert.Equal(100, o.Height)
            Assert.Equal(100, o.height1)
            ' caption3 shows on Label4, one label after its caption number.
            Assert.Equal("Three", Label(o, 4).Text)
        End Using
        o = NewContainer(True, True, True, True)
        Using f = Show(o)
            Assert.Equal(125, o.height1)
        End Using
        o = NewContainer(False, True, False, False)
        Using f = Show(o)
            Assert.Equal(25, o.height1)
        End Using
    End Sub

    <Fact>
    Public Sub Collapse_HeaderClickAndDiminishToggleHeight()
        Dim o = NewContainer(True, True, True, False)
        Using f = Show(o)
            Raise(Label(o, 1), "OnClick", EventArgs.Empty)
            Assert.Equal(25, o.Height)
            Raise(Label(o, 1), "OnClick", EventArgs.Empty)
            Assert.Equal(100, o.Height)
            o.diminish = True
            Assert.Equal(25, o.Height)
            o.diminish = False
            Assert.Equal(100, o.Height)
        End Using
        o = NewContainer(True, True, True, False)
        ' diminish set before the form loads still applies: the container opens at 25, and one
        ' header click expands it to 100.
        o.diminish = True
        Using f = Show(o)
            Assert.Equal(25, o.Height)
            Raise(Label(o, 1), "OnClick", EventArgs.Empty)
            Assert.Equal(100, o.Height)
        End Using
    End Sub

    <Fact>
    Public Sub Hover_ColoursTheLabelUnderThePointer()
        Dim o = NewContainer(True, True, True, False)
        Dim moved As New MouseEventArgs(MouseButtons.None, 0, 5, 5, 0)
        Using f = Show(o)
            Raise(Label(o, 1), "OnMouseMove", moved)
            Assert.Equal(Color.Yellow, Label(o, 1).BackColor)
            Assert.Equal(Color.Blue, Label(o, 1).ForeColor)
            Raise(Label(o, 3), "OnMouseMove", moved)
            ' Pixel reads the screen at (120, 60) inside the container, where hover on Label3
            ' should paint color2, while Label1 drops back to color1 and foreclr1.
            Assert.Equal(Color.Yellow.ToArgb(), Pixel(o, 120, 60))
            Assert.Equal(Color.Red, Label(o, 3).ForeColor)
            Assert.Equal(Color.White, Label(o, 1).BackColor)
            Assert.Equal(Color.Black, Label(o, 1).ForeColor)
            Raise(Label(o, 3), "OnMouseLeave", EventArgs.Empty)
            Assert.Equal(Color.White.ToArgb(), Pixel(o, 120, 60))
            Assert.Equal(Color.Black, Label(o, 3).ForeColor)
        End Using
    End Sub

    <Fact>
    Public Sub EntryClicks_RaiseTheirOwnEvent()
        Dim o = NewContainer(True, True, True, True)
        Dim seen As New List(Of String)
        ' Each handler records its label number and whether the sender is the container, so the
        ' expected list checks order and sender together.
        AddHandler o.label2_clk, Sub(s, e) seen.Add("2" & (s Is o))
        AddHandler o.label3_clk, Sub(s, e) seen.Add("3" & (s Is o))
        AddHandler o.label4_clk, Sub(s, e) seen.Add("4" & (s Is o))
        AddHandler o.label5_clk, Sub(s, e) seen.Add("5" & (s Is o))
        Using f = Show(o)
            For n = 2 To 5
                Raise(Label(o, n), "OnClick", EventArgs.Empty)
            Next
        End Using
        Assert.Equal({"2True", "3True", "4True", "5True"}, seen)
    End Sub
End Class
