' Renumbers one value of an article attribute: the user picks an attribute and one of its values,
' enters a new number, and the number changes both in the attribute-value table and in every
' article that still holds the old one. The Shown handler opens the Mandant dataset and its nested
' ArtAP and ArtAPs datasets into shared variables, which the combo filling and the start handler
' then reuse. Picking an attribute refills the value list. Starting a run renames the value
' record, then walks the articles with Artikelart 5 and then 2, rewriting each matching variant
' slot. BPAnzahl_Varianten decides how many slots each article has.
Imports BpNT
Namespace BPCOMCheck
Public Class FrmChangeVariantenNr
    ''' <summary>
    ''' Holds the slot count last worked out by BPAnzahl_Varianten, which resets it to 0 on every
    ''' call.
    ''' </summary>
    Dim BPAnzahl_freigeschalteter_Artikelvarianten As Integer
    ''' <summary>
    ''' Filled inside BPAnzahl_Varianten and used there to read the application variable with the
    ''' number of enabled variants.
    ''' </summary>
    Public BPSpecialObjectsoAppObject As BpNT.IAutoAppObject2

    ''' <summary>
    ''' Brings the main form back to the front before this form is hidden.
    ''' </summary>
    Private Sub FrmChangeVariantenNr_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        FrmHauptform.Show()
        FrmHauptform.BringToFront()
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Opens the three nested datasets that the other handlers share, then lists the attributes.
    ''' Any failed step logs with event id 999, shows a message and leaves the combos untouched.
    ''' </summary>
    Private Sub FrmChangeVariantenNr_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        'Variablen für den App-Zugriff initialisieren
        Try
            BPMandant = BPapp.DataSetInfos.Item("Mandant").CreateDataSet
        Catch ex As Exception
            Meldung = "Fehler beim Versuch die Tabelle Mandant zu initialisieren." & vbNewLine
            Meldung = Meldung & ex.Message
            Protokoll.WriteEntry("BPMandant_Initialisieren: " & Meldung, 999)
            MsgBox(Meldung, vbCritical, "Fehler beim Zugriff auf " & BPProgrammversion & "")
            Exit Sub
        End Try

        ' The nested datasets follow the current Mandant record, so the cursor is set to the first
        ' one before they are taken.
        BPMandant.First()
        Try
            BPMandant_ArtAP = BPMandant.NestedDataSets("ArtAP")
        Catch ex As Exception
            Meldung = "Fehler beim Versuch die Tabelle ArtAP (Parameter - Artikelausprägungen) zu initialisieren." & vbNewLine
            Meldung = Meldung & ex.Message
            Protokoll.WriteEntry("BPMandant_ArtAP_Initialisieren: " & Meldung, 999)
            MsgBox(Meldung, vbCritical, "Fehler beim Zugriff auf " & BPProgrammversion)
            Exit Sub
        End Try

        Try
            ' Holds the values of whichever ArtAP record is current, so moving ArtAP changes which
            ' rows appear here.
            BPMandant_ArtAP_ArtAPs = BPMandant.NestedDataSets("ArtAP").NestedDataSets("ArtAPs")
        Catch ex As Exception
            Meldung = "Fehler beim Versuch die Tabelle ArtAPs (Parameter - Artikelausprägungen - Ausprägungen) zu initialisieren." & vbNewLine
            Meldung = Meldung & ex.Message
            Protokoll.WriteEntry("BPMandant_ArtAP_ArtAPs_Initialisieren: " & Meldung, 999)
            MsgBox(Meldung, vbCritical, "Fehler beim Zugriff auf " & BPProgrammversion)
            Exit Sub
        End Try

        ComboAuspraegung.Items.Clear()
        ComboVariante.Items.Clear()

        BPMandant.First()
        BPMandant_ArtAP.First()

        Do Until BPMandant_ArtAP.Eof
            ' Entries are built as "Nr - Bez", for example "1 - Farbe". Every later parse relies
            ' on the number coming before the first hyphen.
            ComboAuspraegung.Items.Add(StringNOTDBNull(BPMandant_ArtAP.Fields.Fields("Nr").Text, "") & " - " & StringNOTDBNull(BPMandant_ArtAP.Fields.Fields("Bez").Text, ""))
            BPMandant_ArtAP.Next()
        Loop

        ' Setting the index raises SelectedIndexChanged, which fills the value combo for the first
        ' attribute.
        If ComboAuspraegung.Items.Count > 0 Then ComboAuspraegung.SelectedIndex = 0

    End Sub

    Private Sub CmdStart_Click(sender As Object, e As EventArgs) Handles CmdStart.Click
        'erst einmal prüfen, ob die Werte auch belegt sind
        Dim BPAnzahl_freigeschalteter_Artikelvarianten As Integer = BPAnzahl_Varianten()

        ' An empty or blank target stops the run here. Otherwise the trimmed text is written back
        ' so the later comparisons and writes use the same value.
        If TxtZielnummer.Text.Trim = "" Then
            MessageBox.Show("Keine Zielnummer angegeben.")
            Exit Sub
        Else
            TxtZielnummer.Text = TxtZielnummer.Text.Trim
        End If
        If ComboAuspraegung.Text.Contains("-") = False Then
            MessageBox.Show("In der Ausprägung ist kein Bindestrich drin - üblicherweise steht da: '1 - Farbe' o.ä.")
            Exit Sub
        End If

        ' Takes the text before the first hyphen. For "1 - Farbe", InStr gives 3, Left(…, 2) gives
        ' "1 ", and Trim plus CInt gives 1.
        Dim ZulöschendeAuspraegung As Integer = CInt(Strings.Left(ComboAuspraegung.Text, InStr(ComboAuspraegung.Text, "-") - 1).Trim)

        If ComboVariante.Text.Contains("-") = False Then
            MessageBox.Show("In der Variante ist kein Bindestrich drin - üblicherweise steht da: '30 - rot' o.ä.")
            Exit Sub
        End If

        ' Kept as a string because it is compared with and written to text fields. For "30 - rot"
        ' this yields "30".
        Dim ZulöschendeVarianteNr As String = Strings.Left(ComboVariante.Text, InStr(ComboVariante.Text, "-") - 1).Trim

        'jetzt muss geprüft werden, ob die Zielnummer vielleicht schon in den Varianten vorkommt - dann macht die Umstellung keinen Sinn.
        For i As Integer = 0 To ComboVariante.Items.Count - 1
            ' Compares the trimmed number part of each listed value with the target, so target
            ' "30" matches "30 - rot" but not "030 - rot". Entries without a hyphen are skipped.
            For Each Koinzidenz In ComboVariante.Items
                'Hier sollte nun die Abfolge so sein: "1 - Farbe"

                If Koinzidenz.ToString.Contains("-") = True Then
                    If Strings.Left(Koinzidenz.ToString, InStr(Koinzidenz.ToString, "-") - 1).Trim = TxtZielnummer.Text.Trim Then
                        Meldung = "Die gewünschte Zielvariante mit der Nummer: " & TxtZielnummer.Text.Trim & " ist bereits erhalten - hier wird abgebrochen."
                        MessageBox.Show(Meldung)
                        Exit Sub
                    End If
                End If
            Next
        Next

        Meldung = "Sind Sie sicher, dass von der Ausprägung: " & vbNewLine
        Meldung = Meldung & ComboAuspraegung.Text & vbNewLine
        Meldung = Meldung & "die Variante mit der Nummer / Kubez: " & vbNewLine
        Meldung = Meldung & ComboVariante.Text & vbNewLine
        Meldung = Meldung & "in die neue Variante: " & vbNewLine
        Meldung = Meldung & TxtZielnummer.Text.Trim & vbNewLine
        Meldung = Meldung & "überführt werden soll? Der Vorgang scannt alle Artikel durch und lässt sich NICHT abbrechen." & vbNewLine
        Meldung = Meldung & "Starten?"


        Dim Rückmeldung As DialogResult
        ' No is the default button, so pressing Enter does not start the irreversible scan.
        Rückmeldung = MessageBox.Show(Meldung, "Starten?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If Rückmeldung = DialogResult.No Then
            Exit Sub
        End If

        'Initialisierung benötigter Global-Module
        Try
            ' Created only once the user has confirmed. It is needed both by the scan and by the
            ' probing fallback in BPAnzahl_Varianten.
            BPArtikel = BPapp.DataSetInfos.Item("Artikel").CreateDataSet
        Catch ex As Exception
            Meldung = "Fehler beim Versuch die Tabelle Artikel zu initialisieren." & vbNewLine
            Meldung = Meldung & ex.Message
            Protokoll.WriteEntry("BPArtikel_Initialisieren: " & Meldung, 999)
            MsgBox(Meldung, vbCritical, "Fehler beim Zugriff auf " & BPProgrammversion & "")
            Exit Sub
        End Try

        'Hier wird der Parameter gefunden / geöffnet.
        BPMandant.First()
        ' Seeks the chosen attribute through the "nr" index, which also positions ArtAPs on that
        ' attribute's values before they are searched.
        BPMandant_ArtAP.Indices.Item("nr").Select
        BPMandant_ArtAP.SetKey()
        BPMandant_ArtAP.Fields.Item("Nr").AsInteger = ZulöschendeAuspraegung
        If BPMandant_ArtAP.GotoKey = False Then
            Meldung = "Die Ausprägung: " & ZulöschendeAuspraegung.ToString & " kann nicht gefunden werden - hier wird abgebrochen."
            MessageBox.Show(Meldung)
            GoTo Schlusspuenktchen
        End If

        'Es muss noch die Variante gesucht werden - es kann nach Index gegangen werden.
        BPMandant_ArtAP_ArtAPs.Indices.Item("Nr").Select
        BPMandant_ArtAP_ArtAPs.SetKey()
        BPMandant_ArtAP_ArtAPs.Fields.Item("Nr").AsString = ZulöschendeVarianteNr
        If BPMandant_ArtAP_ArtAPs.GotoKey = False Then
            ' Lets the article scan run even when the value record is already gone. Jumping to
            ' Scannen skips renaming the record.
            Meldung = "Die Variante mit der Nummer: " & ZulöschendeVarianteNr & " kann nicht gefunden werden - soll trotzdem bei allen Artikeln, die noch diese Variante hinterlegt haben die neue Nummer: " & TxtZielnummer.Text.Trim & " hinterlegt werden?"
            Dim Trotzdem As DialogResult = MessageBox.Show(Meldung, "Nicht auffindbar - trotzdem ersetzen?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            ' With a Yes/No dialog, anything other than No means Yes.
            If Trotzdem <> DialogResult.No Then
                GoTo Scannen
            Else
                GoTo Schlusspuenktchen
            End If
        End If

        ' Edit mode is opened from the outermost dataset inward. Posting then goes innermost
        ' first, with PostNestedDataSet handing each change up to its parent before the parent is
        ' posted.
        BPMandant.Edit()
        BPMandant_ArtAP.Edit()
        BPMandant_ArtAP_ArtAPs.Edit()
        BPMandant_ArtAP_ArtAPs.Fields.Item("Nr").Value = TxtZielnummer.Text.Trim
        BPMandant_ArtAP_ArtAPs.Post()
        BPMandant_ArtAP_ArtAPs.PostNestedDataSet()
        BPMandant_ArtAP.Post()
        BPMandant_ArtAP.PostNestedDataSet()
        BPMandant.Post()

Scannen:
        Cursor.Current = Cursors.WaitCursor

        ' Gives the number of VgbAusPVar/ArtAusPVar slot pairs checked per article.
        Dim AnzahlVarianten As Integer = BPAnzahl_Varianten()

        'Jetzt werden die Einzelnen Artikel durchlaufen und alle dann umgeschaltet.
        If BPArtikel.IsRanged Then BPArtikel.CancelRange()
        BPArtikel.Indices.Item("ArtNr").Select()
        BPArtikel.SetRangeStart()
        ' Start and end of the range are both Artikelart 5, and KeyFieldCount 1 limits the range
        ' to the first key field of the ArtNr index. The range serves only to count those articles
        ' and is cancelled straight afterwards.
        BPArtikel.Fields.Item("Artikelart").AsInteger = 5
        BPArtikel.KeyFieldCount = 1
        BPArtikel.SetRangeEnd()
        BPArtikel.Fields.Item("Artikelart").AsInteger = 5
        BPArtikel.KeyFieldCount = 1
        BPArtikel.ApplyRange()
        Dim AnzahlArtikel As Integer
        AnzahlArtikel = BPArtikel.RecordCount
        If BPArtikel.IsRanged Then BPArtikel.CancelRange()
        BPArtikel.First()


        'auf den richtigen einstieg positionieren
        BPArtikel.Indices.Item("ArtNr").Select
        ' Seeks the first record whose leading key is Artikelart 5. The loop below then walks on
        ' in index order until Artikelart changes or the end is reached.
        BPArtikel.SetKey()
        BPArtikel.Fields.Item("ArtikelArt").AsInteger = 5
        BPArtikel.KeyFieldCount = 1
        BPArtikel.GotoKey()

        'Fortschrittsbalken initialisieren
        PBarFortschritt.Value = 0
        ' The progress label shows the count taken from the range, while this maximum is read
        ' after the range was cancelled.
        PBarFortschritt.Maximum = BPArtikel.RecordCount + 1
        PBarFortschritt.Minimum = 0
        LblFortschritt.Text = "Variantenartikel: 0 / " & AnzahlArtikel.ToString
        PBarFortschritt.Visible = True
        LblFortschritt.Visible = True
        Me.Refresh()
        'Jetzt wird der Nachfolger gesucht.

        Dim zaehler As Integer = 0
        ' Articles whose change fails keep their old variant; they are listed at the end.
        Dim Fehlerliste As New List(Of String)
        ' Each article is checked slot by slot. For example, with 3 slots, selected attribute 1,
        ' old value "30" and target "35", a record with VgbAusPVar2 = 1 and ArtAusPVar2 = "30"
        ' gets ArtAusPVar2 = "35". Null fields read as 0 and "", so empty slots never match a
        ' non-zero attribute.
        Do While BPArtikel.Eof = False And BPArtikel.Fields.Item("Artikelart").AsInteger = 5
            For i As Integer = 1 To AnzahlVarianten
                Try
                    If IntegerNotDBNull(BPArtikel.Fields.Item("VgbAusPVar" & i.ToString).Value, 0) = ZulöschendeAuspraegung Then
                        If StringNOTDBNull(BPArtikel.Fields.Item("ArtAusPVar" & i.ToString).Text, "") = ZulöschendeVarianteNr Then
                            BPArtikel.Edit()
                            BPArtikel.Fields.Item("ArtAusPVar" & i.ToString).Text = TxtZielnummer.Text.Trim
                            BPArtikel.Post()
                        End If
                    End If
                Catch ex As Exception
                    ' A failure only skips that slot. The article number and error text are
                    ' collected and the scan carries on.
                    Fehlerliste.Add(BPArtikel.Fields.Item("ArtNr").Text & ": " & ex.Message)
                End Try
            Next
            zaehler = zaehler + 1
            LblFortschritt.Text = "Variantenartikel: " & zaehler.ToString & " / " & AnzahlArtikel.ToString
            PBarFortschritt.Value = zaehler
            BPArtikel.Next()
        Loop

        If BPArtikel.IsRanged Then BPArtikel.CancelRange()
        BPArtikel.Indices.Item("ArtNr").Select()
        BPArtikel.SetRangeStart()
        ' Second pass, built the same way as the first, for articles with Artikelart 2. Errors are
        ' added to the same list.
        BPArtikel.Fields.Item("Artikelart").AsInteger = 2
        BPArtikel.KeyFieldCount = 1
        BPArtikel.SetRangeEnd()
        BPArtikel.Fields.Item("Artikelart").AsInteger = 2
        BPArtikel.KeyFieldCount = 1
        BPArtikel.ApplyRange()

        AnzahlArtikel = BPArtikel.RecordCount
        If BPArtikel.IsRanged Then BPArtikel.CancelRange()
        BPArtikel.First()

        BPArtikel.Indices.Item("ArtNr").Select
        BPArtikel.SetKey()
        BPArtikel.Fields.Item("ArtikelArt").AsInteger = 2
        BPArtikel.KeyFieldCount = 1
        ' Positions on the first Artikelart 2 record, just as the first pass did for 5.
        BPArtikel.GotoKey()

        'Fortschrittsbalken initialisieren
        PBarFortschritt.Value = 0
        PBarFortschritt.Maximum = BPArtikel.RecordCount + 1
        PBarFortschritt.Minimum = 0
        LblFortschritt.Text = "Variantenartikel mit Stückliste: 0 / " & AnzahlArtikel.ToString
        PBarFortschritt.Visible = True
        LblFortschritt.Visible = True
        Me.Refresh()
        ' The counter restarts so the label and bar show progress of the second pass only.
        zaehler = 0
        Do While BPArtikel.Eof = False And BPArtikel.Fields.Item("Artikelart").AsInteger = 2
            For i As Integer = 1 To AnzahlVarianten
                Try
                    If IntegerNotDBNull(BPArtikel.Fields.Item("VgbAusPVar" & i.ToString).Value, 0) = ZulöschendeAuspraegung Then
                        If StringNOTDBNull(BPArtikel.Fields.Item("ArtAusPVar" & i.ToString).Text, "") = ZulöschendeVarianteNr Then
                            BPArtikel.Edit()
                            BPArtikel.Fields.Item("ArtAusPVar" & i.ToString).Text = TxtZielnummer.Text.Trim
                            BPArtikel.Post()
                        End If
                    End If
                Catch ex As Exception
                    Fehlerliste.Add(BPArtikel.Fields.Item("ArtNr").Text & ": " & ex.Message)
                End Try
            Next
            zaehler = zaehler + 1
            LblFortschritt.Text = "Variantenartikel mit Stückliste: " & zaehler.ToString & " / " & AnzahlArtikel.ToString
            PBarFortschritt.Value = zaehler
            BPArtikel.Next()
        Loop

        PBarFortschritt.Visible = False
        LblFortschritt.Text = LblFortschritt.Text & " - alles abgearbeitet - damit beim Artikel die Variante auch wieder richtig angezeigt wird muss büro+ neu gestartet werden."
        If Fehlerliste.Count > 0 Then
            ' Lists every slot that failed, one "ArtNr: message" line per failure.
            MessageBox.Show("Bei diesen Artikeln konnte die Variante nicht umgestellt werden:" & vbNewLine & String.Join(vbNewLine, Fehlerliste))
        End If

' Reached after success, after a cancel, or after an attribute or value that could not be found.
' Refilling the value combo makes the renamed value show up.
Schlusspuenktchen:
        Cursor.Current = Cursors.Default
        ComboVarianteFüllen()
    End Sub

    Private Sub ComboAuspraegung_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboAuspraegung.SelectedIndexChanged
        ComboVarianteFüllen()
    End Sub

    ''' <summary>
    ''' Precondition: the attribute combo text must have a hyphen after the number, as in "1 -
    ''' Farbe". The number before it selects the ArtAP record whose nested values are listed.
    ''' </summary>
    Public Sub ComboVarianteFüllen()
        Dim ZulöschendeAuspraegung As Integer = CInt(Strings.Left(ComboAuspraegung.Text, InStr(ComboAuspraegung.Text, "-") - 1).Trim)
        ' Both list and text are cleared, so an attribute that is not found leaves an empty value
        ' combo.
        ComboVariante.Items.Clear
        ComboVariante.Text = ""
        BPMandant_ArtAP.Indices.Item("nr").Select
        BPMandant_ArtAP.SetKey()
        BPMandant_ArtAP.Fields.Item("Nr").AsInteger = ZulöschendeAuspraegung
        If BPMandant_ArtAP.GotoKey = True Then
            ' After GotoKey, ArtAPs holds the found attribute's values, which are read from the
            ' first row on.
            BPMandant_ArtAP_ArtAPs.First
            Do Until BPMandant_ArtAP_ArtAPs.Eof
                ComboVariante.Items.Add(StringNOTDBNull(BPMandant_ArtAP_ArtAPs.Fields.Fields("Nr").Text, "") & " - " & StringNOTDBNull(BPMandant_ArtAP_ArtAPs.Fields.Fields("Bez").Text, ""))
                BPMandant_ArtAP_ArtAPs.Next()
            Loop

            If ComboVariante.Items.Count > 0 Then ComboVariante.SelectedIndex = 0


        Else
            Meldung = "Zu löschende Auspraegung konnte nicht gefunden werden."
            ' Only logged, with no message box. The user just sees an empty value list.
            Protokoll.WriteEntry(Meldung, 999)
        End If

    End Sub

    ''' <summary>
    ''' Returns the number of variant slots per article. It first asks the application variable for
    ''' enabled article variants.
    ''' </summary>
    Public Function BPAnzahl_Varianten() As Integer
        BPAnzahl_freigeschalteter_Artikelvarianten = 0
        'Auf die Anzahl freigeschalteter Artikelvarianten zugreifen?

        Try
            BPSpecialObjectsoAppObject = BPapp.GetSpecialObject(BpNT.SpecialObjects.soAppObject)
            BPAnzahl_freigeschalteter_Artikelvarianten = BPSpecialObjectsoAppObject.GetAppVar(BpNT.AppVariablen.ArtikelVarianten)
        Catch ex As Exception
            ' Fallback: tries to read ArtAusPVar1 to ArtAusPVar30 on BPArtikel and counts each one
            ' that reads without error. If slots 1 to 5 exist, the result is 5 and the reads of 6
            ' to 30 are logged.
            Protokoll.WriteEntryProcedure("Die Anzahl an Artikelvarianten konnte über die internen Funktionen nicht ermittelt werden - nun wird iterativ geprüft.", 999)
            For varzaehler As Integer = 1 To 30
                Try
                    ' Only the read matters, since an unknown field name throws. The returned
                    ' string is discarded.
                    StringNOTDBNull(BPArtikel.Fields.Item("ArtAusPVar" & varzaehler.ToString).Value, "")
                    BPAnzahl_freigeschalteter_Artikelvarianten += 1
                Catch ex2 As Exception
                    ' The loop goes on after a failure, so any readable slot above a gap is still
                    ' counted.
                    Meldung = "auf die " & varzaehler.ToString & ". Variante konnte nicht mehr zugegriffen werden - somit sind es: " & BPAnzahl_freigeschalteter_Artikelvarianten.ToString & " Artikelvarianten."
                    Protokoll.WriteEntryProcedure(Meldung, 999)
                End Try
            Next
        End Try

        Return BPAnzahl_freigeschalteter_Artikelvarianten

    End Function

End Class
End Namespace
