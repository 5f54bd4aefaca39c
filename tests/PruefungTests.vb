Imports BPCOMCheck

''' <summary>
''' "Prüfen" and "Firmendaten" on the main form against the host stand-in.
''' </summary>
Public Class PruefungTests

    <Fact>
    Public Sub Pruefen_mit_gueltiger_Anmeldung_besteht_alle_Stufen()
        ' Pruefen with its defaults logs in as Admin with the password Geheim1 on mandant 001. The
        ' test expects every stage to pass, so the report ends with the closing marker, turns
        ' green and is copied to the clipboard, and the tool buttons are enabled.
        Dim h As FrmHauptform = Pruefen()
        Assert.EndsWith("***   Alle Prüfungen beendet   ***", h.txtBPPruefung.Text)
        Assert.Contains("Build: 1.7000", h.txtBPPruefung.Text)
        Assert.Contains("* Zugriff auf Artikeltabelle vorhanden (", h.txtBPPruefung.Text)
        Assert.Equal(Color.LightGreen, h.txtBPPruefung.BackColor)
        Assert.Equal(h.txtBPPruefung.Text, Clipboard.GetText())
        Assert.True(h.cmdTabellenundFelder.Enabled AndAlso h.cmdSpeedtest.Enabled AndAlso h.cmdAuslesen.Enabled AndAlso h.CmdHtml2RTFConvert.Enabled)
        Assert.True(h.CmdAdrUmsMail.Visible)
    End Sub

    <Fact>
    Public Sub Falsches_Kennwort_und_der_Lizenzversuch_scheitern()
        ' The password differs from the valid one only in the case of its first letter. The one
        ' queued Yes answers the first dialog the check opens, and the report is then expected to
        ' show a second login failing as well.
        Dim h As FrmHauptform = Pruefen("geheim1", Antworten:={DialogResult.Yes})
        Assert.Contains("* Die Anmeldung ist ungültig", h.txtBPPruefung.Text)
        Assert.Contains("Anmeldename oder Kennwort sind falsch.", h.txtBPPruefung.Text)
        Assert.Contains("* Auch die zweite Anmeldung hat nicht funktioniert", h.txtBPPruefung.Text)
        Assert.DoesNotContain("Alle Prüfungen beendet", h.txtBPPruefung.Text)
        Assert.Equal(Color.LightPink, h.txtBPPruefung.BackColor)
        Assert.False(h.cmdTabellenundFelder.Enabled)
        ' The failed check is expected to leave bpnextklein.BPapp at Nothing.
        Assert.Null(bpnextklein.BPapp)
    End Sub

    <Fact>
    Public Sub Firmendaten_holt_den_Firmennamen_vom_Host()
        Dim h As FrmHauptform = Pruefen()
        ' The field is emptied first, so the assertion proves that the name came back from the
        ' host rather than staying from Pruefen; the click is also expected to lock the field.
        h.txtBPFirmenname.Text = ""
        h.cmdFirmendaten.PerformClick()
        Assert.Equal(Firma, h.txtBPFirmenname.Text)
        Assert.False(h.txtBPFirmenname.Enabled)
    End Sub
End Class

''' <summary>
''' The stages that end the check early, each with the report's reason.
''' </summary>
Public Class PruefungsabbruchTests
    ''' <summary>
    ''' The check reads the Status value under this service key, and these tests write it directly
    ''' to steer that stage; because test parallelization is disabled for the assembly, no other
    ''' test sees the changed value mid-run.
    ''' </summary>
    Private Const Dienst As String = "HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\DCOMLAUNCH"

    <Fact>
    Public Sub Gestoppter_DCOM_Dienst_beendet_die_Pruefung()
        ' Status 1 is expected to stop the check at the COM stage; Finally writes 4 back even when
        ' an assertion fails, so the next test does not start with this value.
        Microsoft.Win32.Registry.SetValue(Dienst, "Status", 1)
        Try
            Dim h As FrmHauptform = Pruefen()
            Assert.EndsWith("die COM Verbindung kann nicht funktionieren - keine weitere Prüfung.", h.txtBPPruefung.Text)
            Assert.Equal(Color.LightPink, h.txtBPPruefung.BackColor)
        Finally
            Microsoft.Win32.Registry.SetValue(Dienst, "Status", 4)
        End Try
    End Sub

    <Fact>
    Public Sub Unbekannter_Mandant_beendet_die_Pruefung_nach_der_Anmeldung()
        ' Mandant 999 is unknown: the user login is expected to succeed, the mandant login to
        ' fail, and the tools that follow it to stay disabled.
        Dim h As FrmHauptform = Pruefen(Mandant:="999")
        Assert.Contains("* Die Anmeldung an büro+ mit den Benutzerdaten hat funktioniert.", h.txtBPPruefung.Text)
        Assert.Contains("* Die Anmeldung an den Mandanten ist ungültig.", h.txtBPPruefung.Text)
        Assert.False(h.cmdSpeedtest.Enabled)
    End Sub
End Class
