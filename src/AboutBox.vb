''' <summary>
''' A fixed-size dialog that shows the program's name and the version held in My.Settings, closed by
''' its OK button.
''' </summary>
Public Class AboutBox
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblProduct As System.Windows.Forms.Label
    Friend WithEvents OKButton As System.Windows.Forms.Button

    Public Sub New()
        ' The version is read from the settings only once, when the box is built, so an open box
        ' does not show a later change to that setting.
        Me.lblProduct = New Label With {.Location = New Point(12, 20), .Size = New Size(260, 40), .Text = "WiFi Serial Monitor" & vbCrLf & "Version " & My.Settings.Version}
        Me.OKButton = New Button With {.Location = New Point(190, 70), .Size = New Size(80, 26), .Text = "OK"}
        Me.ClientSize = New Size(284, 108)
        Me.Controls.AddRange(New Control() {Me.lblProduct, Me.OKButton})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.Text = "About WiFi Serial Monitor"
    End Sub

    Private Sub OKButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

End Class
