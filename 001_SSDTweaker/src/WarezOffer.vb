''' <summary>
''' Dialog whose OK button opens a PayPal payment page in the browser, then closes with an OK
''' result; Cancel only closes.
''' </summary>
Public Class WarezOffer

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' If Process.Start throws here, DialogResult is never set and Close is skipped.
        ShowBuyNowSpecial()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Sub ShowBuyNowSpecial()
        Dim url As String = "https://www.paypal.com/cgi-bin/webscr?cmd=_s-xclick" + _
        "&" + "hosted_button_id=YOUR_HOSTED_BUTTON_ID"
        ' The URL is handed to the shell, which opens it in the default browser.
        System.Diagnostics.Process.Start(url)
    End Sub

End Class
