' Makes a clickable square button surface with a caption label and an optional centred image, and
' fakes a 3D look by drawing a two-colour bevel straight onto the control through CreateGraphics.
' A white top and left edge with a black bottom and right edge looks raised, and swapping the
' colours looks pressed. Mouse handlers on both the control and Label1 share the base colour in
' _backcolor and the hover colour in _backcolor2. They swap between these two colours and redraw
' the bevel, and Paint draws the raised bevel and the image again. Clicks on either surface come
' out as the single label_click event.
Imports System.Drawing.Drawing2D
Imports System.ComponentModel

Partial Public Class squarebutton

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Properties"
    ''' <summary>
    ''' Raised both by a click on Label1 and by a click on the control itself, always with the
    ''' control as sender, so one handler covers the whole button area.
    ''' </summary>
    Public Event label_click(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Reads and writes Label1.Text directly, so the caption has no separate backing field.
    ''' </summary>
    Property caption() As String
        Get
            Return Label1.Text
        End Get
        Set(ByVal Value As String)
            Label1.Text = Value
        End Set

    End Property
    ''' <summary>
    ''' Base background restored on mouse leave and used to clear behind the image.
    ''' </summary>
    Private _backcolor As Color
    ''' <summary>
    ''' Hover background applied while the pointer moves over the control or its label.
    ''' </summary>
    Private _backcolor2 As Color
    ''' <summary>
    ''' Only gates image drawing in Paint; the imge setter draws regardless of this flag.
    ''' </summary>
    Property drawimage() As Boolean
        Get
            Return _drawimage
        End Get
        Set(ByVal Value As Boolean)
            _drawimage = Value
        End Set
    End Property
    Private _drawimage As Boolean
    ''' <summary>
    ''' Setting an image paints it at once with _backcolor behind it, before any Paint runs.
    ''' </summary>
    Property imge() As Image
        Get
            Return _image
        End Get
        Set(ByVal Value As Image)
            _image = Value
            ' Nothing is stored but not drawn, so Paint then simply skips the image.
            If _image Is Nothing Then
                Exit Property
            End If
            ' Output drawn through CreateGraphics is not kept and is wiped by the next repaint,
            ' which redraws it only if _drawimage is True.
            Dim graph As Graphics = CreateGraphics()
            Dim centericon As Point
            Dim coorey As Integer
            ' Centres the image and then lifts it 10 pixels, leaving room for the caption. For
            ' example, a 100x80 control with a 32x32 image gives x = 34 and y = 40 - 16 - 10 = 14.
            ' Math.Round rounds halves to even, so 23.5 becomes 24.
            coorey = System.Math.Round(Me.Height / 2 - imge.Height / 2) - 10
            Dim coorex As Integer
            coorex = System.Math.Round(Me.Width / 2 - imge.Width / 2)
            centericon = New Point(coorex, coorey)
            ' Clearing the surface would otherwise leave the label in a different colour from the
            ' area around the image.
            Label1.BackColor = _backcolor
            graph.Clear(_backcolor)
            graph.DrawImage(_image, centericon)
            graph.Dispose()
        End Set
    End Property
    ''' <summary>
    ''' Despite its name this is the base colour held in _backcolor, not the hover colour; it also
    ''' sets the control and label backgrounds right away.
    ''' </summary>
    Property backcolor2() As Color
        Get
            Return _backcolor
        End Get
        Set(ByVal Value As Color)
            _backcolor = Value
            Me.BackColor = Value
            Label1.BackColor = Value
        End Set
    End Property
    ''' <summary>
    ''' The hover colour held in _backcolor2; it is only stored here and shown on the next mouse
    ''' move.
    ''' </summary>
    Property backcolorenter() As Color
        Get
            Return _backcolor2
        End Get
        Set(ByVal Value As Color)
            _backcolor2 = Value
        End Set
    End Property
    ''' <summary>
    ''' Each call makes a fresh bitmap sized to the current Width and Height and installs it as
    ''' BackgroundImage, so drawing through the returned Graphics persists across repaints. The
    ''' bitmap does not follow later resizes, and the returned Graphics is not disposed here, so
    ''' disposal falls to the caller.
    ''' </summary>
    Public Function getgraphicsobject() As Graphics
        Dim background As Bitmap
        background = New Bitmap(Me.Width, Me.Height)
        Me.BackgroundImage = background
        Return Graphics.FromImage(background)
    End Function
    Dim _image As Image
#End Region

#Region "_paint"
    ''' <summary>
    ''' Sunken look: black on the top and left edges, white on the bottom and right. The points at
    ''' Width and Height sit one past the last pixel, so only the inner half of the 2-pixel pen
    ''' shows on those edges.
    ''' </summary>
    Private Sub pressmouse()
        Dim topleft = New Point(0, 0)
        Dim topright = New Point(Me.Width, 0)
        Dim bottomleft = New Point(0, Me.Height)
        Dim bottomright = New Point(Me.Width, Me.Height)
        Dim whitepen As New Pen(Color.White, 2)
        Dim blackpen As New Pen(Color.Black, 2)
        Dim graph As Graphics
        graph = CreateGraphics()
        graph.DrawLine(blackpen, topleft, topright)
        graph.DrawLine(blackpen, topleft, bottomleft)
        graph.DrawLine(whitepen, topright, bottomright)
        graph.DrawLine(whitepen, bottomleft, bottomright)
        graph.Dispose()
        whitepen.Dispose()
        blackpen.Dispose()
    End Sub

    ''' <summary>
    ''' Raised look, the reverse of pressmouse, restored when the button is released.
    ''' </summary>
    Private Sub upmouse()
        Dim topleft = New Point(0, 0)
        Dim topright = New Point(Me.Width, 0)
        Dim bottomleft = New Point(0, Me.Height)
        Dim bottomright = New Point(Me.Width, Me.Height)
        Dim whitepen As New Pen(Color.White, 2)
        Dim blackpen As New Pen(Color.Black, 2)
        Dim graph As Graphics
        graph = CreateGraphics()
        graph.DrawLine(whitepen, topleft, topright)
        graph.DrawLine(whitepen, topleft, bottomleft)
        graph.DrawLine(blackpen, topright, bottomright)
        graph.DrawLine(blackpen, bottomleft, bottomright)
        graph.Dispose()
        whitepen.Dispose()
        blackpen.Dispose()
    End Sub

#End Region



    ''' <summary>
    ''' Draws the raised bevel once on load; a later repaint replaces it through the Paint handler.
    ''' </summary>
    Private Sub squarebutton_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim topleft = New Point(0, 0)
        Dim topright = New Point(Me.Width, 0)
        Dim bottomleft = New Point(0, Me.Height)
        Dim bottomright = New Point(Me.Width, Me.Height)
        Dim whitepen As New Pen(Color.White, 2)
        Dim blackpen As New Pen(Color.Black, 2)
        Dim graph As Graphics
        graph = CreateGraphics()
        graph.DrawLine(whitepen, topleft, topright)
        graph.DrawLine(whitepen, topleft, bottomleft)
        graph.DrawLine(blackpen, topright, bottomright)
        graph.DrawLine(blackpen, bottomleft, bottomright)
        graph.Dispose()
        whitepen.Dispose()
        blackpen.Dispose()

    End Sub

    ''' <summary>
    ''' Press and release on the control and on Label1 both route here, so the bevel reacts wherever
    ''' the button is pressed.
    ''' </summary>
    Private Sub squarebutton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        pressmouse()
    End Sub

    Private Sub squarebutton_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        upmouse()
    End Sub


    Private Sub Label1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label1.Click
        RaiseEvent label_click(Me, e)

    End Sub

    Private Sub squarebutton_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Move

    End Sub

    Private Sub Label1_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label1.Move

    End Sub

    ''' <summary>
    ''' Label1 takes the mouse events over its own area, so the hover colour is repeated here to
    ''' keep the whole button highlighted while the pointer is over the caption.
    ''' </summary>
    Private Sub Label1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label1.MouseMove
        Dim topleft = New Point(0, 0)
        Dim topright = New Point(Me.Width, 0)
        Dim bottomleft = New Point(0, Me.Height)
        Dim bottomright = New Point(Me.Width, Me.Height)
        Dim whitepen As New Pen(Color.White, 2)
        Dim blackpen As New Pen(Color.Black, 2)
        Dim graph As Graphics
        graph = CreateGraphics()
        ' Changing BackColor repaints the control, so the bevel is drawn again right after.
        Me.BackColor = _backcolor2
        Label1.BackColor = _backcolor2
        graph.DrawLine(whitepen, topleft, topright)
        graph.DrawLine(whitepen, topleft, bottomleft)
        graph.DrawLine(blackpen, topright, bottomright)
        graph.DrawLine(blackpen, bottomleft, bottomright)
        graph.Dispose()
        whitepen.Dispose()
        blackpen.Dispose()
    End Sub

    ''' <summary>
    ''' Restores both backgrounds to the base colour when the pointer leaves the label.
    ''' </summary>
    Private Sub Label1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label1.MouseLeave
        Dim topleft = New Point(0, 0)
        Dim topright = New Point(Me.Width, 0)
        Dim bottomleft = New Point(0, Me.Height)
        Dim bottomright = New Point(Me.Width, Me.Height)
        Dim whitepen As New Pen(Color.White, 2)
        Dim blackpen As New Pen(Color.Black, 2)
        Dim graph As Graphics
        graph = CreateGraphics()
        Me.BackColor = _backcolor
        Label1.BackColor = _backcolor
        graph.DrawLine(whitepen, topleft, topright)
        graph.DrawLine(whitepen, topleft, bottomleft)
        graph.DrawLine(blackpen, topright, bottomright)
        graph.DrawLine(blackpen, bottomleft, bottomright)
        graph.Dispose()
        whitepen.Dispose()
        blackpen.Dispose()
    End Sub

    Private Sub squarebutton_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Validated

    End Sub

    ''' <summary>
    ''' Same hover handling as Label1_MouseMove, for the part of the control not covered by the
    ''' label.
    ''' </summary>
    Private Sub squarebutton_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        Dim topleft = New Point(0, 0)
        Dim topright = New Point(Me.Width, 0)
        Dim bottomleft = New Point(0, Me.Height)
        Dim bottomright = New Point(Me.Width, Me.Height)
        Dim whitepen As New Pen(Color.White, 2)
        Dim blackpen As New Pen(Color.Black, 2)
        Dim graph As Graphics
        graph = CreateGraphics()
        Me.BackColor = _backcolor2
        Label1.BackColor = _backcolor2
        graph.DrawLine(whitepen, topleft, topright)
        graph.DrawLine(whitepen, topleft, bottomleft)
        graph.DrawLine(blackpen, topright, bottomright)
        graph.DrawLine(blackpen, bottomleft, bottomright)
        graph.Dispose()
        whitepen.Dispose()
        blackpen.Dispose()
    End Sub

    ''' <summary>
    ''' Moving from the control onto the label also leaves the control, so the base colour returns
    ''' briefly until Label1_MouseMove sets the hover colour again.
    ''' </summary>
    Private Sub squarebutton_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MouseLeave
        Dim topleft = New Point(0, 0)
        Dim topright = New Point(Me.Width, 0)
        Dim bottomleft = New Point(0, Me.Height)
        Dim bottomright = New Point(Me.Width, Me.Height)
        Dim whitepen As New Pen(Color.White, 2)
        Dim blackpen As New Pen(Color.Black, 2)
        Dim graph As Graphics
        graph = CreateGraphics()
        Me.BackColor = _backcolor
        Label1.BackColor = _backcolor
        graph.DrawLine(whitepen, topleft, topright)
        graph.DrawLine(whitepen, topleft, bottomleft)
        graph.DrawLine(blackpen, topright, bottomright)
        graph.DrawLine(blackpen, bottomleft, bottomright)
        graph.Dispose()
        whitepen.Dispose()
        blackpen.Dispose()
    End Sub

    Private Sub Label1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label1.MouseDown
        pressmouse()
    End Sub

    Private Sub Label1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label1.MouseUp
        upmouse()
    End Sub

    Private Sub PictureBox1_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Draws on a new CreateGraphics surface rather than e.Graphics, redrawing the raised bevel
    ''' each time and the image only when both _image and _drawimage allow it.
    ''' </summary>
    Private Sub squarebutton_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        Dim topleft = New Point(0, 0)
        Dim topright = New Point(Me.Width, 0)
        Dim bottomleft = New Point(0, Me.Height)
        Dim bottomright = New Point(Me.Width, Me.Height)
        Dim whitepen As New Pen(Color.White, 2)
        Dim blackpen As New Pen(Color.Black, 2)
        Dim graph As Graphics
        graph = CreateGraphics()
        graph.DrawLine(whitepen, topleft, topright)
        graph.DrawLine(whitepen, topleft, bottomleft)
        graph.DrawLine(blackpen, topright, bottomright)
        graph.DrawLine(blackpen, bottomleft, bottomright)
        graph.Dispose()
        whitepen.Dispose()
        blackpen.Dispose()
        Dim imagegraph As Graphics = CreateGraphics()
        If Not _image Is Nothing Then
            Dim centericon As Point
            Dim coorey As Integer
            ' Same centring as the imge setter, so an image drawn by either path lands at the same
            ' point.
            coorey = System.Math.Round(Me.Height / 2 - imge.Height / 2) - 10
            Dim coorex As Integer
            coorex = System.Math.Round(Me.Width / 2 - imge.Width / 2)
            centericon = New Point(coorex, coorey)

            If _drawimage = True Then
                imagegraph.DrawImage(_image, centericon)
            End If
        End If
        imagegraph.Dispose()
    End Sub

    ''' <summary>
    ''' Forwards a click on the control itself through the same event as a click on the label.
    ''' </summary>
    Private Sub squarebutton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click
        RaiseEvent label_click(Me, e)
    End Sub


End Class
