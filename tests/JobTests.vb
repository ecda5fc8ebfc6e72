' The jobs as the program joins them: Form2's Start opens Form1, Form1 captures the screen,
' its Finish opens Form3, which builds the document through the stand-ins of stubs/.
Public Class JobTests

    ''' <summary>
    ''' My.Forms keeps one default instance per form; setting it to Nothing disposes it, and the
    ''' next read builds a fresh form, so each job starts anew.
    ''' </summary>
    Private Shared ReadOnly Forms As WindowsApplication1.My.MyProject.MyForms = WindowsApplication1.My.MyProject.Forms

    ''' <summary>
    ''' A GUID-named folder under the temp path, so runs do not share files.
    ''' </summary>
    Private Shared Function NewFolder() As String
        NewFolder = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString())
        IO.Directory.CreateDirectory(NewFolder)
    End Function

    <Fact>
    Public Sub TheProgramOpensTheTestCaseWindowFirst()
        Dim application As Object = WindowsApplication1.My.MyProject.Application
        Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        ' OnCreateMainForm is not public, so reflection calls it; it sets MainForm without
        ' starting the message loop.
        application.GetType().GetMethod("OnCreateMainForm", flags).Invoke(application, Nothing)
        Assert.Same(Forms.Form2, application.GetType().GetProperty("MainForm", flags).GetValue(application))
    End Sub

    <Fact>
    Public Sub AnEmptyNameIsRejected()
        Forms.Form1 = Nothing
        Forms.Form2.Show()
        Forms.Form2.TextBox1.Text = ""
        Dim rejected As Boolean
        ' An empty name should block in a modal window, and this timer ticks inside that window's
        ' loop, then closes it; if nothing blocks, PerformClick returns first, the timer is
        ' disposed unticked and rejected stays False.
        Dim closer As New Timer With {.Interval = 200, .Enabled = True}
        AddHandler closer.Tick, Sub()
                                    rejected = True
                                    Form.ActiveForm.Close()
                                End Sub
        Forms.Form2.Button1.PerformClick()
        closer.Dispose()

        Assert.True(rejected)
        Assert.Empty(Application.OpenForms.OfType(Of WindowsApplication1.Form1)())
    End Sub

    <Fact>
    Public Sub StartOpensForm1AndCapturesNumberedScreens()
        ' Form1 builds its folder from CurDir, so each run starts in a fresh directory.
        ChDir(NewFolder())
        Forms.Form1 = Nothing
        Forms.Form2.Show()
        Forms.Form2.TextBox1.Text = "Login"
        Forms.Form2.Button1.PerformClick()

        Assert.True(Forms.Form1.Visible)
        Assert.Equal(IO.Path.Combine(CurDir(), "Login"), Forms.Form1.stestCaseName)
        Forms.Form1.Button1.PerformClick()
        Forms.Form1.Button1.PerformClick()
        For Each picture In {"1.png", "2.png"}
            Using image As Image = Image.FromFile(IO.Path.Combine(CurDir(), "Login", picture))
                Assert.Equal(Screen.PrimaryScreen.Bounds.Size, image.Size)
                Assert.Equal(Imaging.ImageFormat.Png, image.RawFormat)
            End Using
        Next

        ' Started again, the test case's folder is used as it is.
        Forms.Form1 = Nothing
        ' The new Form1 keeps the existing Login folder and its files, and its own count restarts
        ' at zero.
        Forms.Form2.Button1.PerformClick()
        Assert.True(Forms.Form1.Visible)
        Assert.True(IO.File.Exists(IO.Path.Combine(CurDir(), "Login", "2.png")))
    End Sub

    <Fact>
    Public Sub FinishPutsThePicturesInOrderIntoTheDocument()
        Dim folder As String = NewFolder()
        Dim pictures As New List(Of String)
        For Each n In {1, 3}
            Using picture As New Bitmap(n * 10, 10)
                picture.Save(IO.Path.Combine(folder, n & ".png"), Imaging.ImageFormat.Png)
            End Using
            pictures.Add(BitConverter.ToString(IO.File.ReadAllBytes(IO.Path.Combine(folder, n & ".png"))).Replace("-", ""))
        Next
        ' A note beside the pictures is no picture.
        IO.File.WriteAllText(IO.Path.Combine(folder, "notes.txt"), "Steps")

        Finish(folder)
        Assert.Equal(99, Forms.Form3.ProgressBar1.Value)
        Dim document As String = IO.File.ReadAllText(folder & ".doc")
        Assert.StartsWith("{\rtf1", document)
        ' Picture 1 must come before picture 3: with 1 at index 40 and 3 at 900, the allowed range
        ' is 0 to 899.
        Assert.InRange(document.IndexOf(pictures(0)), 0, document.IndexOf(pictures(1)) - 1)

        ' Without its folder the form shows the failure, not completion.
        Finish(folder & "-missing")
        Assert.Equal(95, Forms.Form3.ProgressBar1.Value)
        Assert.DoesNotContain("Please Wait", Forms.Form3.Label1.Text)
    End Sub

    ' Finish as Form1 calls it: Form3's Activated builds the document, the progress bar then above 91.
    Private Shared Sub Finish(folder As String)
        Forms.Form3 = Nothing
        Forms.Form1.stestCaseName = folder
        Forms.Form3.Show()
        Dim waited As Stopwatch = Stopwatch.StartNew()
        ' Form3 works after Activated, so messages are pumped until the bar leaves 91, for 20
        ' seconds at most.
        Do While Forms.Form3.ProgressBar1.Value = 91 AndAlso waited.ElapsedMilliseconds < 20000
            Application.DoEvents()
        Loop
    End Sub
End Class
