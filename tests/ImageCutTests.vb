Imports System.Diagnostics
Imports System.Drawing
Imports System.IO
Imports System.Linq
Imports System.Reflection
Imports System.Windows.Forms
Imports ImageCut_telnerex.My
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The tests work on the forms' default instances and on the process's current directory, both of
''' which are shared, so the assembly attribute above runs the tests one at a time.
''' </summary>
Public Class ImageCutTests

    ' The default instances that Module1 and the forms use.
    Private Shared ReadOnly Property Form2 As Form2
        Get
            ' After Run sets a default instance to Nothing, the next read here creates a new form,
            ' so each test starts with fresh forms.
            Return MyProject.Forms.Form2
        End Get
    End Property

    Private Shared ReadOnly Property Form1 As Form1
        Get
            Return MyProject.Forms.Form1
        End Get
    End Property

    ' Runs a test in a current folder of its own, with Form2 shown if asked; under Mono the
    ' program's files land beside that folder, in root, named "w\telnerex_…" (see README).
    Private Shared Sub Run(ByVal body As Action(Of String), Optional ByVal show As Boolean = True)
        ' Root holds only the "w" folder at first, so any file that turns up directly in root was
        ' written by the code under test.
        Dim root As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(Path.Combine(root, "w"))
        Environment.CurrentDirectory = Path.Combine(root, "w")
        ' Reading Form2 creates the form before it is shown. RunProgram passes False because there
        ' the program runs in another process, and this Form2 only supplies control positions.
        Form2.Visible = show
        Try
            body(root)
        Finally
            ' Setting a My.Forms default instance to Nothing disposes it. The next test then
            ' cannot see this test's pictures, captions or checked modes.
            MyProject.Forms.Form1 = Nothing
            MyProject.Forms.Form2 = Nothing
            Directory.Delete(root, True)
        End Try
    End Sub

    ' Clicks the button, closes the message box that it opens and returns the box's text.
    Private Shared Function MessageOf(ByVal button As Button) As String
        ' The lambda fills this variable from the timer tick while PerformClick is still blocked
        ' on the modal box.
        Dim text As String = Nothing
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick,
                Sub()
                    ' The message box is the most recently opened form. Its text is read through
                    ' the private field "msgbox_text", because it has no public property for it.
                    Dim box As Form = Application.OpenForms.Cast(Of Form).Last()
                    text = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)
                    box.Close()
                End Sub
            timer.Start()
            ' This call returns only after the tick closes the box. Without the timer the test
            ' would hang.
            button.PerformClick()
        End Using
        Return text
    End Function

    ' Drags from (x1, y1) to (x2, y2) on Form1's shot and returns the shot.
    Private Shared Function Drag(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer) As Bitmap
        ' Drag expects Form1 to be open already, so it only makes sense right after Button3 has
        ' shown Form1.
        Dim box As PictureBox = Form1.PictureBox1
        ' The shot is taken before the events fire, because MouseUp closes Form1 and replaces
        ' Form2's picture.
        Dim shot As Bitmap = box.Image
        For Each e As String In {"Down", "Move", "Up"}
            ' Down gets the start point, while Move and Up get the end point. Form1's MouseUp runs
            ' MouseMove again, so the cut rectangle comes from these two points alone.
            Dim args As New MouseEventArgs(MouseButtons.Left, 1, If(e = "Down", x1, x2), If(e = "Down", y1, y2), 0)
            ' OnMouseDown, OnMouseMove and OnMouseUp are protected on Control. Invoking them
            ' raises the events that Form1 handles with Handles.
            GetType(Control).GetMethod("OnMouse" & e, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, {args})
        Next
        Return shot
    End Function

    ' Presses 画面取得, drags on the shot and returns the shot.
    Private Shared Function Capture(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer) As Bitmap
        Form2.Button3.PerformClick()
        Return Drag(x1, y1, x2, y2)
    End Function

    ' Asserts that the part of picture at (x, y) holds the pixels of rect in shot.
    Private Shared Sub AssertPart(ByVal picture As Bitmap, ByVal x As Integer, ByVal y As Integer, ByVal shot As Bitmap, ByVal rect As Rectangle)
        ' Pixels are compared one by one, so a 40 by 30 rect makes 1200 GetPixel comparisons.
        For i As Integer = 0 To rect.Width - 1
            For j As Integer = 0 To rect.Height - 1
                Assert.Equal(shot.GetPixel(rect.X + i, rect.Y + j), picture.GetPixel(x + i, y + j))
            Next
        Next
    End Sub

    <Fact>
    Public Sub EachModeLocksTheOthersAndResetFreesThemAndClears()
        Run(Sub(root)
                Dim modes() As RadioButton = {Form2.RadioButton1, Form2.RadioButton2, Form2.RadioButton3}
                For Each chosen As RadioButton In modes
                    chosen.Checked = True
                    ' Checking one mode disables the other two.
                    Assert.All(modes, Sub(m) Assert.Equal(m Is chosen, m.Enabled))
                    ' Button5 is expected to delete this empty file. Under Mono the backslash name
                    ' puts it in root, where the root check below looks for it.
                    File.WriteAllText(Environment.CurrentDirectory & "\telnerex_Cursor.jpg", "")
                    Form2.PictureBox1.Image = New Bitmap(1, 1)
                    Form2.PictureBox2.Image = New Bitmap(1, 1)
                    Form2.PictureBox3.Image = New Bitmap(1, 1)
                    ' The caption is set to the post-capture text so the test can see Button5 put
                    ' back "画面取得".
                    Form2.Button3.Text = "追加取得"
                    Form2.Button5.PerformClick()
                    Assert.All(modes, Sub(m) Assert.True(m.Enabled And Not m.Checked))
                    Assert.Null(Form2.PictureBox1.Image)
                    Assert.Null(Form2.PictureBox2.Image)
                    Assert.Null(Form2.PictureBox3.Image)
                    Assert.Empty(Directory.GetFiles(root))
                    Assert.Equal("画面取得", Form2.Button3.Text)
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub CaptureUndoAndCopyWithNothingToActOnShowTheirMessages()
        Run(Sub(root)
                ' With no mode checked, Button3 shows only a message and opens no Form1.
                Assert.Equal("連結方式を選択下さい。", MessageOf(Form2.Button3))
                Assert.Empty(Application.OpenForms.OfType(Of Form1))
                Assert.Equal("元の画像がなかった。", MessageOf(Form2.Button4))
                Assert.Equal("コピー画像がなかった。", MessageOf(Form2.Button1))
            End Sub)
    End Sub

    <Fact>
    Public Sub TwoCapturesBelowJoinAndUndoBringsTheFirstBack()
        Run(Sub(root)
                Form2.RadioButton1.Checked = True
                ' The drag gives a 40 by 30 rect. The labels read 0 and 0, so the result is 40 by
                ' 30, and because x + y is 0 no earlier picture is drawn.
                Dim shot As Bitmap = Capture(10, 20, 50, 50)
                Dim first As Bitmap = Form2.PictureBox1.Image
                Assert.Equal(New Size(40, 30), first.Size)
                AssertPart(first, 0, 0, shot, New Rectangle(10, 20, 40, 30))
                Assert.Equal(1.0, Form2.Opacity)
                Assert.Empty(Application.OpenForms.OfType(Of Form1))
                Assert.Equal("追加取得", Form2.Button3.Text)

                ' The second press writes the earlier picture to a file whose name has 14 digits.
                Form2.Button3.PerformClick()
                Assert.Matches("^w\\telnerex_\d{14}\.jpg$", Path.GetFileName(Directory.GetFiles(root, "*_2*").Single()))
                Assert.Equal(New Size(40, 50), Image.FromFile(Environment.CurrentDirectory & "\telnerex_Cursor.jpg").Size)
                Assert.NotEqual(Cursors.Cross, Form1.Cursor)
                ' Dragged up and to the left this time.
                shot = Drag(100, 90, 40, 70)
                Dim joined As Bitmap = Form2.PictureBox1.Image
                ' Dragging from (100, 90) to (40, 70) normalizes to a rect at (40, 70) of 60 by
                ' 20. Below mode with h 30 and w 40 puts it at y 30, giving max(40, 60) by 30 +
                ' 20, which is 60 by 50.
                Assert.Equal(New Size(60, 50), joined.Size)
                AssertPart(joined, 0, 0, first, New Rectangle(0, 0, 40, 30))
                AssertPart(joined, 0, 30, shot, New Rectangle(40, 70, 60, 20))

                Form2.Button4.PerformClick()
                ' Undo returns the same Bitmap object, not a copy of it.
                Assert.Same(first, Form2.PictureBox1.Image)
            End Sub)
    End Sub

    <Fact>
    Public Sub RightJoinsTheCutAtTheRightOfTheEarlierPicture()
        Run(Sub(root)
                Form2.RadioButton2.Checked = True
                Capture(10, 20, 50, 80)
                Dim first As Bitmap = Form2.PictureBox1.Image
                Dim shot As Bitmap = Capture(200, 100, 230, 120)
                Dim joined As Bitmap = Form2.PictureBox1.Image
                ' The first cut is 40 by 60 and the second is 30 by 20. Right mode places the
                ' second at x 40, giving 40 + 30 by max(60, 20), which is 70 by 60.
                Assert.Equal(New Size(70, 60), joined.Size)
                AssertPart(joined, 0, 0, first, New Rectangle(0, 0, 40, 60))
                AssertPart(joined, 40, 0, shot, New Rectangle(200, 100, 30, 20))
            End Sub)
    End Sub

    <Fact>
    Public Sub NoneKeepsTheCutAlone()
        Run(Sub(root)
                Form2.RadioButton3.Checked = True
                Capture(10, 20, 50, 80)
                Dim shot As Bitmap = Capture(200, 100, 230, 120)
                ' When neither of the first two modes is checked, x and y stay 0 and the size is
                ' the rect's own. The earlier picture is skipped, leaving only the 30 by 20 cut.
                Assert.Equal(New Size(30, 20), Form2.PictureBox1.Image.Size)
                AssertPart(Form2.PictureBox1.Image, 0, 0, shot, New Rectangle(200, 100, 30, 20))
            End Sub)
    End Sub

    <Fact>
    Public Sub AReleaseWithoutADragCutsNothing()
        Run(Sub(root)
                Form2.RadioButton1.Checked = True
                ' A drag with zero width exits MouseUp early, so Form1 stays open and Form2 keeps
                ' the opacity 0 that Button3 left.
                Capture(30, 40, 30, 90)
                Assert.True(Form1.Visible)
                Assert.Null(Form2.PictureBox1.Image)
                Assert.Equal(0.0, Form2.Opacity)
            End Sub)
    End Sub

    ' Runs the built program in a process of its own, in a folder of its own that holds a strip,
    ' clicks the controls as a user would, with a drag on Form1 after 画面取得, and asserts that
    ' the program ends with the strip deleted.
    Private Shared Sub RunProgram(ByVal ParamArray controls() As Control)
        Run(Sub(root)
                File.WriteAllText(Environment.CurrentDirectory & "\telnerex_Cursor.jpg", "")
                ' The program's working directory is "w", so under Mono its files land in root
                ' beside it.
                Dim program As Process = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ImageCuttelnerex.exe") & """") With {.UseShellExecute = False, .WorkingDirectory = Environment.CurrentDirectory})
                Dim window As String = " search --sync --onlyvisible --name "
                Dim steps As String = window & "^ImageCut$ windowactivate --sync"
                For Each control As Control In controls
                    ' The position is taken from this process's Form2, which assumes the launched
                    ' program lays out its controls the same way.
                    Dim center As New Point(control.Left + control.Width \ 2, control.Top + control.Height \ 2)
                    ' Controls inside a container are offset by the container's location to give
                    ' Form2 coordinates.
                    If control.Parent IsNot Form2 Then center.Offset(control.Parent.Location)
                    ' Here %1 refers to the first window found by the last search, which is the
                    ' ImageCut window.
                    steps &= " mousemove --window %1 " & center.X & " " & center.Y & " click 1 sleep 1"
                    If control Is Form2.Button3 Then
                        ' After 画面取得 the script waits for Form1 and drags a 100 by 50 rect. It
                        ' then searches for ImageCut again so that %1 refers to Form2 for the next
                        ' clicks.
                        steps &= window & "^Form1$ mousemove 100 100 mousedown 1 mousemove 200 150 mouseup 1 sleep 1" & window & "^ImageCut$"
                    End If
                Next
                Process.Start("xdotool", steps).WaitForExit(30000)
                Dim ended As Boolean = program.WaitForExit(30000)
                ' Killing a program that did not exit keeps it from outliving the test, and the
                ' assertion then fails.
                If Not ended Then program.Kill()
                Assert.True(ended)
                ' An empty root shows that the program deleted the strip written above before it
                ' ended.
                Assert.Empty(Directory.GetFiles(root))
            End Sub, False)
    End Sub

    <Fact>
    Public Sub TheProgramStartsAndExitEndsIt()
        RunProgram(Form2.Button2)
    End Sub

    <Fact>
    Public Sub CopyAfterACutEndsTheProgram()
        ' This test chooses below, captures with a drag, then copies, and the copy is expected to
        ' end the program.
        RunProgram(Form2.RadioButton1, Form2.Button3, Form2.Button1)
    End Sub
End Class
