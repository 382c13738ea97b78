' A user control that draws a simple grid: a 40-pixel title band with up to eight columns, a white
' data area of 16-pixel rows, and a strip of two buttons on the right for scrolling. Each column
' has three fields: a shown flag, a width and a title. Each column's left edge is the sum of the
' widths before it, and the width and flag setters resize the control to those widths plus
' Button1.Width. filltable picks the row source, either the first table of a DataSet or a copied
' string array. table_Paint redraws everything from the fields when the control paints and
' whenever a setter, a scroll button or a click calls it directly. A column's flag must be True
' before its width is set, and the pointer position stored on mouse move picks the row band that
' the next paint highlights and that numrows reports.
Option Strict Off
Option Explicit On

Public Class table
    Inherits System.Windows.Forms.UserControl
    Public Structure row
        Dim st As String
        Dim col() As String
    End Structure

    ''' <summary>
    ''' Cell store for the array source, filled by the second filltable; cells from an earlier,
    ''' larger load stay behind but lie outside nrows and ncols, so they are not drawn.
    ''' </summary>
    Dim rw(100, 15) As String
    ''' <summary>
    ''' Copied from the op argument of either filltable; table_Paint and both button handlers branch
    ''' on it.
    ''' </summary>
    Dim optn As Integer
    Dim nrows As Integer
    Dim ncols As Integer

    Dim _istitle0, _istitle1, _istitle2, _istitle3, _istitle4, _istitle5, _istitle6, _istitle7 As Boolean

    Dim _titlewidth0, _titlewidth1, _titlewidth2, _titlewidth3, _titlewidth4, _titlewidth5, _titlewidth6, _titlewidth7 As Integer
    ''' <summary>
    ''' Last pointer position over the control's own surface, set on MouseMove; only y is read, by
    ''' table_Paint. The handlers for moves over the two buttons are empty, so those moves leave it
    ''' unchanged.
    ''' </summary>
    Dim x, y As Integer
    Dim _titlebackcolor, _buttonbackcolor, _titleforecolor, _buttonforcolor, _markingcolor, _linescolor, _tabletxtcolor As Color
    Dim _titletxt0, _titletxt1, _titletxt2, _titletxt3, _titletxt4, _titletxt5, _titletxt6, _titletxt7 As String
    Dim rset As DataSet
    Dim _numrows As Integer
    ''' <summary>
    ''' Never assigned in this class, so direct calls to table_Paint pass Nothing; that works
    ''' because table_Paint draws through CreateGraphics and reads neither argument.
    ''' </summary>
    Dim snder As Object
    Dim e1 As EventArgs
    ''' <summary>
    ''' Index of the data row drawn at the top of the data area, changed by the scroll buttons and
    ''' the rownumber setter; neither filltable resets it.
    ''' </summary>
    Dim _rownumber As Integer
    ''' <summary>
    ''' Gates the highlight, the row drawing and both scroll buttons; set from show by the DataSet
    ''' overload and to True by the array overload.
    ''' </summary>
    Dim tablestart As Boolean = False

    ''' <summary>
    ''' Valid only after a paint with tablestart True; adding rownumber gives the data row, so band
    ''' 2 with rownumber 3 is row 5. Button1 also reads it to decide whether to scroll.
    ''' </summary>
    Public ReadOnly Property numrows() As Integer
        Get

            Return _numrows
        End Get
    End Property

    ''' <summary>
    ''' Setting it does not repaint, so the new top row appears at the next paint. With 10 rows and
    ''' rownumber 10 the row loops run zero times and the data area stays empty.
    ''' </summary>
    Public Property rownumber() As Integer
        Get

            Return _rownumber

        End Get
        Set(ByVal Value As Integer)
            _rownumber = Value
        End Set
    End Property

    ''' <summary>
    ''' Like the title text, title colour and lines colour setters, it stores the value and repaints
    ''' at once.
    ''' </summary>
    Public Property tabletxtcolor() As Color

        Get

            Return _tabletxtcolor
        End Get
        Set(ByVal Value As Color)
            _tabletxtcolor = Value
            table_Paint(snder, e1)
        End Set
    End Property


    Public Property titletxt0() As String

        Get

            Return _titletxt0
        End Get
        Set(ByVal Value As String)
            _titletxt0 = Value
            table_Paint(snder, e1)
        End Set
    End Property

    Public Property titletxt4() As String
        Get

            Return _titletxt4
        End Get
        Set(ByVal Value As String)
            _titletxt4 = Value
            table_Paint(snder, e1)
        End Set
    End Property

    Public Property titletxt1() As String
        Get

            Return _titletxt1
        End Get
        Set(ByVal Value As String)
            _titletxt1 = Value
            table_Paint(snder, e1)
        End Set
    End Property

    Public Property titletxt5() As String
        Get

            Return _titletxt5
        End Get
        Set(ByVal Value As String)
            _titletxt5 = Value
            table_Paint(snder, e1)
        End Set
    End Property
    Public Property titletxt6() As String
        Get

            Return _titletxt6
        End Get
        Set(ByVal Value As String)
            _titletxt6 = Value
            table_Paint(snder, e1)
        End Set
    End Property
    Public Property titletxt7() As String
        Get

            Return _titletxt7
        End Get
        Set(ByVal Value As String)
            _titletxt7 = Value
            table_Paint(snder, e1)
        End Set
    End Property

    Public Property titletxt2() As String
        Get

            Return _titletxt2
        End Get
        Set(ByVal Value As String)
            _titletxt2 = Value
            table_Paint(snder, e1)
        End Set
    End Property

    Public Property titletxt3() As String
        Get

            Return _titletxt3
        End Get
        Set(ByVal Value As String)
            _titletxt3 = Value
            table_Paint(snder, e1)
        End Set
    End Property


    Public Property titlebackcolor() As Color

        Get

            Return _titlebackcolor
        End Get
        Set(ByVal Value As Color)
            _titlebackcolor = Value
            table_Paint(snder, e1)
        End Set
    End Property

    Public Property titleforcolor() As Color
        Get

            Return _titleforecolor
        End Get
        Set(ByVal Value As Color)
            _titleforecolor = Value
            table_Paint(snder, e1)

        End Set
    End Property

    ''' <summary>
    ''' Applied straight to both scroll buttons, so no repaint of the control is needed.
    ''' </summary>
    Public Property buttonbackcolor() As Color

        Get

            Return _buttonbackcolor
        End Get
        Set(ByVal Value As Color)
            _buttonbackcolor = Value
            Button1.BackColor = _buttonbackcolor
            Button2.BackColor = _buttonbackcolor

        End Set
    End Property

    Public Property buttonforcolor() As Color

        Get

            Return _buttonforcolor
        End Get
        Set(ByVal Value As Color)
            _buttonforcolor = Value
            Button1.ForeColor = _buttonforcolor
            Button2.ForeColor = _buttonforcolor
        End Set
    End Property

    Public Property linescolor() As Color
        Get

            Return _linescolor
        End Get
        Set(ByVal Value As Color)
            _linescolor = Value
            table_Paint(snder, e1)
        End Set
    End Property


    ''' <summary>
    ''' Stored without a repaint; the highlight takes the new colour at the next paint, such as
    ''' after a click on the control.
    ''' </summary>
    Public Property markingcolor() As Color
        Get

            Return _markingcolor
        End Get
        Set(ByVal Value As Color)
            _markingcolor = Value
        End Set
    End Property

    ''' <summary>
    ''' Turning column 0 off also turns off columns 1 to 4 and repaints, but leaves their widths and
    ''' the control's Width unchanged. Turning it on does nothing more.
    ''' </summary>
    Public Property istitle0() As Boolean
        Get

            Return _istitle0
        End Get
        Set(ByVal Value As Boolean)
            _istitle0 = Value
            If Not _istitle0 Then
                _istitle1 = False
                _istitle2 = False
                _istitle3 = False
                _istitle4 = False

                table_Paint(snder, e1)

            End If
        End Set
    End Property
    ''' <summary>
    ''' Turning it off hides columns 2 to 4 and zeroes widths 1 to 4. Both branches then size the
    ''' control from columns 0 and 1 plus Button1.Width: with widths 80 and 60 and a 20-pixel
    ''' button, Width is 160 when on and 100 when off.
    ''' </summary>
    Public Property istitle1() As Boolean

        Get

            Return _istitle1
        End Get
        Set(ByVal Value As Boolean)
            _istitle1 = Value
            If Not _istitle1 Then
                _istitle2 = False
                _istitle3 = False
                _istitle4 = False
                _titlewidth1 = 0
                _titlewidth2 = 0
                _titlewidth3 = 0
                _titlewidth4 = 0

                Me.Width = _titlewidth0 + _titlewidth1 + Button1.Width
                table_Paint(snder, e1)
            Else
                Me.Width = _titlewidth0 + _titlewidth1 + Button1.Width
                table_Paint(snder, e1)
            End If

        End Set
    End Property

    ''' <summary>
    ''' Same pattern one column further: off clears columns 3 and 4 and widths 2 to 4, and Width
    ''' counts columns 0 to 2.
    ''' </summary>
    Public Property istitle2() As Boolean
        Get
            Return _istitle2
        End Get
        Set(ByVal Value As Boolean)
            _istitle2 = Value
            If Not _istitle2 Then
                _istitle3 = False
                _istitle4 = False
                _titlewidth2 = 0
                _titlewidth3 = 0
                _titlewidth4 = 0

                Me.Width = _titlewidth0 + _titlewidth1 + _titlewidth2 + Button1.Width
                table_Paint(snder, e1)
            Else
                Me.Width = _titlewidth0 + _titlewidth1 + _titlewidth2 + Button1.Width
                table_Paint(snder, e1)
            End If
        End Set

    End Property


    Public Property istitle3() As Boolean
        Get

            Return _istitle3
        End Get
        Set(ByVal Value As Boolean)
            _istitle3 = Value
            If Not _istitle3 Then
                _istitle4 = False
                _titlewidth3 = 0
                _titlewidth4 = 0


                Me.Width = _titlewidth0 + _titlewidth1 + _titlewidth2 + _titlewidth3 + Button1.Width
                table_Paint(snder, e1)
            Else
                Me.Width = _titlewidth0 + _titlewidth1 + _titlewidth2 + _titlewidth3 + Button1.Width

                table_Paint(snder, e1)
            End If
        End Set


    End Property

    ''' <summary>
    ''' From this column on, turning a column off zeroes only its own width, and Width counts
    ''' columns 0 up to this one.
    ''' </summary>
    Public Property istitle4() As Boolean
        Get
            Return _istitle4
        End Get
        Set(ByVal Value As Boolean)
            _istitle4 = Value
            If Not _istitle4 Then
                _titlewidth4 = 0


                Me.Width = _titlewidth0 + _titlewidth1 + _titlewidth2 + _titlewidth3 + _titlewidth4 + Button1.Width
                table_Paint(snder, e1)
            Else
                Me.Width = _titlewidth0 + _titlewidth1 + _titlewidth2 + _titlewidth3 + _titlewidth4 + Button1.Width

                table_Paint(snder, e1)
            End If
        End Set


    End Property

    Public Property istitle5() As Boolean
        Get
            Return _istitle5
        End Get
        Set(ByVal Value As Boolean)
            _istitle5 = Value
            If Not _istitle5 Then
                _titlewidth5 = 0


                Me.Width = _titlewidth0 + _titlewidth1 + _titlewidth2 + _titlewidth3 + _titlewidth4 + _titlewidth5 + Button1.Width
                table_Paint(snder, e1)
            Else
                Me.Width = _titlewidth0 + _titlewidth1 + _titlewidth2 + _titlewidth3 + _titlewidth4 + _titlewidth5 + Button1.Width

                table_Paint(snder, e1)
            End If
        End Set
    End Property


    Public Property istitle6() As Boolean
        Get
            Return _istitle6
        End Get
        Set(ByVal Value As Boolean)
            _istitle6 = Value
            If Not _istitle6 Then
                _titlewidth6 = 0


                Me.Width = _titlewidth0 + _titlewidth1 + _titlewidth2 + _titlewidth3 + _titlewidth4 + _titlewidth5 + _titlewidth6 + Button1.Width
                table_Paint(snder, e1)
            Else
                Me.Width = _titlewidth0 + _titlewidth1 + _titlewidth2 + _titlewidth3 + _titlewidth4 + _titlewidth5 + _titlewidth6 + Button1.Width

                table_Paint(snder, e1)
            End If
        End Set
    End Property


    Public Property istitle7() As Boolean
        Get
            Return _istitle7
        End Get
        Set(ByVal Value As Boolean)
            _istitle7 = Value
            If Not _istitle7 Then
                _titlewidth7 = 0


                Me.Width = _titlewidth0 + _titlewidth1 + _titlewidth2 + _titlewidth3 + _titlewidth4 + _titlewidth5 + _titlewidth6 + _titlewidth7 + Button1.Width
                table_Paint(snder, e1)
            Else
                Me.Width = _titlewidth0 + _titlewidth1 + _titlewidth2 + _titlewidth3 + _titlewidth4 + _titlewidth5 + _titlewidth6 + _titlewidth7 + Button1.Width

                table_Paint(snder, e1)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The value is stored only while the column's flag is True and is otherwise dropped without
    ''' error. Width becomes the sum of all eight widths plus Button1.Width, so 80 + 60 + 20 gives
    ''' 160 when the other widths are 0.
    ''' </summary>
    Public Property titlewidth0() As Integer

        Get

            Return _titlewidth0

        End Get
        Set(ByVal Value As Integer)
            If _istitle0 = True Then
                _titlewidth0 = Value
                Me.Width = _titlewidth0 + _titlewidth1 + _titlewidth2 + _titlewidth3 + _titlewidth4 + _titlewidth5 + _titlewidth6 + _titlewidth7 + Button1.Width
            End If
        End Set
    End Property


    ''' <summary>
    ''' Same rule as titlewidth0. Turning istitle1 off zeroes widths 1 to 4, so those widths have to
    ''' be set again after the column is turned back on.
    ''' </summary>
    Public Property titlewidth1() As Integer

        Get

            Return _titlewidth1

        End Get
        Set(ByVal Value As Integer)
            If _istitle1 = True Then
                _titlewidth1 = Value
                Me.Width = _titlewidth0 + _titlewidth1 + _titlewidth2 + _titlewidth3 + _titlewidth4 + _titlewidth5 + _titlewidth6 + _titlewidth7 + Button1.Width
            End If
        End Set
    End Property

    Public Property titlewidth2() As Integer

        Get

            Return _titlewidth2

        End Get
        Set(ByVal Value As Integer)
            If _istitle2 = True Then
                _titlewidth2 = Value
                Me.Width = _titlewidth0 + _titlewidth1 + _titlewidth2 + _titlewidth3 + _titlewidth4 + _titlewidth5 + _titlewidth6 + _titlewidth7 + Button1.Width
            End If
        End Set
    End Property


    Public Property titlewidth3() As Integer

        Get

            Return _titlewidth3

        End Get
        Set(ByVal Value As Integer)
            If _istitle3 = True Then
                _titlewidth3 = Value
                Me.Width = _titlewidth0 + _titlewidth1 + _titlewidth2 + _titlewidth3 + _titlewidth4 + _titlewidth5 + _titlewidth6 + _titlewidth7 + Button1.Width
            End If
        End Set
    End Property


    Public Property titlewidth4() As Integer

        Get

            Return _titlewidth4

        End Get
        Set(ByVal Value As Integer)
            If _istitle4 = True Then
                _titlewidth4 = Value
                Me.Width = _titlewidth0 + _titlewidth1 + _titlewidth2 + _titlewidth3 + _titlewidth4 + _titlewidth5 + _titlewidth6 + _titlewidth7 + Button1.Width
            End If
        End Set
    End Property

    Public Property titlewidth5() As Integer

        Get

            Return _titlewidth5

        End Get
        Set(ByVal Value As Integer)
            If _istitle5 = True Then
                _titlewidth5 = Value
                Me.Width = _titlewidth0 + _titlewidth1 + _titlewidth2 + _titlewidth3 + _titlewidth4 + _titlewidth5 + _titlewidth6 + _titlewidth7 + Button1.Width
            End If
        End Set
    End Property
    Public Property titlewidth6() As Integer

        Get

            Return _titlewidth6

        End Get
        Set(ByVal Value As Integer)
            If _istitle6 = True Then
                _titlewidth6 = Value
                Me.Width = _titlewidth0 + _titlewidth1 + _titlewidth2 + _titlewidth3 + _titlewidth4 + _titlewidth5 + _titlewidth6 + _titlewidth7 + Button1.Width
            End If
        End Set
    End Property


    Public Property titlewidth7() As Integer

        Get

            Return _titlewidth7

        End Get
        Set(ByVal Value As Integer)
            If _istitle7 = True Then
                _titlewidth7 = Value
                Me.Width = _titlewidth0 + _titlewidth1 + _titlewidth2 + _titlewidth3 + _titlewidth4 + _titlewidth5 + _titlewidth6 + _titlewidth7 + Button1.Width
            End If
        End Set
    End Property

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' op 0 draws from rst.Tables(0), and any other value draws from rw. Scrolling acts only for op
    ''' 0 or 1. With show False the data area stays empty and the buttons do nothing.
    ''' </summary>
    Public Sub filltable(ByVal rst As DataSet, ByVal show As Boolean, ByVal op As Integer)
        ' Only the reference to rst is kept, so later changes to its first table show at the next
        ' paint; nrows and ncols are left as they were.
        rset = rst
        tablestart = show
        optn = op
        table_Paint(snder, e1)

    End Sub
    ''' <summary>
    ''' r must hold at least nr by nc cells, and rw limits nr to 101 and nc to 16; larger values
    ''' throw IndexOutOfRangeException. Paint reads no further than the nine slots of tst, and column
    ''' 8 is never drawn because tst(8) stays False.
    ''' </summary>
    Public Sub filltable(ByVal r(,) As String, ByVal nr As Integer, ByVal nc As Integer, ByVal op As Integer)
        ' Replaces nrows and ncols on every call. rownumber keeps its value, so loading fewer rows
        ' than rownumber draws nothing until the view is scrolled back up.
        optn = op
        nrows = nr
        ncols = nc

        Dim i, j As Integer

        ' Copies the first nr rows and nc columns of r row by row; with nr or nc of 0 nothing is
        ' copied, but tablestart is still set.
        For i = 0 To nrows - 1
            For j = 0 To ncols - 1
                rw(i, j) = r(i, j)
            Next
        Next
        tablestart = True
        table_Paint(snder, e1)

    End Sub




    Private Sub table_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Draws a 2-pixel frame around the title band through CreateGraphics; table_Paint clears
        ' the surface to white, so the frame lasts only until the next paint.
        Dim g As Graphics = Me.CreateGraphics()
        Dim blackPen As New Pen(Color.Black, 2)

        g.DrawRectangle(blackPen, 0, 0, Me.Width, 40)
        g.Dispose()
        blackPen.Dispose()
    End Sub

    ''' <summary>
    ''' Redraws in a fixed order: title band, data area, button layout, titles and dividers, then
    ''' the pointer highlight and the visible rows. It ignores its arguments and disposes the pens
    ''' and brushes it creates before returning.
    ''' </summary>
    Private Sub table_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim rowtop, irow As Integer
        Dim solid, solid1, solid2 As SolidBrush
        Dim g As Graphics = Me.CreateGraphics()

        g.Clear(Color.White)
        Dim blackPen As New Pen(Color.Black, 1)
        solid1 = New SolidBrush(_titlebackcolor)
        g.FillRectangle(solid1, 0, 0, Me.Width, 40)
        g.DrawRectangle(blackPen, 0, 0, Me.Width, 40)

        solid2 = New SolidBrush(System.Drawing.Color.White)
        g.FillRectangle(solid2, 0, 40, Me.Width - Button1.Width, Me.Height - 40)

        g.DrawRectangle(blackPen, 0, 40, Me.Width - Button1.Width, Me.Height - 40)
        ' Each button gets half the height below the title band, and Button1 moves to the lower
        ' half. With Height 200 each is 80 high and Button1's top is at 120. Under Option Strict
        ' Off the Double quotient is rounded to even, so Height 203 gives 81.5, which becomes 82.
        Button1.Height = (Me.Height - 40) / 2
        Button2.Height = (Me.Height - 40) / 2
        Button1.Location = New Point(Me.Width - Button1.Width, (Me.Height - 40) / 2 + 40)

        g.DrawLine(blackPen, Me.Width - Button1.Width, 0, Me.Width - Button1.Width, 40)
        g.DrawLine(blackPen, 0, Me.Height, Me.Width - Button1.Width, Me.Height)
        Dim pen1 As New Pen(_linescolor, 1)
        solid = New SolidBrush(_titleforecolor)

        ' The column 0 title is drawn at y 8 whenever its flag is set, even with width 0. The
        ' other columns also need a nonzero width; they draw at y 6 with a full-height divider at
        ' their left edge.
        If _istitle0 Then
            g.DrawString(_titletxt0, Font, solid, 3, 8)
        End If

        If _istitle1 And Not _titlewidth1 = 0 Then
            g.DrawString(_titletxt1, Font, solid, 3 + _titlewidth0, 6)
            g.DrawLine(pen1, _titlewidth0, 0, _titlewidth0, Me.Height)
        End If

        ' Column 2 starts after columns 0 and 1: with widths 80 and 60 its title is drawn at x 143
        ' and its divider at x 140.
        If _istitle2 And Not _titlewidth2 = 0 Then
            g.DrawString(_titletxt2, Font, solid, 3 + _titlewidth0 + _titlewidth1, 6)
            g.DrawLine(pen1, _titlewidth1 + _titlewidth0, 0, _titlewidth0 + _titlewidth1, Me.Height)
        End If

        If _istitle3 And Not _titlewidth3 = 0 Then
            g.DrawString(_titletxt3, Font, solid, 3 + _titlewidth0 + _titlewidth1 + _titlewidth2, 6)
            g.DrawLine(pen1, _titlewidth1 + _titlewidth0 + _titlewidth2, 0, _titlewidth1 + _titlewidth0 + _titlewidth2, Me.Height)
        End If

        If _istitle4 And Not _titlewidth4 = 0 Then
            g.DrawString(_titletxt4, Font, solid, 3 + _titlewidth0 + _titlewidth1 + _titlewidth2 + _titlewidth3, 6)
            g.DrawLine(pen1, _titlewidth1 + _titlewidth0 + _titlewidth2 + _titlewidth3, 0, _titlewidth1 + _titlewidth0 + _titlewidth2 + _titlewidth3, Me.Height)
        End If

        If _istitle5 And Not _titlewidth5 = 0 Then
            g.DrawString(_titletxt5, Font, solid, 3 + _titlewidth0 + _titlewidth1 + _titlewidth2 + _titlewidth3 + _titlewidth4, 6)
            g.DrawLine(pen1, _titlewidth1 + _titlewidth0 + _titlewidth2 + _titlewidth3 + _titlewidth4, 0, _titlewidth1 + _titlewidth0 + _titlewidth2 + _titlewidth3 + _titlewidth4, Me.Height)
        End If

        If _istitle6 And Not _titlewidth6 = 0 Then
            g.DrawString(_titletxt6, Font, solid, 3 + _titlewidth0 + _titlewidth1 + _titlewidth2 + _titlewidth3 + _titlewidth4 + _titlewidth5, 6)
            g.DrawLine(pen1, _titlewidth1 + _titlewidth0 + _titlewidth2 + _titlewidth3 + _titlewidth4 + _titlewidth5, 0, _titlewidth1 + _titlewidth0 + _titlewidth2 + _titlewidth3 + _titlewidth4 + _titlewidth5, Me.Height)
        End If

        If _istitle7 And Not _titlewidth7 = 0 Then
            g.DrawString(_titletxt7, Font, solid, 3 + _titlewidth0 + _titlewidth1 + _titlewidth2 + _titlewidth3 + _titlewidth4 + _titlewidth5 + _titlewidth6, 6)
            g.DrawLine(pen1, _titlewidth1 + _titlewidth0 + _titlewidth2 + _titlewidth3 + _titlewidth4 + _titlewidth5 + _titlewidth6, 0, _titlewidth1 + _titlewidth0 + _titlewidth2 + _titlewidth3 + _titlewidth4 + _titlewidth5 + _titlewidth6, Me.Height)
        End If

        ' Finds the top of the 16-pixel row band under the last pointer position. For y = 75, (75
        ' - 40) Mod 16 = 3 and rowtop = 32, so the band starts at 72. VB Mod keeps the sign of the
        ' dividend, so any y from 25 to 40 also gives rowtop = 0.
        irow = (y - 40) Mod 16
        rowtop = y - 40 - irow

        ' Row text uses TextBox1's font, while titles use the control's own Font.
        Dim Font1 As Font = TextBox1.Font
        ' solid1 is reused for the highlight colour, so the title brush is disposed before it is
        ' replaced.
        solid1.Dispose()
        solid1 = New SolidBrush(_markingcolor)
        Dim nrow As Integer

        If tablestart Then
            If optn = 0 Then
                nrow = rset.Tables(0).Rows.Count
            Else
                nrow = nrows
            End If


            ' _numrows is the hovered row counted from the top visible row, so rowtop 32 gives 2. A
            ' pointer at y of 24 or less gives -1.
            If rowtop > 0 Then
                _numrows = rowtop / 16
            ElseIf rowtop = 0 Then
                _numrows = 0
            Else
                _numrows = -1
            End If

            ' Highlights only when the pointer is below the title band and its band maps to an
            ' existing row. With 5 rows and rownumber 2, band 2 (row 4) is marked, but band 3 is
            ' not because 5 > 5 fails.
            If y > 40 And nrow > _numrows + _rownumber Then
                g.FillRectangle(solid1, 0, rowtop + 40, Me.Width - Button1.Width, 16)
                g.DrawRectangle(pen1, 0, rowtop + 40, Me.Width - Button1.Width, 16)
            End If
        End If

        If tablestart Then
            Dim scol As New SolidBrush(_tabletxtcolor)
            Dim titl(8) As Integer
            Dim tst(8) As Boolean
            Dim icc As Integer

            ' titl holds each column's left edge, so the cell loops index titl and tst by the same
            ' column number. A hidden column's stored width still counts toward the offsets of
            ' later columns.
            titl(0) = 0
            titl(1) = _titlewidth0
            titl(2) = _titlewidth0 + _titlewidth1
            titl(3) = _titlewidth0 + _titlewidth1 + _titlewidth2
            titl(4) = _titlewidth0 + _titlewidth1 + _titlewidth2 + _titlewidth3
            titl(5) = _titlewidth0 + _titlewidth1 + _titlewidth2 + _titlewidth3 + _titlewidth4
            titl(6) = _titlewidth0 + _titlewidth1 + _titlewidth2 + _titlewidth3 + _titlewidth4 + _titlewidth5
            titl(7) = _titlewidth0 + _titlewidth1 + _titlewidth2 + _titlewidth3 + _titlewidth4 + _titlewidth5 + _titlewidth6

            tst(0) = _istitle0
            tst(1) = _istitle1
            tst(2) = _istitle2
            tst(3) = _istitle3
            tst(4) = _istitle4
            tst(5) = _istitle5
            tst(6) = _istitle6
            tst(7) = _istitle7

            If optn = 0 Then


                ' Draws every row from rownumber to the end, including rows below the control's
                ' bottom edge. View row k has its text at y 44 + 16k and a separator at 56 + 16k,
                ' so view row 0 spans 40 to 56, the same as highlight band 0.
                For irow = 0 To rset.Tables(0).Rows.Count - 1 - _rownumber
                    g.DrawLine(pen1, 0, 40 + 16 + 16 * irow, Me.Width - Button1.Width, 40 + 16 + 16 * irow)
                    For icc = 0 To Math.Min(rset.Tables(0).Columns.Count, tst.Length) - 1
                        If tst(icc) = True Then
                            ' Each cell is joined to "" to make its text, so a DBNull cell draws
                            ' as empty text.
                            g.DrawString("" & rset.Tables(0).Rows(irow + _rownumber).Item(icc), Font1, scol, 3 + titl(icc), 44 + 16 * irow)
                        End If
                    Next

                Next
            Else

                ' Same layout for the array source, bounded by nrows and ncols from the last array
                ' load.
                For irow = 0 To nrows - 1 - _rownumber
                    g.DrawLine(pen1, 0, 40 + 16 + 16 * irow, Me.Width - Button1.Width, 40 + 16 + 16 * irow)
                    For icc = 0 To Math.Min(ncols, tst.Length) - 1
                        If tst(icc) = True Then
                            g.DrawString(rw(irow + _rownumber, icc), Font1, scol, 3 + titl(icc), 44 + 16 * irow)
                        End If
                    Next

                Next
            End If
            scol.Dispose()
        End If
        g.Dispose()
        blackPen.Dispose()
        pen1.Dispose()
        solid.Dispose()
        solid1.Dispose()
        solid2.Dispose()
    End Sub
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    ''' <summary>
    ''' Scrolls up one row while rownumber is above 0, and only for optn 0 or 1. The two tests
    ''' cannot both pass in one click, so a click moves at most one row.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If tablestart Then
            If _rownumber > 0 And optn = 0 Then

                _rownumber = _rownumber - 1
                table_Paint(snder, e1)

            End If
            If _rownumber > 0 And optn = 1 Then

                _rownumber = _rownumber - 1
                table_Paint(snder, e1)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Scrolls down one row only while rows remain after the hovered band: with 10 rows, rownumber
    ''' 3 and numrows 5, 10 &gt; 9 passes and rownumber becomes 4. With numrows at -1, scrolling
    ''' goes on until the last row is at the top.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If tablestart Then
            If optn = 0 Then
                If tablestart And optn = 0 And rset.Tables(0).Rows.Count > _rownumber + _numrows + 1 Then
                    If _rownumber < rset.Tables(0).Rows.Count - 1 Then
                        _rownumber = _rownumber + 1
                        table_Paint(snder, e1)
                    End If
                End If
            End If

            If optn = 1 Then
                If tablestart And optn = 1 And nrows > _rownumber + _numrows + 1 Then
                    If _rownumber < nrows - 1 Then
                        _rownumber = _rownumber + 1
                        table_Paint(snder, e1)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only records the position; nothing is redrawn until the next click or paint.
    ''' </summary>
    Private Sub table_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        x = e.X
        y = e.Y
    End Sub

    ''' <summary>
    ''' The repaint moves the highlight and numrows to the last recorded pointer position.
    ''' </summary>
    Private Sub table_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Click
        table_Paint(snder, e1)
    End Sub

    Private Sub table_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseWheel

    End Sub

    Private Sub table_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MouseEnter

    End Sub

    Private Sub Button2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button2.MouseMove

    End Sub

    Private Sub Button1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button1.MouseMove

    End Sub
End Class
