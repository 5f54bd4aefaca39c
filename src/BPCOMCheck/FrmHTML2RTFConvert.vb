Option Strict On
Imports bpnextklein
Imports BpNT

Namespace BPCOMCheck
Public Class FrmHTML2RTFConvert
    ''' <summary>
    ''' Shows the main form and brings it to the front before this form is hidden, so the user lands
    ''' back on the main window.
    ''' </summary>
    Private Sub FrmHTML2RTFCOnvert_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        FrmHauptform.Show()
        FrmHauptform.BringToFront()
        Me.Hide()
    End Sub

    ''' <summary>
    ''' The lists are filled only after the article dataset opens. If opening fails, the error is
    ''' logged with code 999 and shown, and the rest of the setup is skipped.
    ''' </summary>
    Private Sub FrmHTML2RTFCOnvert_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            BPArtikel = bpnextklein.BPapp.DataSetInfos("Artikel").CreateDataSet()
        Catch ex As Exception
            Meldung = "Fehler beim Versuch die Tabelle Artikel zu initialisieren." & vbNewLine
            Meldung += ex.Message
            Protokoll.WriteEntry("BPArtikel_Initialisieren: " & Meldung, 999)
            MsgBox(Meldung, vbCritical, "Fehler beim Zugriff auf " & BPProgrammversion)
            Exit Sub
        End Try

        ' Both lists get the same entries in the same order. The placeholder "-----" comes first,
        ' and the start button treats it as no choice. Example: with 3 readable name fields the
        ' lists read -----, BEZ1, BEZ2, BEZ3, INFO, BESCHR, MEMO.
        ComboHtml2RtfQuellfeld.Items.Clear()
        ComboHtml2RtfZielfeld.Items.Clear()
        ComboHtml2RtfQuellfeld.Items.Add("-----")
        ComboHtml2RtfZielfeld.Items.Add("-----")
        For i As Integer = 1 To BPAnzahl_freigeschalteter_Artikelbezeichnungen()
            ComboHtml2RtfQuellfeld.Items.Add("BEZ" & i.ToString)
            ComboHtml2RtfZielfeld.Items.Add("BEZ" & i.ToString)
        Next
        ComboHtml2RtfQuellfeld.Items.Add("INFO")
        ComboHtml2RtfZielfeld.Items.Add("INFO")
        ComboHtml2RtfQuellfeld.Items.Add("BESCHR")
        ComboHtml2RtfZielfeld.Items.Add("BESCHR")
        ComboHtml2RtfQuellfeld.Items.Add("MEMO")
        ComboHtml2RtfZielfeld.Items.Add("MEMO")

        LblHTML2RTFHinweis.Text = "Mit dieser Funktion haben Sie die Möglichkeit vorhandene Artikeltexte " &
            "aus Artikelbezeichnungen, die dort als HTML Quellcode hinterlegt sind in RTF " &
            "umzuwandeln." & vbNewLine & "Einmal gestartet lässt sich die Funktion nicht mehr " &
            "abbrechen!"

        ' The converter is expected at a fixed path. If it is missing, the hint text is shown, and
        ' the first 56 characters of the link label become a clickable link whose target is kept
        ' as LinkData. Otherwise both hint controls are hidden.
        If System.IO.File.Exists("C:\temp\pandoc.exe") = False Then
            Meldung = "Damit das Konvertieren funktioniert benötigt es das kostenlose Programm 'pandoc.exe', " &
                      "welches im Ordner 'c:\temp' vorhanden sein muss." & vbNewLine
            Meldung += "Gibt es den Ordner 'c:\temp' nicht, dann muss er angelegt werden." & vbNewLine
            Meldung += "Gibt es dort die Datei pandoc.exe nicht, dann kann man sie hier kostenlos laden " &
                       "und in den Ordner kopieren:" & vbNewLine
            LblPandocHinweise.Text = Meldung
            LinkLabelPandoc.Links.Clear()
            LinkLabelPandoc.Links.Add(0, 56, "https://dl.software.example/Dateien/V5/Pandoc/pandoc.exe")
        Else
            LblPandocHinweise.Visible = False
            LinkLabelPandoc.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Probes BEZ1 through BEZ50 on the first record, and the first field whose access throws ends
    ''' the count. Example: BEZ1 to BEZ4 read fine and BEZ5 throws, so the result is 4. As a side
    ''' effect the dataset is left on its first record.
    ''' </summary>
    Function BPAnzahl_freigeschalteter_Artikelbezeichnungen() As Integer
        Dim i As Integer
        Dim BezText As String
        ' 50 when every field up to BEZ50 can be read; the first missing one lowers it below.
        BPAnzahl_freigeschalteter_Artikelbezeichnungen = 50
        Call BPArtikel.First

        For i = 1 To 50
            Try
                ' The value read is thrown away; only whether reading the field throws matters.
                BezText = StringNOTDBNull(BPArtikel.Fields.Item("BEZ" & i.ToString), "")
            Catch ex As Exception
                BPAnzahl_freigeschalteter_Artikelbezeichnungen = i - 1
                Exit For
            End Try
        Next
        Return BPAnzahl_freigeschalteter_Artikelbezeichnungen
    End Function

    Private Sub CmdStartHTML2RTF_Click(sender As Object, e As EventArgs) Handles CmdStartHTML2RTF.Click

        Dim HTML_Quelle, RTF_Ziel As String
        Dim AnzArtikel, Fortschritt As Integer

        HTML_Quelle = "C:\TEMP\BPCOMCHECKHTML.HTML"
        RTF_Ziel = "C:\TEMP\BPCOMCHECKRTF.RTF"

        ' The Or checks also reject an empty text, which occurs when nothing has been picked or
        ' typed into the combo.
        If ComboHtml2RtfQuellfeld.Text = "-----" Or ComboHtml2RtfQuellfeld.Text = "" Then
            MessageBox.Show("Kein Quellfeld hinterlegt")
            Exit Sub
        End If
        If ComboHtml2RtfZielfeld.Text = "-----" Or ComboHtml2RtfZielfeld.Text = "" Then
            MessageBox.Show("Kein Zielfeld hinterlegt")
            Exit Sub
        End If
        If ComboHtml2RtfQuellfeld.Text = ComboHtml2RtfZielfeld.Text Then
            MessageBox.Show("Beide Felder sind identisch - das darf nicht sein!")
            Exit Sub
        End If
        If System.IO.File.Exists("C:\temp\pandoc.exe") = False Then
            MessageBox.Show("Kann die Datei c:\temp\pandoc.exe nicht finden - hier wird abgebrochen. Laden Sie die Datei und speichern diese in dem angegebenen Ordner, der evtl. noch erstellt werden muss.")
            Exit Sub
        End If
        ' Any active range is removed so that RecordCount and the walk below cover the whole
        ' table.
        If BPArtikel.IsRanged Then
            BPArtikel.CancelRange()
        End If
        BPArtikel.First()
        AnzArtikel = BPArtikel.RecordCount
        PBarFortschritt.Visible = True
        PBarFortschritt.Minimum = 0
        ' The bar's maximum starts at RecordCount and is raised further down if more records turn
        ' up.
        PBarFortschritt.Maximum = AnzArtikel
        PBarFortschritt.Value = 0
        Fortschritt = 0
        TxtRTFArtNr.Visible = True
        Refresh()
        LblFortschritt.Visible = True
        While Not BPArtikel.EOF
            ' The source field's text goes through Pandoc_HTML2RTF using the fixed temp files. An
            ' empty return means success; any other text stops the run, and records already posted
            ' keep their new content.
            Dim HTML_Inhalt As String = BPArtikel.Fields.Item(ComboHtml2RtfQuellfeld.Text).Text
            Dim pandocerg As String = Pandoc_HTML2RTF(HTML_Inhalt, HTML_Quelle, RTF_Ziel,
                                                      "C:\temp\pandoc.exe")
            If pandocerg <> "" Then
                MessageBox.Show("Es gab einen Fehler beim Konvertieren - hier wird abgebrochen:" & vbNewLine & pandocerg)
                Exit Sub
            End If

            Dim tries As Integer = 0
            ' The target field is written only when the RTF file exists. Otherwise the record is
            ' still counted but left unchanged.
            If System.IO.File.Exists(RTF_Ziel) = True Then
                ' The record goes into edit mode, the RTF is loaded into the target field's
                ' rich-text edit object, and that object is saved before the record is posted.
                BPArtikel.Edit()
                Dim ra As BpNT.IAutoRichText =
                    CType(BPArtikel.Fields.Item(ComboHtml2RtfZielfeld.Text).GetEditObject(BpNT.EditTyp.etRichText),
                          BpNT.IAutoRichText)
                ra.LoadFromFile(RTF_Ziel, BpNT.RichTextInputFormat.rtifRTF, False, False)
                ra.Save()
                BPArtikel.Post()
                ' Deleting the file is retried up to 20 times with 100 ms pauses, about 2 seconds
                ' in all, in case it is still locked. After the last failure the loop exits
                ' silently and the file stays.
                While True
                    Try
                        System.IO.File.Delete(RTF_Ziel)
                    Catch ex As Exception
                        If tries < 20 Then
                            tries += 1
                            Threading.Thread.Sleep(100)
                            Continue While
                        End If
                    End Try
                    Exit While
                End While
            End If
            Fortschritt += 1
            ' Each new line is put in front of the existing text, so the newest article number is
            ' on top.
            TxtRTFArtNr.Text = Fortschritt.ToString & ": " & BPArtikel.Fields.Item("ArtNr").Text & vbNewLine &
                               TxtRTFArtNr.Text
            ' Raising Maximum once progress reaches it keeps Value below Maximum. Example: with
            ' AnzArtikel = 2, the second record makes Fortschritt 2, Maximum becomes 3, and Value
            ' is set to 2.
            If PBarFortschritt.Maximum = Fortschritt Then PBarFortschritt.Maximum += 1
            LblFortschritt.Text = Fortschritt.ToString & " / " & AnzArtikel.ToString & " Artikel"
            PBarFortschritt.Value = Fortschritt
            ' Moving to the next record ends the loop at EOF, once every record has been visited.
            BPArtikel.Next()

        End While
    End Sub

    Private Sub LinkLabelPandoc_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) _
        Handles LinkLabelPandoc.LinkClicked
        ' The target stored with the link when the form was shown is passed to
        ' Webshopadresse_im_Browser_Öffnen.
        Webshopadresse_im_Browser_Öffnen(e.Link.LinkData.ToString)
    End Sub
End Class
End Namespace
