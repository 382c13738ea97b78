' Shows a control on a form under the display and reads back what it painted.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module Shown
    Function Show(ByVal c As Control) As Form
        Dim f As New Form With {.StartPosition = FormStartPosition.Manual, .Location = New Point(0, 0), .ClientSize = New Size(420, 320)}
        f.Controls.Add(c)
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ' The colour on screen at (x, y) of the control, as ARGB.
    Function Pixel(ByVal c As Control, ByVal x As Integer, ByVal y As Integer) As Integer
        Application.DoEvents()
        Using b As New Bitmap(1, 1), g As Graphics = Graphics.FromImage(b)
            g.CopyFromScreen(c.PointToScreen(New Point(x, y)), Point.Empty, New Size(1, 1))
            Return b.GetPixel(0, 0).ToArgb()
        End Using
    End Function

    ' Calls a protected event method such as OnClick or OnMouseMove, as the pointer would.
    Sub Raise(ByVal c As Control, ByVal name As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, New Object() {e})
    End Sub
End Module
