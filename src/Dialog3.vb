Public Class Dialog3

    ''' <summary>
    ''' Runs Form1's prime check on Num1 and shows its message.
    ''' </summary>
    Private Sub Dialog3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label1.Text = Form1.PNR(Form1.RichTextBox1.Text)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.Close()
    End Sub

End Class
