Imports System.IO
Imports BPCOMCheck

''' <summary>
''' "Tabellen und Felder" and "Adressen, Umsatz, Mail" on the host stand-in.
''' </summary>
Public Class DatenformTests

    ''' <summary>
    ''' Opens the table form through the main form's button and selects the table by its combo
    ''' entry, whose text is the table name, " - " and its caption; First throws when no entry
    ''' starts with that name.
    ''' </summary>
    Private Shared Function TabellenUndFelder(ByVal Tabelle As String) As FrmTabellenundFelder
        Pruefen().cmdTabellenundFelder.PerformClick()
        Dim f As FrmTabellenundFelder = My.MyProject.Forms.FrmTabellenundFelder
        f.ComboBPTabellen.SelectedItem = f.ComboBPTabellen.Items.Cast(Of String).First(Function(x) x.StartsWith(Tabelle & " - "))
        Return f
    End Function

    ''' <summary>
    ''' Setting CurrentCell to Nothing first makes the following assignment a real change even when
    ''' that row was already current, so the form reacts to it; the form then shows the chosen
    ''' field's name in LblWert, which the assert checks.
    ''' </summary>
    Private Shared Sub FeldWaehlen(ByVal f As FrmTabellenundFelder, ByVal Feld As String)
        Dim Zeile As DataGridViewRow = f.DGVBPFelder.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = Feld)
        f.DGVBPFelder.CurrentCell = Nothing
        Zeile.Selected = True
        f.DGVBPFelder.CurrentCell = Zeile.Cells(0)
        Assert.Equal(Feld, f.LblWert.Text)
    End Sub

    <Fact>
    Public Sub Tabellen_und_Felder_blaettert_durch_die_gewaehlte_Tabelle()
        ' Vorgangarten has three records with the fields Bez and Nr and one index on Nr; column 2
        ' of the field grid shows the type in capitals.
        Dim f As FrmTabellenundFelder = TabellenUndFelder("Vorgangarten")
        Assert.Equal(bpnextklein.BPapp.DataSetInfos.Count & " Tabellen im büro+:", f.LblBPTabellen.Text)
        Assert.Equal("Datensatzanzahl:3", f.LblAnzahl.Text)
        Assert.Equal({"Bez", "Nr"}, f.DGVBPFelder.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)))
        Assert.Equal("Nr", CStr(f.DGVBPIndizes.Rows(0).Cells(1).Value))
        Assert.Equal("INTEGER", CStr(f.DGVBPFelder.Rows(1).Cells(2).Value))

        ' The navigation buttons move one dataset and show the chosen field's value. The record
        ' order is Angebot, Auftrag, Rechnung, so Next after First and Prev after Last both land
        ' on Auftrag, shown as "2 / 3".
        FeldWaehlen(f, "Bez")
        f.CmdDSFirst.PerformClick()
        Assert.Equal("Angebot", f.TxtWert.Text)
        f.CmdDSNext.PerformClick()
        Assert.Equal("Auftrag", f.TxtWert.Text)
        Assert.Equal("2 / 3", f.LblDSZeiger.Text)
        f.CmdDSLast.PerformClick()
        Assert.Equal("Rechnung", f.TxtWert.Text)
        f.CmdDSPrev.PerformClick()
        Assert.Equal("Auftrag", f.TxtWert.Text)
    End Sub

    <Fact>
    Public Sub Ersetzen_schreibt_den_Wert_in_jeden_Datensatz()
        Dim f As FrmTabellenundFelder = TabellenUndFelder("ArtikelKategorien")
        FeldWaehlen(f, "Bez")
        f.TxtWertString.Enabled = True
        f.TxtWertString.Text = "Sonstiges"
        ' The Dialoge scope is given DialogResult.Yes for the confirmation that Ersetzen asks
        ' before writing.
        Using d As New Dialoge(DialogResult.Yes)
            f.CmdErsetzen.PerformClick()
        End Using
        Dim Kategorien As BpNT.AutoDataSet = Tabelle("ArtikelKategorien")
        Kategorien.First()
        While Not Kategorien.Eof
            Assert.Equal("Sonstiges", Kategorien.Fields("Bez").Text)
            Kategorien.Next()
        End While

        ' A click on a field of another type switches to that type's input at once.
        f.ComboBPTabellen.SelectedItem = "Artikel - Artikel"
        ' Only CurrentCell is set here, without FeldWaehlen's reset, because WSHOPKZ is not yet
        ' current in the newly chosen table; the form must then enable the check box and disable
        ' the text box for a Boolean field.
        f.DGVBPFelder.CurrentCell = f.DGVBPFelder.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = "WSHOPKZ").Cells(0)
        Assert.Equal("WSHOPKZ", f.LblWert.Text)
        Assert.True(f.ChkWertBoolean.Enabled AndAlso Not f.TxtWertString.Enabled)
        f.ChkWertBoolean.Checked = True
        Using d As New Dialoge(DialogResult.Yes)
            f.CmdErsetzen.PerformClick()
        End Using
        Dim Artikel As BpNT.AutoDataSet = Tabelle("Artikel")
        Artikel.First()
        While Not Artikel.Eof
            Assert.True(BooleanNotDBnull(Artikel.Fields("WSHOPKZ").Value))
            Artikel.Next()
        End While
    End Sub

    <Fact>
    Public Sub Filter_begrenzt_ARTIKEL_auf_den_Bereich_und_Filter_aus_hebt_ihn_auf()
        Dim f As FrmTabellenundFelder = TabellenUndFelder("Artikel")
        ' The expected counts come from the host data itself: Alle for the unfiltered table and
        ' Webshop for the records whose WSHOPKZ is true, so the test does not depend on how many
        ' articles Hostdaten.xml holds.
        Dim Alle As Integer = Tabelle("Artikel").RecordCount
        Dim Webshop As Integer = 0
        Dim Artikel As BpNT.AutoDataSet = Tabelle("Artikel")
        Artikel.First()
        While Not Artikel.Eof
            If BooleanNotDBnull(Artikel.Fields("WSHOPKZ").Value) Then Webshop += 1
            Artikel.Next()
        End While

        ' The three values are the index, the field and the value that the filter prompts for.
        ' Filtering index SEL8 for WSHOPKZ true must leave exactly the Webshop records.
        Using d As New Dialoge("SEL8", "WSHOPKZ", "true")
            f.CmdFilter.PerformClick()
        End Using
        Assert.True(bpnextklein.BPDataset.IsRanged)
        Assert.Equal("Datensatzanzahl:" & Webshop, f.LblAnzahl.Text)

        ' A second filter replaces the first rather than narrowing it: ARTNR "v-100" leaves one
        ' record, the red T-shirt.
        Using d As New Dialoge("Nr", "ARTNR", "v-100")
            f.CmdFilter.PerformClick()
        End Using
        Assert.Equal("Datensatzanzahl:1", f.LblAnzahl.Text)
        FeldWaehlen(f, "BEZ1")
        f.CmdDSFirst.PerformClick()
        Assert.Equal("T-Shirt rot M", f.TxtWert.Text)

        ' An INTEGER field is refused and a field name that is not in the table is reported; in
        ' each case the last message text is checked.
        Using d As New Dialoge("Nr", "Artikelart")
            f.CmdFilter.PerformClick()
            Assert.Equal("Der erkannte Feldtyp ist: INTEGER nach diesem kann nicht gefiltert werden.", d.Texte.Last)
        End Using
        Using d As New Dialoge("Nr", "ARTNUMMER")
            f.CmdFilter.PerformClick()
            Assert.StartsWith("Der Feldname: ARTNUMMER kann nicht gefunden werden.", d.Texte.Last)
        End Using

        ' Filter aus lifts the range and the count returns to Alle.
        f.CmdFilterAusschalten.PerformClick()
        Assert.False(bpnextklein.BPDataset.IsRanged)
        Assert.Equal("Datensatzanzahl:" & Alle, f.LblAnzahl.Text)
    End Sub

    <Fact>
    Public Sub Exportieren_schreibt_die_Tabelle_als_CSV_und_meldet_eine_leere()
        Dim f As FrmTabellenundFelder = TabellenUndFelder("Adressen")
        ' The default export path is the temp folder plus the table name and ".csv"; it is
        ' redirected to a file of the test's own.
        Assert.Equal(My.Computer.FileSystem.SpecialDirectories.Temp & "\Adressen.csv", f.TxtExportpfad.Text)
        f.TxtExportpfad.Text = Path.Combine(Path.GetTempPath(), "BPCOMCheck_Adressen.csv")
        Using d As New Dialoge()
            f.CmdExportieren.PerformClick()
            Assert.Equal({"Fertig"}, d.Texte)
        End Using
        Dim Zeilen() As String = File.ReadAllLines(f.TxtExportpfad.Text)
        ' The first line holds the field names joined with ";". Four lines in all means one header
        ' line plus three records.
        Assert.Equal("ADRNR;NA1;EMail1", Zeilen(0))
        Assert.Equal("10001;Becker KG;info@becker.example", Zeilen(1))
        Assert.Equal(4, Zeilen.Length)

        f.ComboBPTabellen.SelectedItem = "ArtikelLieferanten - Artikellieferanten"
        Using d As New Dialoge()
            f.CmdExportieren.PerformClick()
        End Using
        ' CStr(2.5) formats with the current culture, so the assert holds when the export writes
        ' floats in the current culture, for example "2,5" under a German culture.
        Assert.EndsWith(";" & CStr(2.5), File.ReadAllLines(f.TxtExportpfad.Text)(1))

        f.ComboBPTabellen.SelectedItem = "Textbausteine - Textbausteine"
        ' An empty table shows a placeholder instead of a value, and its export only reports that
        ' there is no data.
        Assert.Equal("<KEINE DATEN GEFUNDEN>", f.TxtWert.Text)
        Using d As New Dialoge()
            f.CmdExportieren.PerformClick()
            Assert.Equal({"Die Tabelle enthält keine Daten."}, d.Texte)
        End Using
    End Sub

    Private Shared Function AdressenUmsatzMail(ByVal Jahr As String, ByVal Art As String, ByVal DieImmer As String) As String()
        ' Clearing the default instance makes the button build a new form, so TxtJahr starts at
        ' the current year and no earlier choice remains.
        My.MyProject.Forms.FrmAdressenUmsatzMail = Nothing
        Pruefen().CmdAdrUmsMail.PerformClick()
        Dim f As FrmAdressenUmsatzMail = My.MyProject.Forms.FrmAdressenUmsatzMail
        Assert.Equal(Year(Now).ToString, f.TxtJahr.Text)
        f.TxtJahr.Text = Jahr
        f.ComboVorgangarten.SelectedItem = f.ComboVorgangarten.Items.Cast(Of String).First(Function(x) x.StartsWith(Art & " - "))
        f.TxtDieImmer.Text = DieImmer
        f.TxtZieldatei.Text = Path.Combine(Path.GetTempPath(), "BPCOMCheck_AdressenUmsatz.txt")
        Using d As New Dialoge()
            f.CmdStart.PerformClick()
            Assert.StartsWith("Fertig", d.Texte.Single)
        End Using
        Return File.ReadAllLines(f.TxtZieldatei.Text)
    End Function

    <Fact>
    Public Sub Adressen_mit_Rechnungen_des_Jahres_kommen_mit_ihren_Mailadressen_in_die_Datei()
        ' Each line is an address number followed by its mail addresses, all joined with ";". The
        ' numbers from the "always" list are trimmed, empty entries are dropped, 10003 is listed
        ' once, and 10009 appears with no addresses.
        Assert.Equal({"10001;info@becker.example;lager@becker.example;eva.becker@becker.example",
                      "10002;kontakt@schmidt.example",
                      "10003;post@weber.example;jan@weber.example",
                      "10009;"},
                     AdressenUmsatzMail("2026", "4", " 10003 ,10009,"))
    End Sub

    <Fact>
    Public Sub Nur_Vorgaenge_der_gewaehlten_Art_im_gewaehlten_Jahr_zaehlen()
        Assert.Equal({"10003;post@weber.example;jan@weber.example"}, AdressenUmsatzMail("2025", "4", ""))
        Assert.Equal({"10003;post@weber.example;jan@weber.example"}, AdressenUmsatzMail("2026", "1", ""))
        ' No Vorgänge of type 2 in 2026 gives an empty file, not a missing one.
        Assert.Empty(AdressenUmsatzMail("2026", "2", ""))

        ' A new form started without choosing a Vorgangsart only shows a message.
        My.MyProject.Forms.FrmAdressenUmsatzMail = Nothing
        Pruefen().CmdAdrUmsMail.PerformClick()
        Using d As New Dialoge()
            My.MyProject.Forms.FrmAdressenUmsatzMail.CmdStart.PerformClick()
            Assert.Equal({"Bitte zuerst eine Vorgangsart auswählen."}, d.Texte)
        End Using
    End Sub
End Class
