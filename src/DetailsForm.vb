''' <summary>
''' Shows the details of a download list row, as its record gives them (GetDetails).
''' </summary>
Public Class DetailsForm

    Private Sub DetailsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = IniSettings.ConfigValue153
    End Sub

End Class
