Imports System.Globalization

Namespace BPCOMCheck
Public Class FrmAdressenUmsatzMail
    ''' <summary>
    '''         Datenerfassungsform ausblenden und Hauptform einblenden
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub FrmAdressenUmsatzMail_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Frmhauptform.Show()
        Frmhauptform.BringToFront()
        Me.Hide()
    End Sub

    Private Sub FrmAdressenUmsatzMail_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        TxtJahr.Text = Year(Now).ToString
        ComboVorgangarten.Items.Clear()
        bpnextklein.BPVorgangarten = bpnextklein.BPapp.DataSetInfos("Vorgangarten").CreateDataSet
        bpnextklein.BPVorgangarten.First
        While Not bpnextklein.BPVorgangarten.Eof
            ' CmdStart_Click takes the text before the first "-" as the document type, so items
            ' must keep the "Nr - Bez" form.
            ComboVorgangarten.Items.Add(bpnextklein.BPVorgangarten.Fields("Nr").Value.ToString & " - " & StringNOTDBNull(bpnextklein.BPVorgangarten.Fields("Bez").Text, ""))
            bpnextklein.BPVorgangarten.Next
        End While
        bpnextklein.BPVorgangarten.First
    End Sub

    ''' <summary>
    '''         Start der eigentlichen Verarbeitung
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub CmdStart_Click(sender As Object, e As EventArgs) Handles CmdStart.Click
        ' The year text is converted to Integer implicitly, so a non-numeric year throws here. The
        ' result is 365 or 366, so leap years include 29 February.
        Dim AnzTage As Integer = CultureInfo.CurrentCulture.Calendar.GetDaysInYear(TxtJahr.Text.Trim)
        Dim RechnungsArt As String

        ' With nothing selected there is no "-" to cut at, so the run stops with a message.
        If InStr(ComboVorgangarten.Text, "-") = 0 Then
            MessageBox.Show("Bitte zuerst eine Vorgangsart auswählen.")
            Exit Sub
        End If
        RechnungsArt = Microsoft.VisualBasic.Left(ComboVorgangarten.Text, InStr(ComboVorgangarten.Text, "-") - 1).Trim

        ' A HashSet keeps each address number once, however many documents an address has on any
        ' day.
        Dim dieAdressenNummern As New HashSet(Of String)


        bpnextklein.BPVorgangarchiv = bpnextklein.BPapp.DataSetInfos("Vorgangarchiv").CreateDataSet
        bpnextklein.BPAdressen = bpnextklein.BPapp.DataSetInfos("Adressen").CreateDataSet
        bpnextklein.BPAnschriften = bpnextklein.BPapp.DataSetInfos("Anschriften").CreateDataSet
        bpnextklein.BPAnsprechpartner = bpnextklein.BPapp.DataSetInfos("Ansprechpartner").CreateDataSet

        bpnextklein.BPVorgangarchiv.First
        bpnextklein.BPVorgangarchiv.Indices("ArtHiDat").Select

        'Es wird erneut nach Datum durchsucht
        For i As Double = 0 To AnzTage - 1

            Dim lngDatum As Date = DateAdd(DateInterval.Day, i, CDate("01.01." & TxtJahr.Text))
            bpnextklein.BPVorgangarchiv.First
            bpnextklein.BPVorgangarchiv.Indices("ArtHiDat").Select
            bpnextklein.BPVorgangarchiv.Indices("ArtHiDat").Select
            ' Start and end get the same type and date, so the range holds only that day's
            ' documents of that type.
            bpnextklein.BPVorgangarchiv.SetRangeStart
            bpnextklein.BPVorgangarchiv.Fields("Art").Value = RechnungsArt
            bpnextklein.BPVorgangarchiv.Fields("HyDat").Value = lngDatum
            bpnextklein.BPVorgangarchiv.SetRangeEnd
            bpnextklein.BPVorgangarchiv.Fields("Art").Value = RechnungsArt
            bpnextklein.BPVorgangarchiv.Fields("HyDat").Value = lngDatum
            bpnextklein.BPVorgangarchiv.ApplyRange

            If bpnextklein.BPVorgangarchiv.RecordCount <> 0 Then
                ' The loop also rechecks type and date and stops at the first record outside the
                ' key.
                Do While Not bpnextklein.BPVorgangarchiv.EOF And bpnextklein.BPVorgangarchiv.Fields("Art").AsString = RechnungsArt And bpnextklein.BPVorgangarchiv.Fields("HyDat").AsDateTime = lngDatum
                    dieAdressenNummern.Add(bpnextklein.BPVorgangarchiv.Fields("AdrNr").Text)
                    bpnextklein.BPVorgangarchiv.Next
                Loop
                bpnextklein.BPAnsprechpartner.First
            End If
        Next
        'Ende des langen Durchsuchens der Rechnungen. Nun haben wir eine Liste an Adressnummern in dieAdressenNummern

        ' The address numbers that belong in the list in any case come on top.
        For Each Nummer As String In TxtDieImmer.Text.Split(","c)
            If Nummer.Trim <> "" Then dieAdressenNummern.Add(Nummer.Trim)
        Next

        ' One line per address number: the number, then the e-mail addresses of its Anschriften
        ' and Ansprechpartner, separated by ";".
        Dim Zeilen As New List(Of String)
        For Each AdrNr As String In dieAdressenNummern
            Dim Mailadressen As List(Of String) = EMailAdressen(bpnextklein.BPAnschriften, "AdrNrAnsNr", AdrNr)
            Mailadressen.AddRange(EMailAdressen(bpnextklein.BPAnsprechpartner, "AdrNrAnsNrAspNr", AdrNr))
            Zeilen.Add(AdrNr & ";" & String.Join(";", Mailadressen.Distinct()))
        Next
        IO.File.WriteAllLines(TxtZieldatei.Text, Zeilen)
        MessageBox.Show("Fertig - " & Zeilen.Count.ToString & " Adressen wurden in die Datei " & TxtZieldatei.Text & " geschrieben.")
    End Sub

    ''' <summary>
    ''' The e-mail addresses of the records of one address number, limited by a range on the
    ''' index that starts with ADRNR.
    ''' </summary>
    Private Function EMailAdressen(ByVal ds As BpNT.AutoDataSet, ByVal Indexname As String, ByVal AdrNr As String) As List(Of String)
        EMailAdressen = New List(Of String)
        ds.Indices(Indexname).Select()
        ds.SetRangeStart()
        ds.Fields("ADRNR").AsString = AdrNr
        ds.KeyFieldCount = 1
        ds.SetRangeEnd()
        ds.Fields("ADRNR").AsString = AdrNr
        ds.KeyFieldCount = 1
        ds.ApplyRange()
        ds.First()
        While Not ds.Eof
            If ds.Fields("EMail1").Text.Trim <> "" Then EMailAdressen.Add(ds.Fields("EMail1").Text.Trim)
            ds.Next()
        End While
        ds.CancelRange()
    End Function

End Class
End Namespace
