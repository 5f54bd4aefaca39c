' Runs a timed benchmark that creates and/or deletes numbered articles in the büro+ article table
' on a BackgroundWorker, and reports the result on this form. Each start button disables the start
' buttons and packs mode, prefix, start number and count into one comma-separated string for
' DoWork. DoWork opens the table and runs the create and delete loops, timing each phase with a
' Stopwatch. It talks to the form only through ReportProgress: ProgressChanged either moves the
' progress bar or adds a line to the log box, and RunWorkerCompleted reports errors or
' cancellation and re-enables the buttons. Meldung, BPapp and BPArtikel are not declared here, and
' Meldung is written from both the worker thread and the form thread.
Imports BPCOMCheck.bpnextklein
Imports BPCOMCheck.mdlAllgemein

Namespace BPCOMCheck
Public Class FrmBPSpeedtest
    ''' <summary>
    ''' Closing this form brings the main form forward again; e.Cancel is not set here.
    ''' </summary>
    Private Sub FrmBPSpeedtest_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        FrmHauptform.Show()
        FrmHauptform.BringToFront()
        Me.Hide()
    End Sub

    Private Sub FrmBPSpeedtest_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Meldung = "Hier haben Sie die Möglichkeit einen Geschwindigkeitstest zu der büro+ Datenbank zu machen." & vbCrLf
        Meldung &= "Es ist normal, dass die Geschwindigkeit nicht immer 100%ig identisch ist, aber eine grobe Einschätzung können Sie hier schon erkennen." & vbCrLf
        Meldung &= "In der büro+ Datenbank werden Artikeldatensätze neu angelegt, nur gelöscht oder beides." & vbCrLf
        Meldung &= "Üblicherweise testet man mit 500 Datensätzen - und wählt als Startnr: 0 - dann werden SPDTST-0 bis SPDTST-500 Datensätze angelegt."

        LblHinweis.Text = Meldung
        Meldung = "Referenzgeschwindigkeiten:" & vbCrLf
        Meldung &= "i7-13700, 64GB, lokaler BPServer, NVMe 6GB/s Platte, leerer Mandant" & vbCrLf
        Meldung &= "500 Artikel anlegen: 1163ms" & vbCrLf
        Meldung &= "500 Artikel löschen: 1928ms" & vbCrLf
        Meldung &= "1000 Artikel anlegen: 2366ms" & vbCrLf
        Meldung &= "1000 Artikel löschen: 3933ms" & vbCrLf

        LblReferenzgeschwindigkeit.Text = Meldung

        ' With these defaults a run uses article numbers SPDTST-0 through SPDTST-499, because the
        ' loops run from the start number to start + count - 1.
        TxtAnzahlDatensätze.Text = "500"
        TxtStartArtNr.Text = "0"
        TxtArtNrPräfix.Text = "SPDTST-"

    End Sub

    '*** Hintergrundworker (Speedtest) ***
    Private Sub BGWSpeedtest_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BGWSpeedtest.DoWork
        Dim SenderBGW As System.ComponentModel.BackgroundWorker = CType(sender, System.ComponentModel.BackgroundWorker)
        Dim ProgressBGW As BGWProgress = Nothing
        ' The order is fixed by the click handlers: mode, prefix, start, count. A prefix
        ' containing a comma shifts the later fields. A non-numeric start or count makes CInt
        ' throw, which ends the run through e.Error.
        Dim Argumente() As String = CStr(e.Argument).Split(","c)
        Dim Modus As String = Argumente(0)
        Dim PRAEFIX As String = Argumente(1)
        Dim StartArtNr As Integer = CInt(Argumente(2))
        Dim DatensatzAnzahl As Integer = CInt(Argumente(3))
        Dim AnlegenZeit As Long
        Dim LoeschenZeit As Long
        ' Only records that were really written or deleted are counted in the messages.
        Dim Angelegt As Integer = 0
        Dim Geloescht As Integer = 0

        Dim SPDTSTSW As New Stopwatch

        Meldung = "BPSpeedtest mit " & DatensatzAnzahl.ToString & " Datensätzen gestartet: " & Now() & vbCrLf & "--------------"
        ' Message items are sent with percentage 0; ProgressChanged reads the percentage only for
        ' progress items, so the bar does not move.
        ProgressBGW.Art = BGWProgressArt.MELDUNG
        ProgressBGW.Meldung = Meldung
        SenderBGW.ReportProgress(0, ProgressBGW)
        Try
            ' A new dataset is created from the application's table info on every run.
            BPArtikel = BPapp.DataSetInfos("Artikel").CreateDataSet()
        Catch ex As Exception
            Meldung = "Fehler beim Versuch die Tabelle Artikel zu initialisieren." & vbCrLf
            Meldung &= ex.Message
            ' The run ends here; RunWorkerCompleted shows the message on the form's thread.
            Throw New Exception(Meldung, ex)
        End Try

        ' Clearing any range makes the appends and key lookups below work on the whole table.
        If BPArtikel.IsRanged() Then
            BPArtikel.CancelRange()   'Alle Indexbereiche-Filter etc. aufheben, wenn bestehend
        End If
        If SenderBGW.CancellationPending Then e.Cancel = True : Exit Sub

        SPDTSTSW.Reset() : SPDTSTSW.Start()
        ' True for "Anlegen" and "AnlegenUndLoeschen"; the comparison is case-sensitive.
        If Modus <> "Loeschen" Then
            Dim Zaehler As Integer = 0
            Dim BPArtNr As String
            'Anlegen
            For i As Integer = StartArtNr To DatensatzAnzahl - 1 + StartArtNr
                BPArtNr = PRAEFIX & i.ToString
                Try
                    ' Any exception from Append, the field assignments or Post is swallowed and
                    ' the loop goes on, so failed records still add to the measured time.
                    BPArtikel.Append()
                    BPArtikel.Fields("ARTNR").Text = BPArtNr
                    BPArtikel.Fields("BEZ1").Text = BPArtNr
                    BPArtikel.Post()
                    Angelegt += 1
                Catch ex As Exception
                End Try
                Zaehler += 1
                ' Progress is reported every 100 records: for 1000 records that gives 10%, 20% …
                ' 100%. For 250 records it gives only 40% and 80%, so the bar never shows 100%.
                If Zaehler Mod 100 = 0 Then
                    ProgressBGW.Art = BGWProgressArt.FORTSCHRITTSANZEIGE
                    ProgressBGW.Counter = Zaehler
                    ProgressBGW.Rekordanzahl = DatensatzAnzahl
                    SenderBGW.ReportProgress(CInt(Zaehler * 100 / DatensatzAnzahl), ProgressBGW)
                    If SenderBGW.CancellationPending Then e.Cancel = True : Exit Sub
                End If
            Next
            ' The stopwatch keeps running; the phase time includes the progress reporting done
            ' inside the loop.
            AnlegenZeit = SPDTSTSW.ElapsedMilliseconds
            Meldung = Angelegt.ToString & " Artikeldatensätze angelegt: " & AnlegenZeit.ToString & " ms"
            ProgressBGW.Art = BGWProgressArt.MELDUNG
            ProgressBGW.Meldung = Meldung
            SenderBGW.ReportProgress(0, ProgressBGW)
        End If

        ' True for "Loeschen" and "AnlegenUndLoeschen".
        If Modus.Contains("Loeschen") Then
            ' Restarting the stopwatch keeps the create phase out of the delete time.
            SPDTSTSW.Reset() : SPDTSTSW.Start()
            Dim Zaehler As Integer = 0
            Dim BPArtNr As String
            For i As Integer = StartArtNr To DatensatzAnzahl - 1 + StartArtNr
                BPArtNr = PRAEFIX & i.ToString
                'Löschen
                BPArtikel.First()
                BPArtikel.Indices("Nr").Select()
                BPArtikel.SetKey()
                Try
                    BPArtikel.Fields("ARTNR").AsString = BPArtNr
                    ' A number that is not found deletes nothing, but the time also covers it.
                    If BPArtikel.GotoKey() Then
                        BPArtikel.Delete()
                        Geloescht += 1
                    End If
                Catch ex As Exception
                End Try
                Zaehler += 1
                If Zaehler Mod 100 = 0 Then
                    ProgressBGW.Art = BGWProgressArt.FORTSCHRITTSANZEIGE
                    ProgressBGW.Counter = Zaehler
                    ProgressBGW.Rekordanzahl = DatensatzAnzahl
                    SenderBGW.ReportProgress(CInt(Zaehler * 100 / DatensatzAnzahl), ProgressBGW)
                    If SenderBGW.CancellationPending Then e.Cancel = True : Exit Sub
                End If
            Next
            LoeschenZeit = SPDTSTSW.ElapsedMilliseconds
            Meldung = Geloescht.ToString & " Artikeldatensätze gelöscht: " & LoeschenZeit.ToString & " ms"
            ProgressBGW.Art = BGWProgressArt.MELDUNG
            ProgressBGW.Meldung = Meldung
            SenderBGW.ReportProgress(0, ProgressBGW)
        End If
        ' In single-mode runs the other phase time stays 0, so GesamtZeit is just that phase; combined,
        ' e.g. 1163 + 1928 = 3091 ms.
        Dim GesamtZeit As Double = AnlegenZeit + LoeschenZeit
        ' In combined mode the count shown is the number created, not the number deleted.
        Meldung = If(Modus = "Loeschen", Geloescht, Angelegt).ToString & " Artikeldatensätze "
        Select Case Modus
            Case "Anlegen" : Meldung &= " angelegt: " & GesamtZeit.ToString & " ms"
            Case "Loeschen" : Meldung &= " gelöscht: " & GesamtZeit.ToString & " ms"
            Case "AnlegenUndLoeschen" : Meldung &= " angelegt und gelöscht: " & GesamtZeit.ToString & " ms"
        End Select
        ProgressBGW.Art = BGWProgressArt.MELDUNG
        ProgressBGW.Meldung = Meldung
        SenderBGW.ReportProgress(0, ProgressBGW)

        Meldung = "BPSpeedtest beendet."
        ProgressBGW.Art = BGWProgressArt.MELDUNG
        ProgressBGW.Meldung = Meldung
        SenderBGW.ReportProgress(0, ProgressBGW)
        ' e.Result is set to 100 only when the run reaches this point uncancelled.
        ' RunWorkerCompleted treats any other result as an error.
        If SenderBGW.CancellationPending Then e.Cancel = True : Exit Sub
        e.Result = 100
    End Sub

    Private Sub BGWSpeedtest_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BGWSpeedtest.ProgressChanged

        Dim ProgressBGW As BGWProgress = CType(e.UserState, BGWProgress)
        ' FEHLER items append "0" at the bottom of the log, unlike messages, which go on top.
        ' DoWork as shown never sends FEHLER.
        If ProgressBGW.Art = BGWProgressArt.FEHLER Then
            TxtAblauf.Text = TxtAblauf.Text & vbCrLf & CStr(0)
        ElseIf ProgressBGW.Art = BGWProgressArt.FORTSCHRITTSANZEIGE AndAlso (ProgressBGW.Counter = 1 Or ProgressBGW.Counter Mod 50 = 0 Or ProgressBGW.Counter = ProgressBGW.Rekordanzahl) Then
            If Not PBarFortschritt.Visible Then
                PBarFortschritt.Visible = True
                PBarFortschritt.Minimum = 0
                PBarFortschritt.Maximum = 100
            End If
            PBarFortschritt.Value = e.ProgressPercentage
        ElseIf ProgressBGW.Art = BGWProgressArt.MELDUNG Then
            ' Prepending keeps the newest message at the top of the log.
            TxtAblauf.Text = ProgressBGW.Meldung & vbCrLf & TxtAblauf.Text
        End If
    End Sub

    Private Sub BGWSpeedtest_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BGWSpeedtest.RunWorkerCompleted
        ' e.Error is checked first because reading e.Result throws when the worker raised an
        ' exception or was cancelled.
        If e.Error IsNot Nothing Then
            Meldung = "Ein Fehler ist beim BPSpeedtest aufgetreten." & vbCrLf
            Meldung &= e.Error.Message
            TxtAblauf.Text = "Fehler!" & vbCrLf & TxtAblauf.Text
            MessageBox.Show(Meldung, "FEHLER", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        ElseIf e.Cancelled Then
            TxtAblauf.Text = "Abbruch" & vbCrLf & TxtAblauf.Text
        ElseIf CInt(e.Result) <> 100 Then
            Meldung = "Ein Fehler ist beim BPSpeedtest aufgetreten." & vbCrLf
            Meldung &= e.Error.Message
            TxtAblauf.Text = "Fehler!" & vbCrLf & TxtAblauf.Text
            MessageBox.Show(Meldung, "FEHLER", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End If
        ' These lines run for every outcome, so the start buttons always come back and Cancel is
        ' disabled.
        PBarFortschritt.Visible = False
        CmdAbbruch.Enabled = False
        CmdArtikelAnlegen.Enabled = True
        CmdArtikelAnlegenundLoeschen.Enabled = True
        CmdArtikelLoeschen.Enabled = True
    End Sub

    Private Sub CmdAbbruch_Click(sender As Object, e As EventArgs) Handles CmdAbbruch.Click
        'Abbruch
        BGWSpeedtest.CancelAsync()
    End Sub
    Private Sub CmdArtikelLoeschen_Click(sender As Object, e As EventArgs) Handles CmdArtikelLoeschen.Click
        'Nur Löschen
        If Not BGWSpeedtest.IsBusy Then
            CmdAbbruch.Enabled = True
            ' Refresh repaints the form so the enabled Cancel button shows before the buttons are
            ' disabled and the run starts.
            Me.Refresh()
            CmdArtikelAnlegen.Enabled = False
            CmdArtikelAnlegenundLoeschen.Enabled = False
            CmdArtikelLoeschen.Enabled = False
            ' Prefix and start are trimmed, but the count text is passed as typed.
            BGWSpeedtest.RunWorkerAsync("Loeschen," & TxtArtNrPräfix.Text.Trim() & "," & TxtStartArtNr.Text.Trim() & "," & TxtAnzahlDatensätze.Text)
        End If
    End Sub

    Private Sub CmdArtikelAnlegenundLoeschen_Click(sender As Object, e As EventArgs) Handles CmdArtikelAnlegenundLoeschen.Click
        'Anlegen und Löschen
        If Not BGWSpeedtest.IsBusy Then
            CmdAbbruch.Enabled = True
            Me.Refresh()
            CmdArtikelAnlegen.Enabled = False
            CmdArtikelAnlegenundLoeschen.Enabled = False
            CmdArtikelLoeschen.Enabled = False
            BGWSpeedtest.RunWorkerAsync("AnlegenUndLoeschen," & TxtArtNrPräfix.Text.Trim() & "," & TxtStartArtNr.Text.Trim() & "," & TxtAnzahlDatensätze.Text)
        End If
    End Sub

    Private Sub CmdArtikelAnlegen_Click(sender As Object, e As EventArgs) Handles CmdArtikelAnlegen.Click
        'Nur anlegen
        If Not BGWSpeedtest.IsBusy Then
            CmdAbbruch.Enabled = True
            Me.Refresh()
            CmdArtikelAnlegen.Enabled = False
            CmdArtikelAnlegenundLoeschen.Enabled = False
            CmdArtikelLoeschen.Enabled = False
            BGWSpeedtest.RunWorkerAsync("Anlegen," & TxtArtNrPräfix.Text.Trim() & "," & TxtStartArtNr.Text.Trim() & "," & TxtAnzahlDatensätze.Text)
        End If
    End Sub
End Class
End Namespace
