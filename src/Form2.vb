' Lets the user cut an edge strip from the image shown in PictureBox1, then hands control to
' Form1. Button3 saves a timestamped JPEG copy, keeps the image in PictureBox2, and copies the
' bottom or right 50-pixel strip into PictureBox3. That strip is also written to
' telnerex_Cursor.jpg in the current directory. Choosing one radio button disables the other two
' until Button5 resets the form; Button4 restores the kept image. Buttons 1 and 2 delete the strip
' file and end the process with End.
Imports System.Drawing.Imaging
Imports System.IO
Public Class Form2

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' The clipboard copy is skipped and the program keeps running when no image is loaded.
        If PictureBox1.Image Is Nothing Then
            MsgBox("コピー画像がなかった。")
            Exit Sub
        End If

        Clipboard.SetImage(PictureBox1.Image)

        File.Delete(Environment.CurrentDirectory & "\telnerex_Cursor.jpg")

        End

    End Sub

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.WindowState = FormWindowState.Maximized

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        File.Delete(Environment.CurrentDirectory & "\telnerex_Cursor.jpg")

        End

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        ' A choice is required before anything is saved or Form1 is shown.
        If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False Then
            MsgBox("連結方式を選択下さい。")
            Exit Sub
        Else
            If PictureBox1.Image Is Nothing Then
                ' With no image, the labels are set to 0, no file is written, and PictureBox2 is
                ' cleared by the assignment below.
                Label1.Text = 0
                Label2.Text = 0
            Else
                ' The labels hold height and width as text, which are parsed back into h and w
                ' below.
                Label1.Text = PictureBox1.Image.Height
                Label2.Text = PictureBox1.Image.Width

                PictureBox1.Image.Save(Environment.CurrentDirectory & "\telnerex_" & Date.Now.ToString("yyyyMMddHHmmss") & ".jpg", ImageFormat.Jpeg)

                ' The copy gives DrawImage a source bitmap that is separate from the control's own
                ' image.
                Dim bmp As New Bitmap(PictureBox1.Image)
                Dim gra As Graphics
                Dim h As Integer = Integer.Parse(Label1.Text)
                Dim w As Integer = Integer.Parse(Label2.Text)

                If RadioButton1.Checked = True Then
                    ' The 50-pixel strip along the bottom edge: for a 800×600 image this is
                    ' Rectangle(0, 550, 800, 50).
                    Dim rect As New Rectangle(0, 0 + h - 50, w, 50)

                    With PictureBox3
                        .Image = New Bitmap(w, 50)
                        .SizeMode = PictureBoxSizeMode.AutoSize
                        gra = Graphics.FromImage(.Image)
                    End With

                    ' Draws the source region at (0, 0) of the new bitmap, so the strip fills
                    ' PictureBox3 exactly.
                    gra.DrawImage(bmp, 0, 0, rect, GraphicsUnit.Pixel)
                    PictureBox3.Image.Save(Environment.CurrentDirectory & "\telnerex_Cursor.jpg", ImageFormat.Jpeg)

                    bmp.Dispose()
                    gra.Dispose()
                ElseIf RadioButton2.Checked = True Then
                    ' The 50-pixel strip along the right edge: for a 800×600 image this is
                    ' Rectangle(750, 0, 50, 600).
                    Dim rect As New Rectangle(0 + w - 50, 0, 50, h)

                    With PictureBox3
                        .Image = New Bitmap(50, h)
                        .SizeMode = PictureBoxSizeMode.AutoSize
                        gra = Graphics.FromImage(.Image)
                    End With

                    gra.DrawImage(bmp, 0, 0, rect, GraphicsUnit.Pixel)
                    PictureBox3.Image.Save(Environment.CurrentDirectory & "\telnerex_Cursor.jpg", ImageFormat.Jpeg)

                    bmp.Dispose()
                    gra.Dispose()
                Else
                    bmp.Dispose()
                End If

            End If

            ' PictureBox2 now refers to the same Image object, which Button4 uses to restore
            ' PictureBox1.
            PictureBox2.Image = PictureBox1.Image
            ' A zero opacity leaves this form open but invisible while Form1 is shown.
            Me.Opacity = 0
            Form1_Initial()
            My.Forms.Form1.Show()

        End If

    End Sub

    Private Sub PictureBox1_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        With Me.PointToClient(Cursor.Position)
            Label3.Text = .X & ", " & .Y
        End With


    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        If PictureBox2.Image Is Nothing Then
            MsgBox("元の画像がなかった。")
            Exit Sub
        End If

        PictureBox1.Image = PictureBox2.Image

    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged

        ' Only a checked box disables the others; clearing them here never enables them again, so
        ' Button5 does that.
        If RadioButton1.Checked = True Then
            RadioButton2.Enabled = False
            RadioButton3.Enabled = False
        End If

    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged

        If RadioButton2.Checked = True Then
            RadioButton1.Enabled = False
            RadioButton3.Enabled = False
        End If


    End Sub

    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged

        If RadioButton3.Checked = True Then
            RadioButton2.Enabled = False
            RadioButton1.Enabled = False
        End If


    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        RadioButton1.Checked = False
        RadioButton2.Checked = False
        RadioButton3.Checked = False
        RadioButton1.Enabled = True
        RadioButton2.Enabled = True
        RadioButton3.Enabled = True

        PictureBox1.Image = Nothing
        PictureBox2.Image = Nothing
        PictureBox3.Image = Nothing


        ' Clears the strip file that Button3 writes, so a new run starts without it.
        File.Delete(Environment.CurrentDirectory & "\telnerex_Cursor.jpg")

        Button3.Text = "画面取得"

    End Sub
End Class
