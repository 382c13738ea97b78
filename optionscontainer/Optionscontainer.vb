' A collapsible options panel: a header label over four entry labels, each row 25 px high.
' Clicking the header toggles between the 25 px header alone and the expanded height that the Load
' handler works out from the iscaption flags. Mouse movement highlights the label under the
' pointer with color2, while the other labels go back to color1 and foreclr1; leaving a label
' restores them all. Clicking an entry label raises one of the four public events, so the host
' reacts to a choice without touching the labels. The colour and caption setters write straight
' into the child labels, so they need the labels in place first.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Public Class Optionscontainer

    ''' <summary>
    ''' Each event is raised only by its entry's Click handler. The sender is always the container,
    ''' not the label, so a host tells entries apart by which event fired.
    ''' </summary>
    Public Event label2_clk(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event label3_clk(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event label4_clk(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event label5_clk(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' True while only the 25 px header shows. The Load handler, the diminish property and the
    ''' header's Click handler all read and write it.
    ''' </summary>
    Private _diminish As Boolean
    ''' <summary>
    ''' Flags for which entries are in use. Load reads them to pick the expanded height, and the
    ''' hover and leave handlers read them to decide which labels to reset. Setting one after Load
    ''' does not change _height.
    ''' </summary>
    Private _iscaption1 As Boolean
    Private _iscaption2 As Boolean
    Private _iscaption3 As Boolean
    Private _iscaption4 As Boolean

    ''' <summary>
    ''' The header text (_caption) goes to Label1, and captionN goes to the label one number higher,
    ''' so caption1 shows in Label2 and caption4 in Label5.
    ''' </summary>
    Private _caption1 As String
    Private _caption2 As String
    Private _caption3 As String
    Private _caption4 As String
    Private _caption As String
    ''' <summary>
    ''' _color1 is the resting background for the control and every label. _color2 is the background
    ''' of the label under the pointer.
    ''' </summary>
    Private _color1 As Color
    Private _color2 As Color
    ''' <summary>
    ''' Starts equal to the header row height, so expanding before Load has run shows only the
    ''' header.
    ''' </summary>
    Private _height As Integer = 25
    ''' <summary>
    ''' Text colour of a hovered entry label. The hovered header uses _headercolor instead.
    ''' </summary>
    Private _selectionclr As Color
    Private _foreclr1 As Color
    Private _headercolor As Color
    ''' <summary>
    ''' Only stored. It first shows when an entry's MouseMove handler paints the hovered label.
    ''' </summary>
    Public Property selectionclr() As Color
        Get
            Return _selectionclr
        End Get
        Set(ByVal Value As Color)
            _selectionclr = Value

        End Set
    End Property
    ''' <summary>
    ''' Applied to all five labels at once. The hover and leave handlers also read it back to
    ''' restore any label that is not highlighted.
    ''' </summary>
    Public Property foreclr1() As Color
        Get
            Return _foreclr1
        End Get
        Set(ByVal Value As Color)
            _foreclr1 = Value
            Label1.ForeColor = Value
            Label2.ForeColor = Value
            Label3.ForeColor = Value
            Label4.ForeColor = Value
            Label5.ForeColor = Value
        End Set
    End Property
    ''' <summary>
    ''' Expanded height computed at Load. It is the 25 px header alone before Load runs, or when
    ''' the flags matched no layout.
    ''' </summary>
    Public ReadOnly Property height1() As Integer
        Get
            Return _height
        End Get
    End Property

    ''' <summary>
    ''' Only stored. It is read by the MouseMove handlers when they highlight a label.
    ''' </summary>
    Public Property color2() As Color
        Get
            Return _color2
        End Get
        Set(ByVal Value As Color)
            _color2 = Value
        End Set
    End Property
    ''' <summary>
    ''' Only stored. Only Label1_MouseMove uses it, as the header's text colour while hovered.
    ''' </summary>
    Public Property headercolor() As Color
        Get
            Return _headercolor
        End Get
        Set(ByVal Value As Color)
            _headercolor = Value
        End Set
    End Property
    ''' <summary>
    ''' Paints the control and all five labels at once, and is the colour the leave handlers
    ''' restore.
    ''' </summary>
    Public Property color1() As Color
        Get
            Return _color1
        End Get
        Set(ByVal Value As Color)
            _color1 = Value
            Me.BackColor = Value
            Label1.BackColor = Value

            Label2.BackColor = Value
            Label3.BackColor = Value

            Label4.BackColor = Value
            Label5.BackColor = Value
        End Set
    End Property

    Public Property caption() As String
        Get
            Return _caption
        End Get
        Set(ByVal Value As String)
            _caption = Value
            Label1.Text = Value

        End Set
    End Property
    ''' <summary>
    ''' The label is filled through the getter just after the field is set, so it gets the new
    ''' value.
    ''' </summary>
    Public Property caption1() As String
        Get
            Return _caption1
        End Get
        Set(ByVal Value As String)
            _caption1 = Value
            Label2.Text = caption1
        End Set
    End Property
    Public Property caption2() As String
        Get
            Return _caption2
        End Get
        Set(ByVal Value As String)
            _caption2 = Value
            Label3.Text = caption2
        End Set
    End Property
    Public Property caption3() As String
        Get
            Return _caption3
        End Get
        Set(ByVal Value As String)
            _caption3 = Value
            Label4.Text = caption3
        End Set
    End Property
    Public Property caption4() As String
        Get
            Return _caption4
        End Get
        Set(ByVal Value As String)
            _caption4 = Value
            Label5.Text = caption4
        End Set
    End Property
    ''' <summary>
    ''' These four setters only store the flag. Size and layout change only when the Load handler
    ''' runs.
    ''' </summary>
    Public Property iscaption1() As Boolean
        Get
            Return _iscaption1
        End Get
        Set(ByVal Value As Boolean)
            _iscaption1 = Value
        End Set
    End Property
    Public Property iscaption2() As Boolean
        Get
            Return _iscaption2
        End Get
        Set(ByVal Value As Boolean)
            _iscaption2 = Value
        End Set
    End Property
    Public Property iscaption3() As Boolean
        Get
            Return _iscaption3
        End Get
        Set(ByVal Value As Boolean)
            _iscaption3 = Value
        End Set
    End Property
    Public Property iscaption4() As Boolean
        Get
            Return _iscaption4
        End Get
        Set(ByVal Value As Boolean)
            _iscaption4 = Value
        End Set
    End Property
    ''' <summary>
    ''' Reading this property also forces Height back to 25 while the control is collapsed, so a
    ''' read can resize the control.
    ''' </summary>
    Public Property diminish() As Boolean
        Get
            diminish = _diminish
            If _diminish = True Then
                Me.Height = 25


            End If

        End Get
        Set(ByVal Value As Boolean)
            _diminish = Value
            If Value = True Then
                Me.Height = 25
            Else
                ' _height is computed in the Load handler. Expanding before Load, or after a flag
                ' mix that matched no branch there, leaves only the 25 px header.
                Me.Height = _height
            End If

        End Set

    End Property

    ''' <summary>
    ''' Draws a 2 px gray frame around the control's current size, plus a line at y = 25 that marks
    ''' the bottom of the header row.
    ''' </summary>
    Private Sub generate_lines()
        Dim grphc As Drawing.Graphics
        Dim graypen As New Pen(Drawing.Color.Gray, 2)
        Dim pt1 As New Point(0, 0)
        Dim pt2 As New Point(Me.Width, 0)
        Dim pt3 As New Point(0, Me.Height)
        Dim pt4 As New Point(Me.Width, Me.Height)

        Dim pt5 As New Point(0, 25)

        Dim pt6 As New Point(Me.Width, 25)

        ' The lines go onto the control's surface as it is now, through a Graphics taken outside
        ' any Paint event.
        grphc = Me.CreateGraphics
        grphc.DrawLine(graypen, pt1, pt2)
        grphc.DrawLine(graypen, pt1, pt3)
        grphc.DrawLine(graypen, pt2, pt4)
        grphc.DrawLine(graypen, pt3, pt4)
        grphc.DrawLine(graypen, pt5, pt6)
    End Sub
    ''' <summary>
    ''' The caption and colour setters write to Label1 through Label5, which InitializeComponent
    ''' creates, so those setters can run only after this constructor.
    ''' </summary>
    Sub New()
        MyBase.New()
        InitializeComponent()



    End Sub

    Private Sub Optionscontainer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each row is 25 px high, so the expanded height is the 25 px header plus 25 px for each
        ' entry: three entries give 25 + 3 * 25 = 100. Only flags set in order from iscaption1
        ' match a branch here. Any other mix, including none set, leaves _height at 25. A control
        ' collapsed before Load stays collapsed.
        If _iscaption1 = True And _iscaption2 = True And _iscaption3 = True And _iscaption4 = True Then
            _height = 125
            Me.Height = 125

        End If
        If _iscaption1 = True And _iscaption2 = True And _iscaption3 = True And _iscaption4 = False Then
            _height = 100
            Me.Height = 100

        End If
        If _iscaption1 = True And _iscaption2 = True And _iscaption3 = False And _iscaption4 = False Then
            _height = 75
            Me.Height = 75

        End If
        If _iscaption1 = True And _iscaption2 = False And _iscaption3 = False And _iscaption4 = False Then
            _height = 50
            Me.Height = 50

        End If
        ' Only Height is collapsed here and _height keeps the expanded value. For example, with
        ' iscaption1 to iscaption3 set and diminish True, the control shows 25 px and the first
        ' click on the header grows it to 100.
        If _diminish = True Then
            Me.Height = 25
        End If
    End Sub

    Private Sub Optionscontainer_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

    End Sub

    Private Sub Optionscontainer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click

    End Sub

    Private Sub Optionscontainer_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove

    End Sub

    ''' <summary>
    ''' Leaving the control's own surface puts Label1 and every flagged entry back to the resting
    ''' colours.
    ''' </summary>
    Private Sub Optionscontainer_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MouseLeave
        Label1.BackColor = _color1
        Label1.ForeColor = Me.foreclr1

        ' An entry whose flag is clear is left with whatever colours it already has.
        If _iscaption1 Then
            Label2.BackColor = _color1
            Label2.ForeColor = Me.foreclr1
        End If
        If _iscaption2 Then
            Label3.BackColor = _color1
            Label3.ForeColor = Me.foreclr1
        End If
        If _iscaption3 Then
            Label4.BackColor = _color1
            Label4.ForeColor = Me.foreclr1
        End If
        If _iscaption4 Then
            Label5.BackColor = _color1
            Label5.ForeColor = Me.foreclr1
        End If

    End Sub

    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

    End Sub

    ''' <summary>
    ''' Toggles by hand rather than through the diminish property, with the same outcome. With
    ''' _height at 75, a collapsed control grows to 75 on a click and drops back to 25 on the next.
    ''' </summary>
    Private Sub Label1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label1.Click
        If _diminish = True Then
            _diminish = False
            Me.Height = _height
        Else
            _diminish = True
            Me.Height = 25
        End If

    End Sub

    ''' <summary>
    ''' The hovered header takes _color2 with headercolor text, unlike the entries, which use
    ''' selectionclr. Each entry is reset only when its own flag is set.
    ''' </summary>
    Private Sub Label1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label1.MouseMove
        Label1.BackColor = _color2
        Label1.ForeColor = headercolor
        If _iscaption1 Then
            Label2.BackColor = _color1
            Label2.ForeColor = Me.foreclr1
        End If
        If _iscaption2 Then
            Label3.BackColor = _color1
            Label3.ForeColor = Me.foreclr1
        End If
        If _iscaption3 Then
            Label4.BackColor = _color1
            Label4.ForeColor = Me.foreclr1
        End If
        If _iscaption4 Then
            Label5.BackColor = _color1
            Label5.ForeColor = Me.foreclr1
        End If
    End Sub


    ''' <summary>
    ''' Passes the label's click EventArgs through unchanged, with the container as sender.
    ''' </summary>
    Private Sub Label2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label2.Click
        RaiseEvent label2_clk(Me, e)

    End Sub

    ''' <summary>
    ''' Highlights Label2 and then resets each other label whenever the flag tested just before it
    ''' is set.
    ''' </summary>
    Private Sub Label2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label2.MouseMove
        Label2.BackColor = _color2
        Label2.ForeColor = Me.selectionclr
        If _iscaption1 Then
            Label1.BackColor = _color1
            Label1.ForeColor = Me.foreclr1
        End If
        If _iscaption2 Then
            Label3.BackColor = _color1
            Label3.ForeColor = Me.foreclr1
        End If
        If _iscaption3 Then
            Label4.BackColor = _color1
            Label4.ForeColor = Me.foreclr1
        End If
        If _iscaption4 Then
            Label5.BackColor = _color1
            Label5.ForeColor = Me.foreclr1
        End If
    End Sub

    ''' <summary>
    ''' Every MouseLeave handler here runs the same reset. Label1 is always restored and each entry
    ''' is restored only when its flag is set, so the highlight is gone once the pointer has left.
    ''' </summary>
    Private Sub Label1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label1.MouseLeave
        Label1.BackColor = _color1
        Label1.ForeColor = Me.foreclr1

        If _iscaption1 Then
            Label2.BackColor = _color1
            Label2.ForeColor = Me.foreclr1
        End If
        If _iscaption2 Then
            Label3.BackColor = _color1
            Label3.ForeColor = Me.foreclr1
        End If
        If _iscaption3 Then
            Label4.BackColor = _color1
            Label4.ForeColor = Me.foreclr1
        End If
        If _iscaption4 Then
            Label5.BackColor = _color1
            Label5.ForeColor = Me.foreclr1
        End If
    End Sub

    ''' <summary>
    ''' Highlights Label3 with _color2 and selectionclr. Each other label is reset when the flag
    ''' tested just before it is set.
    ''' </summary>
    Private Sub Label3_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label3.MouseMove
        Label3.BackColor = _color2
        Label3.ForeColor = selectionclr
        If _iscaption1 Then
            Label2.BackColor = _color1
            Label2.ForeColor = Me.foreclr1
        End If
        If _iscaption2 Then
            Label1.BackColor = _color1
            Label1.ForeColor = Me.foreclr1
        End If
        If _iscaption3 Then
            Label4.BackColor = _color1
            Label4.ForeColor = Me.foreclr1
        End If
        If _iscaption4 Then
            Label5.BackColor = _color1
            Label5.ForeColor = Me.foreclr1
        End If
    End Sub

    ''' <summary>
    ''' Highlights Label4 the same way. Each other label is reset when the flag tested just before
    ''' it is set.
    ''' </summary>
    Private Sub Label4_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label4.MouseMove
        Label4.BackColor = _color2
        Label4.ForeColor = selectionclr
        If _iscaption1 Then
            Label2.BackColor = _color1
            Label2.ForeColor = Me.foreclr1
        End If
        If _iscaption2 Then
            Label3.BackColor = _color1
            Label3.ForeColor = Me.foreclr1
        End If
        If _iscaption3 Then
            Label1.BackColor = _color1
            Label1.ForeColor = Me.foreclr1
        End If
        If _iscaption4 Then
            Label5.BackColor = _color1
            Label5.ForeColor = Me.foreclr1
        End If
    End Sub

    ''' <summary>
    ''' Highlights Label5 the same way. Each other label is reset when the flag tested just before
    ''' it is set.
    ''' </summary>
    Private Sub Label5_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label5.MouseMove
        Label5.BackColor = _color2
        Label5.ForeColor = selectionclr
        If _iscaption1 Then
            Label2.BackColor = _color1
            Label2.ForeColor = Me.foreclr1
        End If
        If _iscaption2 Then
            Label3.BackColor = _color1
            Label3.ForeColor = Me.foreclr1
        End If
        If _iscaption3 Then
            Label4.BackColor = _color1
            Label4.ForeColor = Me.foreclr1
        End If
        If _iscaption4 Then
            Label1.BackColor = _color1
            Label1.ForeColor = Me.foreclr1
        End If
    End Sub

    ''' <summary>
    ''' Lets the host react to the second entry (caption2).
    ''' </summary>
    Private Sub Label3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label3.Click
        RaiseEvent label3_clk(Me, e)
    End Sub

    ''' <summary>
    ''' Lets the host react to the fourth entry (caption4).
    ''' </summary>
    Private Sub Label5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label5.Click
        RaiseEvent label5_clk(Me, e)
    End Sub

    ''' <summary>
    ''' Lets the host react to the third entry (caption3).
    ''' </summary>
    Private Sub Label4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label4.Click
        RaiseEvent label4_clk(Me, e)
    End Sub

    ''' <summary>
    ''' Leaving Label2 restores the header and every flagged entry, including Label2 itself.
    ''' </summary>
    Private Sub Label2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label2.MouseLeave
        Label1.BackColor = _color1
        Label1.ForeColor = Me.foreclr1

        If _iscaption1 Then
            Label2.BackColor = _color1
            Label2.ForeColor = Me.foreclr1
        End If
        If _iscaption2 Then
            Label3.BackColor = _color1
            Label3.ForeColor = Me.foreclr1
        End If
        If _iscaption3 Then
            Label4.BackColor = _color1
            Label4.ForeColor = Me.foreclr1
        End If
        If _iscaption4 Then
            Label5.BackColor = _color1
            Label5.ForeColor = Me.foreclr1
        End If
    End Sub

    Private Sub Label3_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label3.MouseLeave
        Label1.BackColor = _color1
        Label1.ForeColor = Me.foreclr1

        If _iscaption1 Then
            Label2.BackColor = _color1
            Label2.ForeColor = Me.foreclr1
        End If
        If _iscaption2 Then
            Label3.BackColor = _color1
            Label3.ForeColor = Me.foreclr1
        End If
        If _iscaption3 Then
            Label4.BackColor = _color1
            Label4.ForeColor = Me.foreclr1
        End If
        If _iscaption4 Then
            Label5.BackColor = _color1
            Label5.ForeColor = Me.foreclr1
        End If
    End Sub

    Private Sub Label4_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label4.MouseLeave
        Label1.BackColor = _color1
        Label1.ForeColor = Me.foreclr1

        If _iscaption1 Then
            Label2.BackColor = _color1
            Label2.ForeColor = Me.foreclr1
        End If
        If _iscaption2 Then
            Label3.BackColor = _color1
            Label3.ForeColor = Me.foreclr1
        End If
        If _iscaption3 Then
            Label4.BackColor = _color1
            Label4.ForeColor = Me.foreclr1
        End If
        If _iscaption4 Then
            Label5.BackColor = _color1
            Label5.ForeColor = Me.foreclr1
        End If
    End Sub

    Private Sub Label5_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label5.MouseLeave
        Label1.BackColor = _color1
        Label1.ForeColor = Me.foreclr1

        If _iscaption1 Then
            Label2.BackColor = _color1
            Label2.ForeColor = Me.foreclr1
        End If
        If _iscaption2 Then
            Label3.BackColor = _color1
            Label3.ForeColor = Me.foreclr1
        End If
        If _iscaption3 Then
            Label4.BackColor = _color1
            Label4.ForeColor = Me.foreclr1
        End If
        If _iscaption4 Then
            Label5.BackColor = _color1
            Label5.ForeColor = Me.foreclr1
        End If
    End Sub
End Class
