Imports System.IO

Public Class Dialog2

    ''' <summary>
    ''' Asks for a text file and writes the chosen box of Form1 to it, then closes. Cancelling
    ''' the file dialog writes nothing and leaves this dialog open.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            Dim number As String
            If RadioButton1.Checked Then
                number = Form1.RichTextBox1.Text
            ElseIf RadioButton2.Checked Then
                number = Form1.RichTextBox2.Text
            Else
                number = Form1.RichTextBox3.Text
            End If
            File.WriteAllText(SaveFileDialog1.FileName, number)
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

End Class
