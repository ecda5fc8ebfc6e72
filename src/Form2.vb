''' <summary>
''' Checks that a test case name was typed in TextBox1 before showing Form1; an empty box gives a
''' message and nothing opens.
''' </summary>
Public Class Form2

    Private Sub TextBox1_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub

    Private Sub Form2_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click

        ' Only an exactly empty box is rejected, so a name of spaces still passes.
        If TextBox1.Text = "" Then
            MsgBox("Test Case Name Cannot Be Empty !!")


        Else

            Form1.Show()
        End If

    End Sub


End Class
