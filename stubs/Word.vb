' Stand-in for Word.Application, which is not on this machine: only what Form3 calls.
' CreateObject finds it by its ProgId in the program's folder. A document is RTF, which Word and
' LibreOffice open: each picture embedded as PNG, in the order it was added, and a paragraph
' for each InsertParagraphAfter. The selection always stands at the document's end.
Namespace Word

    <System.Runtime.InteropServices.ProgId("Word.Application")> _
    Public Class Application
        Public Documents As New Documents

        Public ReadOnly Property Selection As Selection
            Get
                Return Documents.Selection
            End Get
        End Property

        Public Sub Quit()
        End Sub
    End Class

    Public Class Documents
        Public Selection As Selection

        Public Function Add() As Document
            Dim doc As New Document
            Selection = New Selection With {.Body = doc.Body}
            Return doc
        End Function
    End Class

    Public Class Document
        Friend Body As New Text.StringBuilder

        ' The whole document.
        Public Function Range() As Document
            Return Me
        End Function

        Public Sub SaveAs(file As String)
            IO.File.WriteAllText(file, "{\rtf1 " & Body.ToString() & "}")
        End Sub

        Public Sub Close()
        End Sub
    End Class

    Public Class Selection
        Friend Body As Text.StringBuilder

        Public ReadOnly Property InlineShapes As InlineShapes
            Get
                Return New InlineShapes With {.Body = Body}
            End Get
        End Property

        Public Sub InsertParagraphAfter()
            Body.Append("\par ")
        End Sub

        Public Sub Move()
        End Sub
    End Class

    Public Class InlineShapes
        Friend Body As Text.StringBuilder

        Public Sub AddPicture(file As String)
            Dim png As Byte() = IO.File.ReadAllBytes(file)
            ' The PNG header holds the width and height; a picture wider than the text (6.5 inches,
            ' 9360 twips) is fitted to it, as Word does.
            Dim width As Integer = png(18) * 256 + png(19), height As Integer = png(22) * 256 + png(23)
            Dim twips As Integer = Math.Min(9360, width * 15)
            Body.Append("{\pict\pngblip\picwgoal" & twips & "\pichgoal" & twips * height \ width & " " &
                        BitConverter.ToString(png).Replace("-", "") & "}")
        End Sub
    End Class
End Namespace
