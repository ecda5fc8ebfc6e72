Public Class Form3

    ''' <summary>
    ''' Activated fires on every activation, so the document is built and saved again each time.
    ''' </summary>
    Private Sub Form3_Activated(sender As System.Object, e As System.EventArgs) Handles MyBase.Activated
        ' Any failure, such as a missing folder or Word, is skipped and the remaining steps still
        ' run; the form then shows the failure in place of completion.
        On Error Resume Next
        Dim WordApp As Object
        Dim objTargetDoc As Object
        Dim objTargetSelection As Object
        Dim objPictureRange As Object
        Dim objTargetInlineShapes As Object

        WordApp = CreateObject("Word.Application")
        objTargetDoc = WordApp.Documents.Add
        objTargetSelection = WordApp.Selection
        objPictureRange = objTargetDoc.Range()
        objTargetInlineShapes = objTargetSelection.inlineShapes
        Dim p, cm As Long
        p = 0
        cm = 1
        Me.ProgressBar1.Value = 95
        Me.ProgressBar1.Refresh()


        Dim Fso, F, fc

        'Creating FileSytemObjekt
        Fso = CreateObject("Scripting.FileSystemObject")
        F = Fso.GetFolder(Form1.stestCaseName)

        ' Reading File in Root
        fc = F.Files

        Dim nImages, i, k As Object
        nImages = fc.Count()
        For Each objFile In fc
            If Not objFile.Name Like "[1-9]*.png" Or objFile.Name Like "*[!0-9]*.png" Then nImages = nImages - 1
        Next
        i = 1
        k = 1
        ' Only the numbered pictures count toward nImages; k tries 1.png, 2.png and so on until
        ' nImages pictures are added. With only 1.png and 3.png, k stops after 3.
        Do While i <= nImages


            If System.IO.File.Exists(Form1.stestCaseName & "\" & k & ".png") = True Then
                objTargetInlineShapes.AddPicture(Form1.stestCaseName & "\" & k & ".png")
                objTargetSelection.InsertParagraphAfter()
                objTargetSelection.Move()
                objTargetSelection.InsertParagraphAfter()
                objTargetSelection.Move()

                i = i + 1
            End If
            k = k + 1

        Loop

        Dim strText() As String


        strText = Split(Form1.stestCaseName, "\")

        ' The document is saved beside the folder: C:\Tests\Login gives C:\Tests\Login.doc.
        objTargetDoc.SaveAs(Form1.stestCaseName & ".doc")

        objTargetDoc.close()
        WordApp.Quit()
        If Err.Number = 0 Then
            Me.ProgressBar1.Value = 99
        Else
            Me.Label1.Text = "Creation Of Test Case Failed !!"
        End If
        Me.ProgressBar1.Refresh()


        F = Nothing
        Fso = Nothing
        objTargetInlineShapes = Nothing
        objPictureRange = Nothing
        objTargetSelection = Nothing
        objTargetDoc = Nothing
        WordApp = Nothing
        On Error GoTo 0

    End Sub

    Private Sub Form3_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.ProgressBar1.Value = 91
        Me.ProgressBar1.Refresh()

    End Sub
End Class
