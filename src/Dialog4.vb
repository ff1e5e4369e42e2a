Imports System.IO

Public Class Dialog4

    ''' <summary>
    ''' Asks for a text file and puts its number, trimmed, into Num1 or Num2 of Form1, then
    ''' closes. The operations' own input checks judge it as they judge typed text.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Dim number As String = File.ReadAllText(OpenFileDialog1.FileName).Trim()
            If RadioButton1.Checked Then
                Form1.RichTextBox1.Text = number
            Else
                Form1.RichTextBox2.Text = number
            End If
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

End Class
