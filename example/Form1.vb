''' <summary>
''' Example form: a table, an Optionscontainer and a squarebutton working together. Clicks on an
''' entry or on the button show in the title bar.
''' </summary>
Public Class Form1
    Inherits Form

    Friend WithEvents table1 As New table.table()
    Friend WithEvents options1 As New optionscontainer.Optionscontainer()
    Friend WithEvents button1 As New squarebutton.squarebutton()

    <STAThread()>
    Shared Sub Main()
        Application.Run(New Form1())
    End Sub

    Public Sub New()
        Me.Text = "Controls example"
        Me.ClientSize = New Size(540, 310)

        table1.Location = New Point(10, 10)
        table1.titlebackcolor = Color.Navy
        table1.titleforcolor = Color.White
        table1.linescolor = Color.Gray
        table1.markingcolor = Color.LightGreen
        table1.tabletxtcolor = Color.Black
        table1.buttonbackcolor = Color.LightSteelBlue
        table1.buttonforcolor = Color.Navy
        table1.istitle0 = True
        table1.titletxt0 = "Item"
        table1.titlewidth0 = 120
        table1.istitle1 = True
        table1.titletxt1 = "Count"
        table1.titlewidth1 = 90
        table1.istitle2 = True
        table1.titletxt2 = "Price"
        table1.titlewidth2 = 90
        Dim ds As New DataSet()
        ds.Tables.Add()
        ds.Tables(0).Columns.Add("Item")
        ds.Tables(0).Columns.Add("Count")
        ds.Tables(0).Columns.Add("Price")
        For i = 1 To 20
            ds.Tables(0).Rows.Add("Item " & i, CStr(i * 3), (i * 1.25).ToString("0.00"))
        Next
        table1.filltable(ds, True, 0)

        options1.Location = New Point(380, 10)
        options1.caption = "Options"
        options1.caption1 = "Open"
        options1.caption2 = "Save"
        options1.caption3 = "Close"
        ' Optionscontainer reads the iscaption flags only in its Load handler, so they are set
        ' here before the form shows. Three flags set in order give a height of 25 + 3 * 25 = 100.
        options1.iscaption1 = True
        options1.iscaption2 = True
        options1.iscaption3 = True
        options1.color1 = Color.Lavender
        options1.color2 = Color.SteelBlue
        options1.foreclr1 = Color.Navy
        ' selectionclr and headercolor are only stored, and take effect the next time an entry or
        ' the header is hovered.
        options1.selectionclr = Color.White
        options1.headercolor = Color.Yellow

        Dim icon As New Bitmap(32, 32)
        Using g As Graphics = Graphics.FromImage(icon)
            g.FillEllipse(Brushes.OrangeRed, 2, 2, 28, 28)
        End Using
        button1.Location = New Point(380, 140)
        button1.caption = "Run"
        ' backcolor2 is the normal colour restored on leave, and backcolorenter is the hover
        ' colour.
        button1.backcolor2 = Color.WhiteSmoke
        button1.backcolorenter = Color.LightYellow
        ' The imge setter draws straight away whatever this flag says, but later repaints draw the
        ' image only while drawimage is True.
        button1.drawimage = True
        button1.imge = icon

        Me.Controls.Add(table1)
        Me.Controls.Add(options1)
        Me.Controls.Add(button1)
    End Sub

    ''' <summary>
    ''' The container raises label2_clk for the entry showing caption1, with itself as sender, so
    ''' each entry needs its own handler.
    ''' </summary>
    Private Sub options1_label2_clk(ByVal sender As Object, ByVal e As EventArgs) Handles options1.label2_clk
        Me.Text = "Clicked: " & options1.caption1
    End Sub

    Private Sub options1_label3_clk(ByVal sender As Object, ByVal e As EventArgs) Handles options1.label3_clk
        Me.Text = "Clicked: " & options1.caption2
    End Sub

    Private Sub options1_label4_clk(ByVal sender As Object, ByVal e As EventArgs) Handles options1.label4_clk
        Me.Text = "Clicked: " & options1.caption3
    End Sub

    ''' <summary>
    ''' label_click fires for clicks on both the caption and the button body.
    ''' </summary>
    Private Sub button1_label_click(ByVal sender As Object, ByVal e As EventArgs) Handles button1.label_click
        Me.Text = "Clicked: " & button1.caption
    End Sub
End Class
