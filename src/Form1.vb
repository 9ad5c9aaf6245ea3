Public Class Form1

    ' The corner where the left button went down, and the rectangle dragged from it so far.
    Private startPoint As Point
    Private dragRect As Rectangle

    Private Sub PictureBox1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown

        If e.Button = MouseButtons.Left Then
            startPoint = e.Location
        End If

    End Sub

    Private Sub PictureBox1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove

        If e.Button = MouseButtons.Left Then
            dragRect = Rectangle.FromLTRB(Math.Min(startPoint.X, e.X), Math.Min(startPoint.Y, e.Y), Math.Max(startPoint.X, e.X), Math.Max(startPoint.Y, e.Y))
            PictureBox1.Invalidate()
        End If

    End Sub

    Private Sub PictureBox1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint

        e.Graphics.DrawRectangle(Pens.Red, dragRect)

    End Sub

    Private Sub PictureBox1_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp

        If e.Button <> MouseButtons.Left Then
            Exit Sub
        End If

        PictureBox1_MouseMove(sender, e)
        Dim rect As Rectangle = dragRect
        dragRect = Rectangle.Empty
        PictureBox1.Invalidate()

        ' A click without a drag cuts nothing; the shot stays up for another drag.
        If rect.Width = 0 Or rect.Height = 0 Then
            Exit Sub
        End If

        ' Height and width of the earlier picture, as Form2.Button3_Click wrote them; both are 0
        ' when there was none.
        Dim h As Integer = Integer.Parse(Form2.Label1.Text)
        Dim w As Integer = Integer.Parse(Form2.Label2.Text)
        Dim x As Integer = 0
        Dim y As Integer = 0
        Dim size As Size = rect.Size

        If Form2.RadioButton1.Checked = True Then
            ' 下へ: the cut goes below the earlier picture.
            y = h
            size = New Size(Math.Max(w, rect.Width), h + rect.Height)
        ElseIf Form2.RadioButton2.Checked = True Then
            ' 右へ: the cut goes to the right of the earlier picture.
            x = w
            size = New Size(w + rect.Width, Math.Max(h, rect.Height))
        End If

        Dim pic As New Bitmap(size.Width, size.Height)
        Using gra As Graphics = Graphics.FromImage(pic)
            If x + y > 0 Then
                gra.DrawImage(Form2.PictureBox1.Image, 0, 0, w, h)
            End If
            gra.DrawImage(PictureBox1.Image, New Rectangle(x, y, rect.Width, rect.Height), rect, GraphicsUnit.Pixel)
        End Using

        Form2.PictureBox1.Image = pic
        Form2.Button3.Text = "追加取得"
        Form2.Opacity = 1
        ' Closed, not hidden: under Mono a hidden form is not maximized again by the next capture,
        ' so each capture makes Form1 anew.
        Me.Close()

    End Sub
End Class
