' Prepares Form1 as a full-screen overlay that shows a snapshot of the primary screen, then picks
' its cursor. Form1 is minimized before the capture and maximized only afterwards, so the snapshot
' shows what lies beneath it. When Form2.PictureBox3 holds an image, the cursor is built from a
' file stretched into a strip 32 pixels wide or tall, chosen by Form2's radio buttons; otherwise
' it is a crosshair.
Option Explicit On
Imports System
Imports System.Io
Imports System.Media		
Module Module1
	Public Sub Form1_Initial()
		Form1.TopMost=false
		Form1.WindowState=FormWindowState.Minimized
		Form1.PictureBox1.BackColor=Color.Transparent
		Dim pic1 As New Bitmap(Screen.PrimaryScreen.Bounds.Width, Screen.PrimaryScreen.Bounds.Height) 
		Dim g As Graphics = Graphics.FromImage(pic1)
		' Copies the screen from its top-left corner, at full size, into pic1.
		g.CopyFromScreen(New Point(0, 0), New Point(0, 0), pic1.Size) 
		g.Dispose()
		Form1.PictureBox1.image=pic1
		Form1.WindowState=FormWindowState.Maximized
		If Form2.PictureBox3.Image Is Nothing = True Then
			Form1.Cursor=Cursors.Cross 
		Else
			' If neither radio button is checked, the cursor is left unchanged.
			If Form2.RadioButton1.Checked = True Then
				Dim pic_V As New Bitmap(32, Form2.PictureBox3.Image.Height) 
				Dim g_V As Graphics = Graphics.FromImage(pic_V)
				Using img As System.Drawing.Image = System.Drawing.Image.FromFile(Environment.CurrentDirectory +"\telnerex_Cursor.jpg")
					g_V.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
					' The target rectangle is as large as PictureBox3's image, so only its first
					' 32 columns fit in pic_V.
					g_V.DrawImage(img, _ 
					    New System.Drawing.Rectangle(0, 0, Form2.PictureBox3.Image.Width, Form2.PictureBox3.Image.Height), _ 
					    New System.Drawing.Rectangle(0, 0, img.Width, img.Height), _ 
					    System.Drawing.GraphicsUnit.Pixel) 
				End Using
				g_V.Dispose()
				' The icon handle is taken from pic_V before pic_V is disposed.
				Form1.Cursor=New Cursor(pic_V.GetHicon())
				pic_V.Dispose()
			ElseIf Form2.RadioButton2.Checked = True Then		
				Dim pic_H As New Bitmap(Form2.PictureBox3.Image.Width, 32) 
				Dim g_H As Graphics = Graphics.FromImage(pic_H)
				Using img As System.Drawing.Image = System.Drawing.Image.FromFile(Environment.CurrentDirectory +"\telnerex_Cursor.jpg")
					g_H.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
					g_H.DrawImage(img, _ 
					    New System.Drawing.Rectangle(0, 0, Form2.PictureBox3.Image.Width, Form2.PictureBox3.Image.Height), _ 
					    New System.Drawing.Rectangle(0, 0, img.Width, img.Height), _ 
					    System.Drawing.GraphicsUnit.Pixel) 
				End Using
				g_H.Dispose()
				Form1.Cursor=New Cursor(pic_H.GetHicon())
				pic_H.Dispose()
			End If
		End If
	End Sub
End Module
