Imports System.IO

Public Class Dialog5

    ''' <summary>
    ''' Opens a picture file and selects the file choice.
    ''' </summary>
    Private Sub Browse_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Browse_Button.Click
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            TextBox1.Text = OpenFileDialog1.FileName
            RadioButton3.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Selects the built-in choice when a picture is picked in the list.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        RadioButton2.Checked = True
    End Sub

    ''' <summary>
    ''' Applies the choice to Form1 as Form1_Load does (built-ins tile, a file stretches, none
    ''' clears) and writes Pro.txt in the layout Form1_Load reads: line 2 the kind (0 none, 1
    ''' built-in, 2 file), line 3 the built-in's number 1-8, line 4 the file's path.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim below As String() = {"", "0", "0", "0"}
        If RadioButton2.Checked And ComboBox1.SelectedIndex >= 0 Then
            Dim pictures As Image() = {My.Resources.confectionary, My.Resources.food, My.Resources.old_mathematics__2X, My.Resources.paisley,
                                       My.Resources.pink_rice, My.Resources.restaurant, My.Resources.skulls, My.Resources.upfeathers}
            Form1.BackgroundImage = pictures(ComboBox1.SelectedIndex)
            Form1.BackgroundImageLayout = ImageLayout.Tile
            below(1) = "1"
            below(2) = CStr(ComboBox1.SelectedIndex + 1)
        ElseIf RadioButton3.Checked And File.Exists(TextBox1.Text) Then
            Form1.BackgroundImage = Image.FromFile(TextBox1.Text)
            Form1.BackgroundImageLayout = ImageLayout.Stretch
            below(1) = "2"
            below(3) = TextBox1.Text
        Else
            Form1.BackgroundImage = Nothing
        End If
        File.WriteAllLines(My.Application.Info.DirectoryPath & "\Pro.txt", below)
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

End Class
