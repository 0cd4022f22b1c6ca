Imports System.IO

Public Class ManualURL
    Dim TH As Threading.Thread
    Dim main As MainForm

    Private Sub SkipButton_Click(sender As Object, e As EventArgs) Handles SkipButton.Click
        ' Holds one element that is Nothing, not an empty array, so the count seen downstream is
        ' 1.
        Utilities.PrimaryTokens = New String(0) {}
        Me.Close()
    End Sub

    Private Sub ConfirmButton_Click(sender As Object, e As EventArgs) Handles ConfirmButton.Click
        ' With empty text the dialog stays open and PrimaryTokens keeps its old value.
        If UrlTextBox.Text <> String.Empty Then
            ' One entry per line, so a trailing newline adds an empty last entry ("a" CR LF "b"
            ' CR LF gives 3 entries).
            Utilities.PrimaryTokens = UrlTextBox.Lines
            Me.Close()
        End If
    End Sub

    Private Sub ManualURL_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UrlTextBox.Text = String.Empty
        TitleLabel.Text = IniSettings.ConfigValue107
        SkipButton.Text = IniSettings.ConfigValue108
        ConfirmButton.Text = IniSettings.ConfigValue109
        OpenButton.Text = IniSettings.ConfigValue110
        SaveButton.Text = IniSettings.ConfigValue111
    End Sub

    Private Sub OpenButton_Click(sender As Object, e As EventArgs) Handles OpenButton.Click
        Try
            OpenFileDialog.Reset()

            OpenFileDialog.Title = IniSettings.ConfigValue112
            OpenFileDialog.Multiselect = False
            OpenFileDialog.Filter = "Text File | *.txt"

            OpenFileDialog.ShowDialog()


            ' On cancel FileNames is empty, so this throws and the empty Catch leaves the text
            ' unchanged.
            Dim path As String = OpenFileDialog.FileNames(0)
            Dim str As StreamReader = New StreamReader(path)
            Dim line As String = String.Empty
            Dim out As String = String.Empty
            Do
                line = str.ReadLine()
                If Not line Is Nothing Then
                    ' Every line gets CR LF appended, so the text always ends with a newline.
                    out += line + vbNewLine
                End If
            Loop Until str.EndOfStream
            str.Close()
            UrlTextBox.Text = out
        Catch ex As Exception

        End Try

    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        If UrlTextBox.Text = String.Empty Then
            Exit Sub
        End If

        SaveFileDialog.Title = IniSettings.ConfigValue082
        SaveFileDialog.Filter = "Text File | *.txt"

        If SaveFileDialog.ShowDialog() <> DialogResult.OK Then
            Exit Sub
        End If

        Dim path As String = SaveFileDialog.FileNames(0)

        Dim sw As StreamWriter

        Try
            ' False overwrites a file the user chose to replace.
            sw = New StreamWriter(path, False)
        Catch ex As Exception
            MessageBox.Show(IniSettings.ConfigValue083 + vbNewLine)
            Exit Sub
        End Try

        Try
            sw.Write(UrlTextBox.Text)
        Catch ex As Exception
            MessageBox.Show(IniSettings.ConfigValue084)
        End Try

        If sw IsNot Nothing Then
            sw.Close()
        End If
    End Sub
End Class
