Imports System.IO
Imports BPCOMCheck

''' <summary>
''' The tool forms of the main form, run after a passed check against the host stand-in.
''' </summary>
Public Class WerkzeugTests

    ''' <summary>
    ''' Runs a passed check, opens the speed test, fills prefix, start number 0 and count, and
    ''' clicks the button Knopf picks. With Abbrechen, cancel is clicked right after the start.
    ''' Warten then pumps messages until the create button is enabled again, which here marks the
    ''' end of a run or a cancel.
    ''' </summary>
    Private Shared Function Speedtest(ByVal Knopf As Func(Of FrmBPSpeedtest, Button), ByVal Praefix As String, ByVal Anzahl As Integer, Optional ByVal Abbrechen As Boolean = False) As FrmBPSpeedtest
        Pruefen().cmdSpeedtest.PerformClick()
        Dim f As FrmBPSpeedtest = My.MyProject.Forms.FrmBPSpeedtest
        f.TxtArtNrPräfix.Text = Praefix
        f.TxtStartArtNr.Text = "0"
        f.TxtAnzahlDatensätze.Text = Anzahl.ToString
        Knopf(f).PerformClick()
        If Abbrechen Then f.CmdAbbruch.PerformClick()
        Warten(Function() f.CmdArtikelAnlegen.Enabled)
        Return f
    End Function

    <Fact>
    Public Sub Speedtest_legt_an_und_loescht()
        ' Numbers run from prefix plus 0 to prefix plus count minus 1: with 250 they are SPA-0 to
        ' SPA-249, SPA-250 must not exist, and BEZ1 is expected to repeat the number.
        Dim f As FrmBPSpeedtest = Speedtest(Function(x) x.CmdArtikelAnlegen, "SPA-", 250)
        Assert.Contains("250 Artikeldatensätze  angelegt: ", f.TxtAblauf.Text)
        Assert.StartsWith("BPSpeedtest beendet.", f.TxtAblauf.Text)
        Dim Artikel As BpNT.AutoDataSet = Tabelle("Artikel")
        Assert.True(Suchen(Artikel, "Nr", "ARTNR", "SPA-0"))
        Assert.True(Suchen(Artikel, "Nr", "ARTNR", "SPA-249"))
        Assert.Equal("SPA-249", Artikel.Fields("BEZ1").Text)
        Assert.False(Suchen(Artikel, "Nr", "ARTNR", "SPA-250"))

        ' The numbers exist now, so a second run creates nothing and says so.
        f = Speedtest(Function(x) x.CmdArtikelAnlegen, "SPA-", 250)
        Assert.StartsWith("BPSpeedtest beendet." & vbCrLf & "0 Artikeldatensätze  angelegt: ", f.TxtAblauf.Text)

        ' Deleting the same 250 numbers is expected to remove all of them, so SPA-0 is gone
        ' afterwards.
        f = Speedtest(Function(x) x.CmdArtikelLoeschen, "SPA-", 250)
        Assert.Contains("250 Artikeldatensätze  gelöscht: ", f.TxtAblauf.Text)
        Assert.False(Suchen(Tabelle("Artikel"), "Nr", "ARTNR", "SPA-0"))
    End Sub

    <Fact>
    Public Sub Speedtest_anlegen_und_loeschen_hinterlaesst_nichts_und_laesst_sich_abbrechen()
        Pruefen()
        ' Record count taken before the combined run, which must leave it unchanged after creating
        ' and deleting 200 records.
        Dim Vorher As Integer = Tabelle("Artikel").RecordCount
        Dim f As FrmBPSpeedtest = Speedtest(Function(x) x.CmdArtikelAnlegenundLoeschen, "SPB-", 200)
        Assert.Contains("200 Artikeldatensätze  angelegt und gelöscht: ", f.TxtAblauf.Text)
        Assert.Equal(Vorher, Tabelle("Artikel").RecordCount)

        ' 100000 records with an immediate cancel: the report must start with the cancel notice
        ' and the table must have grown by fewer than all of them.
        f = Speedtest(Function(x) x.CmdArtikelAnlegen, "SPC-", 100000, Abbrechen:=True)
        Assert.StartsWith("Abbruch", f.TxtAblauf.Text)
        Assert.True(Tabelle("Artikel").RecordCount < Vorher + 100000)
    End Sub

    <Fact>
    Public Sub Felder_auslesen_schreibt_jedes_Feld_ins_Protokoll()
        Pruefen().cmdAuslesen.PerformClick()
        Dim f As FrmBPAuslesen = My.MyProject.Forms.FrmBPAuslesen
        ' Reading ANSCHRIFTEN for search value 10001 is expected to write each field of the
        ' matching records into the protocol file; Bonn and Köln appear while Mainz does not, so
        ' records outside the search value are left out.
        f.ComboTabelle.Text = "ANSCHRIFTEN"
        f.TxtSuchwert.Text = "10001"
        f.CmdStart.PerformClick()
        Dim Log As String = Protokolltext()
        Assert.Contains("**     ANSCHRIFTEN     **", Log)
        Assert.Contains("T: Ort - Bonn", Log)
        Assert.Contains("T: Ort - Köln", Log)
        Assert.Contains("V: ANSNR - 2", Log)
        Assert.Contains("T: EMail1 - lager@becker.example", Log)
        Assert.DoesNotContain("T: Ort - Mainz", Log)

        f.ComboTabelle.Text = "ARTIKEL"
        f.TxtSuchwert.Text = "X-999"
        ' An unknown article number is expected to open exactly one message box, whose text
        ' Dialoge records.
        Using d As New Dialoge()
            f.CmdStart.PerformClick()
            Assert.Equal({"Der Datensatz: X-999 kann nicht in der Tabelle: ARTIKEL gefunden werden."}, d.Texte)
        End Using
    End Sub

    Friend Shared Function Protokolltext() As String
        ' FileShare.ReadWrite lets the file be read while another handle still has it open for
        ' writing.
        Using Leser As New StreamReader(New FileStream(mdlAllgemein.Protokoll_AktuellerProtokollDateiname, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            Return Leser.ReadToEnd()
        End Using
    End Function

    Private Shared Function Varianten() As FrmChangeVariantenNr
        ' The answer goes into the input box that Sonderfunktion opens; lowercase with a trailing
        ' space is still expected to open the variants form.
        Using d As New Dialoge("varianten ")
            Pruefen().CmdSonderfunktion.PerformClick()
        End Using
        Return My.MyProject.Forms.FrmChangeVariantenNr
    End Function

    <Fact>
    Public Sub Varianten_benennt_die_Variante_in_Parametern_und_Artikeln_um()
        Dim f As FrmChangeVariantenNr = Varianten()
        Assert.Equal({"1 - Farbe", "2 - Größe"}, f.ComboAuspraegung.Items.Cast(Of String))
        Assert.Equal({"30 - rot", "31 - blau"}, f.ComboVariante.Items.Cast(Of String))

        ' Variant 30 is renamed to 35 after Yes; the list is expected in number order, V-100 and
        ' S-100 then hold 35, while V-200 keeps 31 and its second value M.
        f.ComboVariante.SelectedIndex = 0
        f.TxtZielnummer.Text = "35"
        Using d As New Dialoge(DialogResult.Yes)
            f.CmdStart.PerformClick()
        End Using
        Assert.Equal({"31 - blau", "35 - rot"}, f.ComboVariante.Items.Cast(Of String))
        Dim Artikel As BpNT.AutoDataSet = Tabelle("Artikel")
        For Each Nr As String In {"V-100", "S-100"}
            Assert.True(Suchen(Artikel, "Nr", "ARTNR", Nr))
            Assert.Equal("35", Artikel.Fields("ArtAusPVar1").Text)
        Next
        Assert.True(Suchen(Artikel, "Nr", "ARTNR", "V-200"))
        Assert.Equal("31", Artikel.Fields("ArtAusPVar1").Text)
        Assert.Equal("M", Artikel.Fields("ArtAusPVar2").Text)

        ' Number 31 already exists, so the run is expected to stop with a single message.
        f.TxtZielnummer.Text = "31"
        Using d As New Dialoge()
            f.CmdStart.PerformClick()
            Assert.Equal({"Die gewünschte Zielvariante mit der Nummer: 31 ist bereits erhalten - hier wird abgebrochen."}, d.Texte)
        End Using
    End Sub

    <Fact>
    Public Sub Sonderfunktion_kennt_nur_VARIANTEN()
        Using d As New Dialoge("FARBEN")
            Pruefen().CmdSonderfunktion.PerformClick()
            ' Last picks the message that follows the input box.
            Assert.Equal("Das eingegebene Schlüsselwort wurde leider nicht erkannt.", d.Texte.Last)
        End Using
    End Sub

    <Fact>
    Public Sub HTML_nach_RTF_wandelt_das_Quellfeld_jedes_Artikels_mit_pandoc()
        Pruefen().CmdHtml2RTFConvert.PerformClick()
        Dim f As FrmHTML2RTFConvert = My.MyProject.Forms.FrmHTML2RTFConvert
        Assert.Equal({"-----", "BEZ1", "BEZ2", "BEZ3", "INFO", "BESCHR", "MEMO"}, f.ComboHtml2RtfQuellfeld.Items.Cast(Of String))
        ' Pandoc hints stay hidden when the form opens.
        Assert.False(f.LblPandocHinweise.Visible)

        ' The same source and target field is refused with one message.
        f.ComboHtml2RtfQuellfeld.Text = "INFO"
        f.ComboHtml2RtfZielfeld.Text = "INFO"
        Using d As New Dialoge()
            f.CmdStartHTML2RTF.PerformClick()
            Assert.Equal({"Beide Felder sind identisch - das darf nicht sein!"}, d.Texte)
        End Using

        f.ComboHtml2RtfZielfeld.Text = "MEMO"
        ' With MEMO as target, INFO is converted to RTF: the A-100 check looks for the RTF header,
        ' the kept word and a bold control word, and the progress label must read count of count.
        f.CmdStartHTML2RTF.PerformClick()
        Dim Artikel As BpNT.AutoDataSet = Tabelle("Artikel")
        Assert.True(Suchen(Artikel, "Nr", "ARTNR", "A-100"))
        Assert.StartsWith("{\rtf", Artikel.Fields("MEMO").Text)
        Assert.Contains("Verzinkt", Artikel.Fields("MEMO").Text)
        Assert.Contains("\b", Artikel.Fields("MEMO").Text)
        Assert.Contains(Artikel.RecordCount.ToString & " / " & Artikel.RecordCount.ToString & " Artikel", f.LblFortschritt.Text)

        ' Pandoc cannot write into a missing folder; that is a failure, not an empty success.
        Dim Ziel As String = Path.Combine(Path.GetTempPath(), "BPCOMCheck_fehlt", "x.rtf")
        ' Ziel lies in a folder the test does not create, so Pandoc_HTML2RTF is expected to return
        ' a message starting with its own name rather than an empty result.
        Assert.StartsWith("Pandoc_HTML2RTF: Pandoc hat die RTF Datei nicht erstellt", Pandoc_HTML2RTF("<p>x</p>", Path.Combine(Path.GetTempPath(), "BPCOMCheck.html"), Ziel, "C:\temp\pandoc.exe"))
    End Sub
End Class
