' Shows a notice text and the program version, then keeps the OK button disabled while a timer
' counts down, with the remaining count as its caption. When the count reaches zero, the button is
' enabled and takes the focus. Clicking it shows the main form and only hides this form.
Namespace BPCOMCheck
Public Class FrmSplashscreen
    Private Zähler As Integer = 10
    Private Sub FrmSplashscreen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Meldung = "Diese Anwendung wird Ihnen kostenlos zur Verfügung gestellt." & vbNewLine
        Meldung += "Allerex Hard- & Software GmbH übernimmt keinerlei Verantwortung für fehlerhafte Bedienung der Software." & vbNewLine & vbNewLine
        Meldung += "Wir entwickeln seit 2001 Schnittstellen zu büro+ - wann entwickeln wir für Sie?"
        lblHinweis.Text = Meldung

        lblVersion.Text = GetProgrammversion(False)
        cmdOK.Enabled = False
        cmdOK.Text = "10"
        ' When running in the IDE, the count starts at 1, so the first tick already ends the wait.
        If IsIde() Then
            Zähler = 1
        Else
            Zähler = 10
        End If
        BringToFront()
        Timer.Start()
    End Sub
    Private Sub LinkLblAllerex_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLblAllerex.LinkClicked
        Webshopadresse_im_Browser_Öffnen("https://www.allerex.example")
    End Sub
    Private Sub Timer_Tick(sender As Object, e As EventArgs) Handles Timer.Tick
        Zähler -= 1
        cmdOK.Text = Zähler.ToString
        ' The check is for exactly zero, and the timer stops here, so the count never goes
        ' negative.
        If Zähler = 0 Then
            cmdOK.Enabled = True
            cmdOK.Text = "OK"
            cmdOK.Focus()
            Timer.Stop()
        End If
    End Sub

    Private Sub CmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        FrmHauptform.Show()
        FrmHauptform.BringToFront()
        Hide()
    End Sub
End Class
End Namespace
