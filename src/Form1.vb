''' <summary>
''' On load, makes a folder named by Form2's text box in the current directory; each Button1 click
''' saves a primary-screen capture there as the next numbered PNG, and Button2 shows Form3.
''' </summary>
Public Class Form1

    Public stestCaseName As String
    Dim nStep As Integer

    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        stestCaseName = IO.Path.Combine(CurDir(), Form2.TextBox1.Text)
        If Not IO.Directory.Exists(stestCaseName) Then
            MkDir(stestCaseName)
        End If

    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim bounds As Rectangle = Screen.PrimaryScreen.Bounds
        Dim screenShot As New Bitmap(bounds.Width, bounds.Height)
        Dim g As Graphics = Graphics.FromImage(screenShot)
        g.CopyFromScreen(bounds.Location, Point.Empty, bounds.Size)
        g.Dispose()

        ' nStep starts at 0 in each new Form1, so the first capture is 1.png, overwriting any
        ' earlier one.
        nStep = nStep + 1
        screenShot.Save(IO.Path.Combine(stestCaseName, nStep & ".png"), Imaging.ImageFormat.Png)
        screenShot.Dispose()

    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click

        Form3.Show()

    End Sub

End Class
