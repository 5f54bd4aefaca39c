Imports BPCOMCheck

''' <summary>
''' The start as a user sees it: the splash with the version, OK after the countdown, the main form
''' with the last saved values, and closing the main form saves them and closes the splash.
''' </summary>
Public Class StartTests
    ''' <summary>
    ''' Per-user registry key from which the main form is expected to load its last field values and
    ''' to which closing it saves them.
    ''' </summary>
    Private Const Schluessel As String = "HKEY_CURRENT_USER\Software\Allerex\BPCOMCheck\"

    <Fact>
    Public Sub Splash_OK_oeffnet_Hauptform_und_Schliessen_speichert()
        ' The values are written before the program starts, so a main form created afterwards must
        ' show them.
        Microsoft.Win32.Registry.SetValue(Schluessel, "BPFIRMENNAME", "Testfirma")
        Microsoft.Win32.Registry.SetValue(Schluessel, "BPANMELDENAME", "Anna")
        Microsoft.Win32.Registry.SetValue(Schluessel, "BPMANDANT", "M1")
        mdlAllgemein.Programmstart()
        Assert.NotNull(mdlAllgemein.Protokoll)
        ' Setting the default instances to Nothing makes My.Forms build fresh forms on next
        ' access, so the splash and main form read the values just written instead of reusing
        ' forms left by earlier tests.
        My.MyProject.Forms.FrmHauptform = Nothing
        My.MyProject.Forms.FrmSplashscreen = Nothing

        Dim splash As FrmSplashscreen = My.MyProject.Forms.FrmSplashscreen
        splash.Show()
        Assert.StartsWith("V: ", splash.lblVersion.Text)
        Assert.False(splash.cmdOK.Enabled)
        ' OK stays disabled until the countdown ends; the loop pumps the message loop so the
        ' countdown can advance, and gives up after 20 seconds.
        Dim Ende As Date = Now.AddSeconds(20)
        While Not splash.cmdOK.Enabled AndAlso Now < Ende
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
        Assert.Equal("OK", splash.cmdOK.Text)

        splash.cmdOK.PerformClick()
        Dim haupt As FrmHauptform = My.MyProject.Forms.FrmHauptform
        Assert.True(haupt.Visible)
        Assert.False(splash.Visible)
        Assert.Equal("Testfirma", haupt.txtBPFirmenname.Text)
        Assert.Equal("Anna", haupt.txtBPAnmeldename.Text)
        Assert.Equal("M1", haupt.txtBPMandant.Text)

        ' Help shows the RTF panel, and moving focus to another field is expected to hide it
        ' again.
        haupt.cmdHilfe.PerformClick()
        Assert.True(haupt.RTFHilfe.Visible)
        Assert.Contains("und Kleinschreibung", haupt.RTFHilfe.Text)
        haupt.txtBPMandant.Focus()
        Assert.False(haupt.RTFHilfe.Visible)

        ' Info shows the same splash instance with OK already enabled, so no second countdown is
        ' waited for.
        haupt.cmdInfo.PerformClick()
        Assert.True(splash.Visible AndAlso splash.cmdOK.Enabled)
        splash.cmdOK.PerformClick()
        Assert.False(splash.Visible)

        haupt.txtBPMandant.Text = "M2"
        ' Closing is expected both to save the changed mandant and to dispose the splash.
        haupt.Close()
        Assert.Equal("M2", Microsoft.Win32.Registry.GetValue(Schluessel, "BPMANDANT", ""))
        Assert.True(splash.IsDisposed)
    End Sub

    <Fact>
    Public Sub Ein_Protokoll_ohne_Datei_ueberspringt_Eintraege_und_mailt_Ausnahmefehler()
        If mdlAllgemein.Protokoll Is Nothing Then mdlAllgemein.Programmstart()
        ' A protocol with an empty file name: with logging switched on, plain and procedure
        ' entries are expected to pass without error.
        Dim OhneDatei As New Protokolldatei("")
        Protokollfunktion = True
        OhneDatei.WriteEntry("Eintrag")
        OhneDatei.WriteEntryProcedure("Eintrag")
        SMTPProtokollParameter.SMTPServer = "localhost"
        ' Port 9 on localhost is not expected to accept mail, so the test expects the failed
        ' mailing to be recorded in the current protocol file; Finally resets the flag so later
        ' errors send no mail.
        SMTPProtokollParameter.SMTPPort = 9
        SMTPProtokollParameter.EmailNotice_Hard_Error = True
        Try
            OhneDatei.WriteErrorEntry("Testfehler")
        Finally
            SMTPProtokollParameter.EmailNotice_Hard_Error = False
        End Try
        Assert.Contains("Ausnahmefehler - Protokoll Emailversand", WerkzeugTests.Protokolltext())
    End Sub
End Class
