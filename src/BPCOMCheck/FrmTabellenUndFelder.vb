' Lists the tables of the application object BPapp, shows the fields and indexes of the chosen
' table, and lets the user browse one field's value record by record, overwrite one field in every
' record, export records to a semicolon-separated CSV file and, for ARTIKEL only, limit the
' records to one key value. Choosing a table rebuilds both grids, stores a fresh dataset in
' BPDataset and derives the export file name; the later handlers all work on BPDataset. Entering a
' field row enables exactly one of three value editors, and the replace handler picks what to
' write by which editor is enabled. CurrentCellChanged keeps the chosen field name in LblWert,
' which the four navigation buttons read, and they keep their own position counter beside the
' dataset cursor.
Imports BpNT
Imports System.ComponentModel
Imports System.IO

Namespace BPCOMCheck
Public Class FrmTabellenundFelder

    ''' <summary>
    ''' 1-based position shown in LblDSZeiger; it is clamped to 1..RecordCount by the buttons and is
    ''' not read back from the dataset.
    ''' </summary>
    Private AktuellerDatensatzZähler As Integer 'merken für Blättern

    Private Sub FrmTabellenundFelder_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Brings the main form back whenever this form is closed.
        FrmHauptform.Show()
        FrmHauptform.BringToFront()
        Me.Hide()

    End Sub

    Private Sub FrmTabellenundFelder_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim Zaehl As Integer = 0

        ComboBPTabellen.Items.Clear()
        ' With Sorted set, the list is alphabetical by table name, so index 0 below is the first
        ' name in that order.
        ComboBPTabellen.Sorted = True

        PBarFortschritt.Visible = True
        PBarFortschritt.Minimum = 0
        ' One step per table plus one, so the last Value set in the loop stays within Maximum.
        PBarFortschritt.Maximum = BPapp.DataSetInfos.Count + 1

        Cursor.Current = Cursors.WaitCursor

        LblBPTabellen.Text = BPapp.DataSetInfos.Count.ToString & " Tabellen im büro+:"

        For Each dsinfo As AutoDataSetInfo In BPapp.DataSetInfos
            ' CreateDataSet is called for every table while listing; its result is not kept.
            BPapp.DataSetInfos(dsinfo.Name).CreateDataSet()
            ComboBPTabellen.Items.Add(dsinfo.Name & " - " & dsinfo.Bez)
            Zaehl = Zaehl + 1
            PBarFortschritt.Value = Zaehl
        Next

        Cursor.Current = Cursors.Default

        ' Restores the path saved by the export handler; the folder part is reused for the
        ' per-table file name.
        TxtExportpfad.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Allerex\BPCOMCheck\", "EXPORTPFAD", "")

        PBarFortschritt.Visible = False

        If ComboBPTabellen.Items.Count <> 0 Then
            ' Selecting an entry raises SelectedIndexChanged, which loads the grids for that
            ' table.
            ComboBPTabellen.SelectedIndex = 0
        End If
    End Sub

    Private Sub ComboBPTabellen_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBPTabellen.SelectedIndexChanged
        Dim DS As AutoDataSet = Nothing
        Dim i As Integer = 0
        Dim Tabellenname As String = "", Exportpfad As String = ""

        DGVBPFelder.Rows.Clear()
        DGVBPIndizes.Rows.Clear()

        ' Entries have the form "NAME - Bez", so the name is the text before the first " - ", e.g.
        ' "ARTIKEL - Artikel": InStr gives 8 and Left keeps 7 characters, "ARTIKEL".
        Tabellenname = ComboBPTabellen.SelectedItem.ToString
        Tabellenname = Strings.Left(Tabellenname, InStr(Tabellenname, " - ") - 1).Trim

        Try
            DS = BPapp.DataSetInfos(Tabellenname).CreateDataSet
        Catch ex As Exception
            MessageBox.Show("Fehler beim Versuch auf das Dataset der Tabelle: " & Tabellenname & " zuzugreifen: " & ex.Message)
            Exit Sub
        End Try
        ' Later handlers (navigation, current cell, filter) read this dataset, so it is replaced
        ' on every table change.
        BPDataset = DS

        PBarFortschritt.Minimum = 0
        PBarFortschritt.Maximum = DS.Fields.Count + 1
        PBarFortschritt.Visible = True

        i = 0
        Cursor.Current = Cursors.WaitCursor

        LblBPFelder.Text = DS.Fields.Count.ToString & " Felder"
        LblAnzahl.Text = "Datensatzanzahl:" & DS.RecordCount.ToString

        Exportpfad = TxtExportpfad.Text
        If InStr(Exportpfad, "\") > 0 Then
            ' Keeps the folder and swaps the file name, e.g. "C:\Exp\KUNDEN.csv" becomes
            ' "C:\Exp\ARTIKEL.csv"; a text without a backslash falls back to the temp folder.
            Exportpfad = Strings.Left(Exportpfad, InStrRev(Exportpfad, "\")) & Tabellenname & ".csv"
        Else
            Exportpfad = My.Computer.FileSystem.SpecialDirectories.Temp & "\" & Tabellenname & ".csv"
        End If
        TxtExportpfad.Text = Exportpfad

        ' RowEnter stays detached while the grid is filled and sorted, and detaching before the
        ' later AddHandler keeps a single subscription across table changes.
        RemoveHandler DGVBPFelder.RowEnter, New DataGridViewCellEventHandler(AddressOf DGVBPFelder_RowEnter)

        ' An error while reading a field ends the list early without a message; the rows added so
        ' far remain.
        Try
        For Each BPFelder As IAutoField In DS.Fields
            Select Case BPFelder.FieldType.ToUpper 'Achtung, diese .ToUpper rufen die Entwickler -  nicht ich!
                ' Fields of these types get no row, so they can't be chosen for replacing; they
                ' still advance the progress bar.
                Case "BYTES", "AUTOINC"
                Case Else
                    DGVBPFelder.Rows.Add(BPFelder.Name, BPFelder.Info, BPFelder.FieldType.ToUpper, BPFelder.FieldInfo.Size)
            End Select
            i = i + 1
            PBarFortschritt.Value = i
        Next
        Catch ex As Exception

        End Try

        DGVBPFelder.Columns(0).SortMode = DataGridViewColumnSortMode.Automatic
        ' Rows are ordered by field name.
        DGVBPFelder.Sort(DGVBPFelder.Columns(0), ListSortDirection.Ascending)

        'Indizes:
        PBarFortschritt.Minimum = 0
        PBarFortschritt.Maximum = DS.Indices.Count + 1

        i = 0
        Dim Indizeszaehl As Integer = 0

        ' Indexes are read from the table info, not from the dataset, and field types are looked
        ' up there too.
        With BPapp.DataSetInfos(Tabellenname)
            For Each BPIndizes As AutoIndexInfo In .Indices
                Indizeszaehl = Indizeszaehl + 1
                ' Header row for the index; numbering runs across all rows, e.g. index A with two
                ' fields gives 1, 2, 3 and the next index starts at 4, so the numeric sort on
                ' column 0 keeps every field under its index.
                DGVBPIndizes.Rows.Add(Indizeszaehl, BPIndizes.Name, BPIndizes.Info.ToString, "", "", "")
                For Each Indexfelder As AutoFieldInfo In BPIndizes.IndexFields
                    Indizeszaehl = Indizeszaehl + 1
                    Dim Feldtyp As String
                    Try
                        ' A field name unknown to the table info shows a placeholder type instead
                        ' of failing the whole list.
                        Feldtyp = .Fields(Indexfelder.Name).FieldType
                    Catch Fehler As Exception
                        Feldtyp = "---???---"
                    End Try
                    DGVBPIndizes.Rows.Add(Indizeszaehl, "", "", Indexfelder.Name, Indexfelder.Info, Feldtyp)
                Next
                i = i + 1
                PBarFortschritt.Value = i
            Next
        End With

        DGVBPIndizes.Columns(0).SortMode = DataGridViewColumnSortMode.Automatic
        DGVBPIndizes.Sort(DGVBPIndizes.Columns(0), ListSortDirection.Ascending)

        'Sortierung der Kopfzeilen aufheben:
        For Spaltenzaehl As Integer = 0 To DGVBPIndizes.Columns.Count - 1
            DGVBPIndizes.Columns(Spaltenzaehl).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        'Button Filter
        If Tabellenname.ToUpper = "ARTIKEL" Then
            CmdFilter.Enabled = True
            CmdFilterAusschalten.Enabled = True
        Else
            CmdFilter.Enabled = False
            CmdFilterAusschalten.Enabled = False
        End If

        If DS.RecordCount > 0 Then
            CmdDSFirst.Enabled = True
            CmdDSNext.Enabled = True
            CmdDSPrev.Enabled = True
            CmdDSLast.Enabled = True
            TxtWert.Enabled = True
            ' Buttons are enabled first, because PerformClick does nothing on a disabled button;
            ' this moves to record 1 and resets the counter.
            CmdDSFirst.PerformClick()
        Else
            CmdDSFirst.Enabled = False
            CmdDSNext.Enabled = False
            CmdDSPrev.Enabled = False
            CmdDSLast.Enabled = False
            LblDSZeiger.Text = "? / ???"
            TxtWert.Text = "<KEINE DATEN GEFUNDEN>"
            TxtWert.Enabled = False
        End If

        If DGVBPFelder.Rows.Count = 0 Then
            ' With no field rows RowEnter stays detached and no hint is shown.
            RTFHinweis.Visible = False
        Else
            ' Attached before CurrentCell is set, so moving to row 0 can reach the handler and set
            ' up editors and hint for the first field.
            AddHandler DGVBPFelder.RowEnter, New DataGridViewCellEventHandler(AddressOf DGVBPFelder_RowEnter)
            DGVBPFelder.CurrentCell = DGVBPFelder.Rows(0).Cells(0)
        End If
        ' The bar is filled but not hidden here.
        PBarFortschritt.Value = PBarFortschritt.Maximum

        Cursor.Current = Cursors.Default
    End Sub


    Private Sub DGVBPFelder_RowEnter(sender As Object, e As DataGridViewCellEventArgs)

        ' The entered row is read from the event: the selection still holds the previous row here.
        Dim Name As String = DGVBPFelder.Rows(e.RowIndex).Cells(0).Value
        Dim Info As String = DGVBPFelder.Rows(e.RowIndex).Cells(1).Value
        Dim Felddat As String = DGVBPFelder.Rows(e.RowIndex).Cells(2).Value

        ' Column 2 holds the upper-cased field type written by SelectedIndexChanged.
        Select Case Felddat
            Case "BOOLEAN"

                ' Exactly one editor is enabled in each case; CmdErsetzen_Click relies on this to
                ' choose what to write.
                TxtWertString.Enabled = False
                ChkWertBoolean.Enabled = True
                DtpWertDatum.Enabled = False

                ' Frames the enabled editor with its label: 5 pixels margin left and top, e.g. a
                ' label at Left 100 and width 80 gives a panel from 95 with width 90.
                PanelHintergrund.Left = LblWahrFalschWert.Left - 5
                PanelHintergrund.Width = LblWahrFalschWert.Width + 10
                PanelHintergrund.Top = LblWahrFalschWert.Top - 5
                PanelHintergrund.Height = LblWahrFalschWert.Height + ChkWertBoolean.Height + 20

            Case "DATE", "DATETIME"

                TxtWertString.Enabled = False
                ChkWertBoolean.Enabled = False
                DtpWertDatum.Enabled = True

                PanelHintergrund.Left = LblWertDatum.Left - 5
                PanelHintergrund.Width = DtpWertDatum.Width + 10
                PanelHintergrund.Top = LblWertDatum.Top - 5
                PanelHintergrund.Height = LblWertDatum.Height + DtpWertDatum.Height + 20

            Case Else

                TxtWertString.Enabled = True
                ChkWertBoolean.Enabled = False
                DtpWertDatum.Enabled = False

                PanelHintergrund.Left = LblWertString.Left - 5
                PanelHintergrund.Width = TxtWertString.Width + 10
                PanelHintergrund.Top = LblWertString.Top - 5
                PanelHintergrund.Height = LblWertString.Height + TxtWertString.Height + 15

        End Select

        Dim RTFText As New System.Text.StringBuilder

        ' Rich text is built by hand: \b and \b0 switch bold, \par breaks the line, and the
        ' closing brace ends the group opened here.
        RTFText.Append("{\rtf1\ansi ")
        RTFText.Append("Wenn Sie auf 'ersetzen' klicken werden in der Tabelle ")
        RTFText.Append("\b \par ")
        RTFText.Append(ComboBPTabellen.Text)
        RTFText.Append("\b0 \par ")
        RTFText.Append("in dem Feld: \par ")
        RTFText.Append("\b ")
        RTFText.Append(Name & " (" & Info & ")")
        RTFText.Append("\b0 \par ")

        If TxtWertString.Enabled = True Then
            RTFText.Append("in allen Datensätzen der Wert geschrieben:\par ")
            ' Backslash is escaped first; doing it after the braces would double the backslashes
            ' just added before them.
            RTFText.Append(TxtWertString.Text.Replace("\", "\\").Replace("{", "\{").Replace("}", "\}"))
        End If
        If DtpWertDatum.Enabled = True Then
            RTFText.Append("in allen Datensätzen das Datum geschrieben:\par ")
            RTFText.Append(DtpWertDatum.Value.ToString)
        End If
        If ChkWertBoolean.Enabled = True Then
            RTFText.Append("in allen Datensätzen der Wert geschrieben:\par ")
            If ChkWertBoolean.Checked Then
                RTFText.Append("ist gesetzt")
            Else
                RTFText.Append("ist nicht gesetzt")
            End If
        End If

        RTFText.Append("}")

        RTFHinweis.Rtf = RTFText.ToString
        RTFHinweis.Visible = True

        ' Repaints at once so the moved panel and the new hint show together.
        Refresh()

    End Sub

    Private Sub CmdErsetzen_Click(sender As Object, e As EventArgs) Handles CmdErsetzen.Click
        Dim Tabellenname As String = ""

        Meldung = "Sind Sie wirklich sicher, dass in allen Datensätzen aus der Tabelle: " & vbCrLf
        Meldung = Meldung & ComboBPTabellen.Text & vbCrLf
        Meldung = Meldung & "in dem Feld: " & vbCrLf
        ' The field comes from the selected row, so a field row must be selected or
        ' SelectedRows(0) fails.
        Meldung = Meldung & DGVBPFelder.SelectedRows(0).Cells(0).Value & vbCrLf
        Meldung = Meldung & "Der eingestellt Wert übernommen werden soll?" & vbCrLf
        Meldung = Meldung & "Dieser Vorgang kann weder abgebrochen noch rückgängig gemacht werden!" & vbCrLf

        ' No is the default button; only an explicit Yes continues.
        If MessageBox.Show(Meldung, "alle überschreiben?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> DialogResult.No Then

            Tabellenname = ComboBPTabellen.SelectedItem.ToString
            Tabellenname = Strings.Left(Tabellenname, InStr(Tabellenname, " - ") - 1).Trim

            Try
                ' A fresh dataset replaces BPDataset, so after the loop the shared dataset is
                ' positioned at its end.
                BPDataset = BPapp.DataSetInfos(Tabellenname).CreateDataSet
            Catch ex As Exception
                MessageBox.Show("Es gab einen Fehler beim Versuch die Büro+ Datenbanktabelle: " & Tabellenname & " zu initialisieren - hier kann nicht fortgesetzt werden." & vbCrLf & ex.Message)
                Exit Sub
            End Try

            PBarFortschritt.Minimum = 0
            ' Two steps of headroom, so one increment per record never exceeds Maximum.
            PBarFortschritt.Maximum = BPDataset.RecordCount + 2
            PBarFortschritt.Value = 0
            PBarFortschritt.Visible = True

            Cursor.Current = Cursors.WaitCursor
            Dim Fehlerzahl As Integer = 0
            BPDataset.First()
            While Not BPDataset.Eof

                ' A record that fails Edit or Post keeps its old value and is counted. Next is still
                ' called, so one bad record cannot stall the loop.
                Try
                    BPDataset.Edit()
                    If TxtWertString.Enabled Then
                        ' Strings go through Text, dates and booleans through Value, matching the
                        ' editor enabled in DGVBPFelder_RowEnter.
                        BPDataset.Fields(DGVBPFelder.SelectedRows(0).Cells(0).Value).Text = TxtWertString.Text
                    End If
                    If DtpWertDatum.Enabled Then
                        BPDataset.Fields(DGVBPFelder.SelectedRows(0).Cells(0).Value).Value = DtpWertDatum.Value
                    End If
                    If ChkWertBoolean.Enabled Then
                        BPDataset.Fields(DGVBPFelder.SelectedRows(0).Cells(0).Value).Value = ChkWertBoolean.Checked
                    End If
                    BPDataset.Post()
                Catch ex As Exception
                    Fehlerzahl += 1
                End Try

                BPDataset.Next()
                PBarFortschritt.Value += 1
            End While

            PBarFortschritt.Visible = False
            If Fehlerzahl > 0 Then
                MessageBox.Show(Fehlerzahl.ToString & " Datensätze konnten nicht geändert werden und behalten ihren alten Wert.")
            End If

        End If

    End Sub

    Private Sub CmdExportieren_Click(sender As Object, e As EventArgs) Handles CmdExportieren.Click
        Dim Tabellenname As String = ""
        Dim ZeilenzählerAnzahl As Integer = 0
        Dim DSBestandCSV As New DataSet 'Integration ohne GDPR
        Dim ZielSpalte As DataColumn = Nothing 'Integration ohne GDPR
        Dim ZielZeile As DataRow = Nothing 'Integration ohne GDPR
        Dim DurchgangOK As Boolean = False 'Integration ohne GDPR
        Dim ExportDSanzahl As Integer = 0

        ' The path is saved before any check, so it is remembered even if the export stops below.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Allerex\BPCOMCheck\", "EXPORTPFAD", TxtExportpfad.Text)

        Try
            ' File.Delete raises no error for a missing file, so the catch is reached only when an
            ' existing file can't be removed or the path is rejected.
            File.Delete(TxtExportpfad.Text)
        Catch ex As Exception
            MessageBox.Show("Export Datei ist bereits vorhanden - kann sie aber nicht löschen - Fortsetzen nicht möglich.")
            Exit Sub
        End Try

        Tabellenname = ComboBPTabellen.SelectedItem.ToString
        Tabellenname = Strings.Left(Tabellenname, InStr(Tabellenname, " - ") - 1).Trim


        Try
            BPDataset = BPapp.DataSetInfos(Tabellenname).CreateDataSet
        Catch ex As Exception
            Meldung = "Es gab einen Fehler beim Versuch die Büro+ Datenbanktabelle: " & Tabellenname & " zu initialisieren - hier kann nicht fortgesetzt werden." & vbCrLf & ex.Message
            MessageBox.Show(Meldung)
            Exit Sub
        End Try

        ExportDSanzahl = BPDataset.RecordCount
        If BPDataset.RecordCount > 100 Then
            Meldung = "Wieviel Datensätze sollen exportiert werden?"
            ' Asked only above 100 records; the proposed answer is the full count.
            ExportDSanzahl = IntegerNotDBNull(InputBox(Meldung, "Wieviel?", BPDataset.RecordCount.ToString), 0)
        End If

        ' 0 after the question means cancel; an empty table goes on to the message below.
        If ExportDSanzahl = 0 AndAlso BPDataset.RecordCount > 0 Then
            Exit Sub
        End If

        ' Larger answers are capped, e.g. 500 for a table of 300 records exports 300.
        If ExportDSanzahl > BPDataset.RecordCount Then
            ExportDSanzahl = BPDataset.RecordCount
        End If

        ' The bar first counts the fields of the header, then the records below.
        PBarFortschritt.Minimum = 0
        PBarFortschritt.Maximum = BPDataset.Fields.Count + 1
        PBarFortschritt.Value = 0
        PBarFortschritt.Visible = True

        ZeilenzählerAnzahl = 0
        Cursor.Current = Cursors.WaitCursor

        'DataTable Schema erstellen.
        Try
            DSBestandCSV.Tables.Remove(Tabellenname)
        Catch ex As Exception

        End Try

        DSBestandCSV.Tables.Add(Tabellenname)

        ' The type groups here must match the loop below: a field given no column here would make
        ' ZielZeile(name) fail there.
        For Each DBKopfdaten As IAutoField In BPDataset.Fields

            DurchgangOK = False

            Select Case DBKopfdaten.FieldType.ToUpper
                Case "BYTES", "AUTOINC", "TABLE", "BLOBTABLE", "BILD", "ARRAY", "BLOB", "STRINGLIST"
                    'Spalte nicht anbinden, z.B. binäre Daten
                Case "BOOLEAN"
                    ZielSpalte = New DataColumn(DBKopfdaten.Name, GetType(Boolean))
                    DurchgangOK = True
                Case "DATE", "DATETIME", "TIME"
                    ZielSpalte = New DataColumn(DBKopfdaten.Name, GetType(Date))
                    DurchgangOK = True
                Case "DOUBLE", "SINGLE"
                    ZielSpalte = New DataColumn(DBKopfdaten.Name, GetType(Double))
                    DurchgangOK = True
                Case "INTEGER", "BYTE", "SMALLINT"
                    ZielSpalte = New DataColumn(DBKopfdaten.Name, GetType(Integer))
                    DurchgangOK = True
                Case Else
                    'Alles andere als String anbinden:
                    ZielSpalte = New DataColumn(DBKopfdaten.Name, GetType(String))
                    DurchgangOK = True
            End Select

            If DurchgangOK = True Then
                'Spalteneigenschaften anpassen:
                ZielSpalte.AllowDBNull = True
                DSBestandCSV.Tables(Tabellenname).Columns.Add(ZielSpalte)
            End If

            ZeilenzählerAnzahl = ZeilenzählerAnzahl + 1
            PBarFortschritt.Value = ZeilenzählerAnzahl
        Next

        Try
            ' Orders the export by index "ID" where the table has one; otherwise the current index
            ' stays.
            BPDataset.Indices("ID").Select()
        Catch ex As Exception

        End Try

        If BPDataset.IsRanged Then
            ' A range left from the filter is removed, so the export counts from the whole table.
            BPDataset.CancelRange()
        End If

        ZeilenzählerAnzahl = 0
        ' The bar is reused for records, with headroom so it can't exceed Maximum.
        PBarFortschritt.Maximum = BPDataset.RecordCount + 2
        PBarFortschritt.Value = ZeilenzählerAnzahl

        BPDataset.First()
        While Not BPDataset.Eof
            ZielZeile = DSBestandCSV.Tables(Tabellenname).NewRow
            For Each DBKopfdaten As IAutoField In BPDataset.Fields
                Select Case DBKopfdaten.FieldType.ToUpper
                    Case "BYTES", "AUTOINC", "TABLE", "BLOBTABLE", "BILD", "ARRAY", "BLOB", "STRINGLIST"
                        'Spalte nicht anbinden, z.B. binäre Daten
                    Case "BOOLEAN"
                        ' Nulls become False, 1/1/1900, 0 or an empty string, depending on the
                        ' column type.
                        ZielZeile(DBKopfdaten.Name) = BooleanNotDBnull(BPDataset.Fields(DBKopfdaten.Name).Value, False)
                    Case "DATE", "DATETIME", "TIME"
                        ZielZeile(DBKopfdaten.Name) = DateNOTDBNull(BPDataset.Fields(DBKopfdaten.Name).Value, #1/1/1900#)
                    Case "DOUBLE", "SINGLE"
                        ZielZeile(DBKopfdaten.Name) = DoubleNOTDBNull(BPDataset.Fields(DBKopfdaten.Name).Value, 0)
                    Case "INTEGER", "BYTE", "SMALLINT"
                        ZielZeile(DBKopfdaten.Name) = IntegerNotDBNull(BPDataset.Fields(DBKopfdaten.Name).Value, 0)
                    Case Else
                        'Alles andere als String anbinden:
                        ZielZeile(DBKopfdaten.Name) = StringNOTDBNull(BPDataset.Fields(DBKopfdaten.Name).Text, "")
                End Select

            Next
            DSBestandCSV.Tables(Tabellenname).Rows.Add(ZielZeile)

            ZeilenzählerAnzahl = ZeilenzählerAnzahl + 1
            PBarFortschritt.Value = ZeilenzählerAnzahl
            LblAnzahl.Text = ZeilenzählerAnzahl.ToString & " / " & BPDataset.RecordCount.ToString

            ' Stops after the requested count without moving on, e.g. 50 of 200 ends once the 50th
            ' row is added.
            If ZeilenzählerAnzahl >= ExportDSanzahl Then
                Exit While
            Else
                BPDataset.Next()
            End If
        End While

        PBarFortschritt.Value = PBarFortschritt.Maximum
        LblAnzahl.Text = "Export läuft"

        'Füllung ist erfolgt, nun die Tabelle nach CSV exportieren:
        If DSBestandCSV.Tables(Tabellenname).Rows.Count > 0 Then
            ExportDataSet2CSV(DSBestandCSV, Tabellenname, ";", TxtExportpfad.Text, True)

            Try
                ' Opens the export folder; a failure to open it is ignored because the file is
                ' already written.
                Process.Start(New ProcessStartInfo() With {
                      .FileName = Path.GetDirectoryName(TxtExportpfad.Text),
                      .WindowStyle = ProcessWindowStyle.Normal
                    })
            Catch ex As Exception

            End Try

            LblAnzahl.Text = "Fertig"

            MessageBox.Show("Fertig")
        Else
            MessageBox.Show("Die Tabelle enthält keine Daten.")
        End If

    End Sub

    Private Sub CmdExportPfad_Click(sender As Object, e As EventArgs) Handles CmdExportPfad.Click
        Dim Dlg As New OpenFileDialog

        Dlg.DefaultExt = "csv"

        ' Starts in the folder of an existing file, else in the text up to the last backslash;
        ' without a backslash InStrRev gives 0 and the folder is empty.
        If File.Exists(TxtExportpfad.Text) Then
            Dlg.InitialDirectory = Path.GetDirectoryName(TxtExportpfad.Text)
        Else
            Try
                Dlg.InitialDirectory = Strings.Left(TxtExportpfad.Text, InStrRev(TxtExportpfad.Text, "\"))
            Catch ex As Exception
                Dlg.InitialDirectory = "C:\"
            End Try
        End If

        Dlg.Filter = "CSV Dateien (*.csv)|*.csv"
        Dlg.Multiselect = False
        ' A not yet existing file name is allowed, since the export creates the file; only the
        ' folder must exist.
        Dlg.CheckFileExists = False
        Dlg.CheckPathExists = True

        If Dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            TxtExportpfad.Text = Dlg.FileName
        End If
    End Sub

    Private Sub CmdDSFirst_Click(sender As Object, e As EventArgs) Handles CmdDSFirst.Click

        Try
            ' Every navigation button reads the field named in LblWert and swallows errors, e.g.
            ' when the name isn't a field of the dataset.
            AktuellerDatensatzZähler = 1
            BPDataset.First()
            LblDSZeiger.Text = AktuellerDatensatzZähler.ToString & " / " & BPDataset.RecordCount.ToString
            TxtWert.Text = StringNOTDBNull(BPDataset.Fields(LblWert.Text).Text, "")

        Catch ex As Exception

        End Try

    End Sub

    Private Sub CmdDSPrev_Click(sender As Object, e As EventArgs) Handles CmdDSPrev.Click

        Try
            ' The counter stops at 1 while Prior is still called, so it only shows a position
            ' within 1..RecordCount.
            If AktuellerDatensatzZähler > 1 Then
                AktuellerDatensatzZähler -= 1
            End If
            BPDataset.Prior()
            LblDSZeiger.Text = AktuellerDatensatzZähler.ToString & " / " & BPDataset.RecordCount.ToString
            TxtWert.Text = StringNOTDBNull(BPDataset.Fields(LblWert.Text).Text, "")

        Catch ex As Exception

        End Try


    End Sub

    Private Sub CmdDSNext_Click(sender As Object, e As EventArgs) Handles CmdDSNext.Click

        Try
            ' Likewise capped at RecordCount while Next is still called.
            If AktuellerDatensatzZähler < BPDataset.RecordCount Then
                AktuellerDatensatzZähler += 1
            End If
            BPDataset.Next()
            LblDSZeiger.Text = AktuellerDatensatzZähler.ToString & " / " & BPDataset.RecordCount.ToString
            TxtWert.Text = StringNOTDBNull(BPDataset.Fields(LblWert.Text).Text, "")

        Catch ex As Exception

        End Try

    End Sub

    Private Sub CmdDSLast_Click(sender As Object, e As EventArgs) Handles CmdDSLast.Click

        Try
            ' The count and Last together set the counter to the last position.
            AktuellerDatensatzZähler = BPDataset.RecordCount
            BPDataset.Last()
            LblDSZeiger.Text = AktuellerDatensatzZähler.ToString & " / " & BPDataset.RecordCount.ToString
            TxtWert.Text = StringNOTDBNull(BPDataset.Fields(LblWert.Text).Text, "")

        Catch ex As Exception

        End Try

    End Sub

    Private Sub DGVBPFelder_CurrentCellChanged(sender As Object, e As EventArgs) Handles DGVBPFelder.CurrentCellChanged

        Dim GewaehlterFeldname As String

        ' The current row is already the new one here, the selection not yet.
        If DGVBPFelder.CurrentRow Is Nothing Then
            ' There is no current row while the grid is being cleared or refilled.
            Exit Sub
        End If

        GewaehlterFeldname = DGVBPFelder.CurrentRow.Cells(0).Value

        Try
            ' LblWert doubles as the store of the chosen field name for the navigation buttons.
            LblWert.Text = GewaehlterFeldname

            If BPDataset.RecordCount = 0 Then
                TxtWert.Text = "<KEINE DATEN GEFUNDEN>"
                Exit Sub
            End If

            ' Shows the value at the dataset's current record, not at record 1.
            TxtWert.Text = StringNOTDBNull(BPDataset.Fields(GewaehlterFeldname).Text, "")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CmdFilter_Click(sender As Object, e As EventArgs) Handles CmdFilter.Click
        Dim Tabellenname As String = ComboBPTabellen.SelectedItem.ToString
        Dim Indexname As String = "", Feldnamesuche As String = "", Feldtyp As String
        Dim WertString As String = ""

        Tabellenname = Strings.Left(Tabellenname, InStr(Tabellenname, " - ") - 1).Trim
        If Tabellenname.ToUpper = "ARTIKEL" Then

            ' Each prompt returns an empty string on cancel, which ends the handler.
            Indexname = InputBox("Wie lautet der Indexname (also beispielsweise SEL8 (Indextabelle Spalte: Name) ?")
            If Indexname <> "" Then
                Indexname = Indexname.Trim

                Feldnamesuche = InputBox("Wie lautet der Feldname (also beispielsweise WSHOPKZ) (Indextabelle Spalte: Feldname?")

                If Feldnamesuche <> "" Then
                    Feldnamesuche = Feldnamesuche.Trim
                    Try
                        Feldtyp = BPDataset.Fields(Feldnamesuche).FieldType.Trim.ToUpper
                    Catch ex As Exception
                        MessageBox.Show("Der Feldname: " & Feldnamesuche & " kann nicht gefunden werden." & vbCrLf & ex.Message)
                        Exit Sub
                    End Try

                    If Feldtyp = "BOOLEAN" Then

                        WertString = InputBox("Soll gefiltert werden auf 'true' oder 'false' (ohne Anführungszeichen eingeben)")
                        If WertString = "" Then
                            ' An empty answer means true; any text other than "true" filters on
                            ' false.
                            WertString = "true"
                        Else
                            WertString = WertString.Trim.ToLower
                        End If

                    ElseIf Feldtyp.Contains("STRING") Then

                        WertString = InputBox("Nach welchem String soll gefiltert werden?")
                        If WertString = "" Then
                            Exit Sub
                        End If

                    Else

                        MessageBox.Show("Der erkannte Feldtyp ist: " & Feldtyp & " nach diesem kann nicht gefiltert werden.")
                        Exit Sub

                    End If

                    If BPDataset.IsRanged Then
                        ' An existing range is removed before another index is selected.
                        BPDataset.CancelRange()
                    End If

                    BPDataset.First()

                    Try
                        BPDataset.Indices(Indexname).Select()
                    Catch ex As Exception
                        MessageBox.Show("Der Indexname: " & Indexname & " kann nicht gesetzt werden." & vbCrLf & ex.Message)
                        Exit Sub
                    End Try

                    ' The key value is written after SetRangeStart and again after SetRangeEnd, so
                    ' start and end are equal and ApplyRange keeps only records whose key equals
                    ' the value.
                    BPDataset.SetRangeStart()

                    Select Case Feldtyp
                        Case "BOOLEAN"
                            If WertString = "true" Then
                                BPDataset.Fields(Feldnamesuche).AsVariant = True
                                BPDataset.SetRangeEnd()
                                BPDataset.Fields(Feldnamesuche).AsVariant = True
                            Else
                                BPDataset.Fields(Feldnamesuche).AsVariant = False
                                BPDataset.SetRangeEnd()
                                BPDataset.Fields(Feldnamesuche).AsVariant = False
                            End If
                        Case Else
                            'STRING:
                            If Feldtyp.Contains("STRING") Then
                                BPDataset.Fields(Feldnamesuche).AsString = WertString
                                BPDataset.SetRangeEnd()
                                BPDataset.Fields(Feldnamesuche).AsString = WertString
                            End If
                    End Select

                    BPDataset.ApplyRange()
                    ' RecordCount now counts only the records in the range.
                    LblAnzahl.Text = "Datensatzanzahl:" & BPDataset.RecordCount
                    ' Moves to the first record in the range and resets the counter.
                    CmdDSFirst.PerformClick()

                End If
            End If
        Else
            MessageBox.Show("Kein Filter möglich bei der Tabelle: " & Tabellenname)
        End If

    End Sub

    Private Sub CmdFilterAusschalten_Click(sender As Object, e As EventArgs) Handles CmdFilterAusschalten.Click

        If BPDataset.IsRanged Then
            BPDataset.CancelRange()
        End If

        Try
            ' Returns to the ID order used by the export, where the table has that index.
            BPDataset.Indices("ID").Select()
        Catch ex As Exception

        End Try

        LblAnzahl.Text = "Datensatzanzahl:" & BPDataset.RecordCount.ToString

        CmdDSFirst.PerformClick()

    End Sub

End Class
End Namespace
