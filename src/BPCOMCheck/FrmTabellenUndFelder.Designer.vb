Namespace BPCOMCheck
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTabellenundFelder
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmTabellenundFelder))
        Me.DtpWertDatum = New System.Windows.Forms.DateTimePicker()
        Me.LblWertDatum = New System.Windows.Forms.Label()
        Me.TxtWertString = New System.Windows.Forms.TextBox()
        Me.LblWertString = New System.Windows.Forms.Label()
        Me.LblBPFelder = New System.Windows.Forms.Label()
        Me.LblBPTabellen = New System.Windows.Forms.Label()
        Me.PBarFortschritt = New System.Windows.Forms.ProgressBar()
        Me.DGVBPFelder = New System.Windows.Forms.DataGridView()
        Me.Feldname = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Beschreibung = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Typ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Länge = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ComboBPTabellen = New System.Windows.Forms.ComboBox()
        Me.CmdErsetzen = New System.Windows.Forms.Button()
        Me.GrpBox = New System.Windows.Forms.GroupBox()
        Me.ChkWertBoolean = New System.Windows.Forms.CheckBox()
        Me.LblWahrFalschWert = New System.Windows.Forms.Label()
        Me.RTFHinweis = New System.Windows.Forms.RichTextBox()
        Me.PanelHintergrund = New System.Windows.Forms.PictureBox()
        Me.LblExportpfad = New System.Windows.Forms.Label()
        Me.TxtExportpfad = New System.Windows.Forms.TextBox()
        Me.CmdExportPfad = New System.Windows.Forms.Button()
        Me.CmdExportieren = New System.Windows.Forms.Button()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LblAnzahl = New System.Windows.Forms.Label()
        Me.LblWert = New System.Windows.Forms.Label()
        Me.TxtWert = New System.Windows.Forms.TextBox()
        Me.LblDSZeiger = New System.Windows.Forms.Label()
        Me.CmdDSLast = New System.Windows.Forms.Button()
        Me.CmdDSNext = New System.Windows.Forms.Button()
        Me.CmdDSPrev = New System.Windows.Forms.Button()
        Me.CmdDSFirst = New System.Windows.Forms.Button()
        Me.DGVBPIndizes = New System.Windows.Forms.DataGridView()
        Me.POS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Feldtyp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LblBPIndizes = New System.Windows.Forms.Label()
        Me.CmdFilter = New System.Windows.Forms.Button()
        Me.CmdFilterAusschalten = New System.Windows.Forms.Button()
        CType(Me.DGVBPFelder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBox.SuspendLayout()
        CType(Me.PanelHintergrund, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVBPIndizes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DtpWertDatum
        '
        Me.DtpWertDatum.CustomFormat = "dd.MM.yyyy HH:mm:ss"
        Me.DtpWertDatum.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DtpWertDatum.Location = New System.Drawing.Point(255, 46)
        Me.DtpWertDatum.Name = "DtpWertDatum"
        Me.DtpWertDatum.Size = New System.Drawing.Size(142, 20)
        Me.DtpWertDatum.TabIndex = 28
        '
        'LblWertDatum
        '
        Me.LblWertDatum.AutoSize = True
        Me.LblWertDatum.Location = New System.Drawing.Point(252, 25)
        Me.LblWertDatum.Name = "LblWertDatum"
        Me.LblWertDatum.Size = New System.Drawing.Size(81, 13)
        Me.LblWertDatum.TabIndex = 27
        Me.LblWertDatum.Text = "Datum (mit Zeit)"
        '
        'TxtWertString
        '
        Me.TxtWertString.Location = New System.Drawing.Point(6, 46)
        Me.TxtWertString.Name = "TxtWertString"
        Me.TxtWertString.Size = New System.Drawing.Size(229, 20)
        Me.TxtWertString.TabIndex = 26
        '
        'LblWertString
        '
        Me.LblWertString.AutoSize = True
        Me.LblWertString.Location = New System.Drawing.Point(6, 30)
        Me.LblWertString.Name = "LblWertString"
        Me.LblWertString.Size = New System.Drawing.Size(64, 13)
        Me.LblWertString.TabIndex = 25
        Me.LblWertString.Text = "String (Text)"
        '
        'LblBPFelder
        '
        Me.LblBPFelder.AutoSize = True
        Me.LblBPFelder.Location = New System.Drawing.Point(15, 69)
        Me.LblBPFelder.Name = "LblBPFelder"
        Me.LblBPFelder.Size = New System.Drawing.Size(106, 13)
        Me.LblBPFelder.TabIndex = 23
        Me.LblBPFelder.Text = "Felder in  der Tabelle"
        '
        'LblBPTabellen
        '
        Me.LblBPTabellen.Location = New System.Drawing.Point(9, 9)
        Me.LblBPTabellen.Name = "LblBPTabellen"
        Me.LblBPTabellen.Size = New System.Drawing.Size(122, 13)
        Me.LblBPTabellen.TabIndex = 22
        Me.LblBPTabellen.Text = "Tabellen im büro+"
        '
        'PBarFortschritt
        '
        Me.PBarFortschritt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PBarFortschritt.Location = New System.Drawing.Point(365, 6)
        Me.PBarFortschritt.Name = "PBarFortschritt"
        Me.PBarFortschritt.Size = New System.Drawing.Size(366, 21)
        Me.PBarFortschritt.TabIndex = 30
        '
        'DGVBPFelder
        '
        Me.DGVBPFelder.AllowUserToAddRows = False
        Me.DGVBPFelder.AllowUserToDeleteRows = False
        Me.DGVBPFelder.AllowUserToOrderColumns = True
        Me.DGVBPFelder.AllowUserToResizeRows = False
        Me.DGVBPFelder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGVBPFelder.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGVBPFelder.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVBPFelder.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Feldname, Me.Beschreibung, Me.Typ, Me.Länge})
        Me.DGVBPFelder.Location = New System.Drawing.Point(12, 95)
        Me.DGVBPFelder.Name = "DGVBPFelder"
        Me.DGVBPFelder.ReadOnly = True
        Me.DGVBPFelder.RowHeadersVisible = False
        Me.DGVBPFelder.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGVBPFelder.Size = New System.Drawing.Size(719, 141)
        Me.DGVBPFelder.TabIndex = 31
        '
        'Feldname
        '
        Me.Feldname.HeaderText = "Name"
        Me.Feldname.Name = "Feldname"
        Me.Feldname.ReadOnly = True
        Me.Feldname.Width = 60
        '
        'Beschreibung
        '
        Me.Beschreibung.HeaderText = "Beschreibung"
        Me.Beschreibung.Name = "Beschreibung"
        Me.Beschreibung.ReadOnly = True
        Me.Beschreibung.Width = 97
        '
        'Typ
        '
        Me.Typ.HeaderText = "Typ"
        Me.Typ.Name = "Typ"
        Me.Typ.ReadOnly = True
        Me.Typ.Width = 50
        '
        'Länge
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Länge.DefaultCellStyle = DataGridViewCellStyle4
        Me.Länge.HeaderText = "Länge"
        Me.Länge.Name = "Länge"
        Me.Länge.ReadOnly = True
        Me.Länge.Width = 62
        '
        'ComboBPTabellen
        '
        Me.ComboBPTabellen.DropDownWidth = 260
        Me.ComboBPTabellen.FormattingEnabled = True
        Me.ComboBPTabellen.Location = New System.Drawing.Point(137, 6)
        Me.ComboBPTabellen.Name = "ComboBPTabellen"
        Me.ComboBPTabellen.Size = New System.Drawing.Size(222, 21)
        Me.ComboBPTabellen.TabIndex = 32
        '
        'CmdErsetzen
        '
        Me.CmdErsetzen.Location = New System.Drawing.Point(661, 427)
        Me.CmdErsetzen.Name = "CmdErsetzen"
        Me.CmdErsetzen.Size = New System.Drawing.Size(70, 24)
        Me.CmdErsetzen.TabIndex = 33
        Me.CmdErsetzen.Text = "ersetzen"
        Me.CmdErsetzen.UseVisualStyleBackColor = True
        '
        'GrpBox
        '
        Me.GrpBox.Controls.Add(Me.ChkWertBoolean)
        Me.GrpBox.Controls.Add(Me.LblWahrFalschWert)
        Me.GrpBox.Controls.Add(Me.RTFHinweis)
        Me.GrpBox.Controls.Add(Me.TxtWertString)
        Me.GrpBox.Controls.Add(Me.LblWertString)
        Me.GrpBox.Controls.Add(Me.DtpWertDatum)
        Me.GrpBox.Controls.Add(Me.LblWertDatum)
        Me.GrpBox.Controls.Add(Me.PanelHintergrund)
        Me.GrpBox.Location = New System.Drawing.Point(12, 427)
        Me.GrpBox.Name = "GrpBox"
        Me.GrpBox.Size = New System.Drawing.Size(643, 190)
        Me.GrpBox.TabIndex = 35
        Me.GrpBox.TabStop = False
        Me.GrpBox.Text = "Werte in dem Feld in der ganzen Tabelle setzen:"
        '
        'ChkWertBoolean
        '
        Me.ChkWertBoolean.AutoSize = True
        Me.ChkWertBoolean.Location = New System.Drawing.Point(413, 48)
        Me.ChkWertBoolean.Name = "ChkWertBoolean"
        Me.ChkWertBoolean.Size = New System.Drawing.Size(15, 14)
        Me.ChkWertBoolean.TabIndex = 40
        Me.ChkWertBoolean.UseVisualStyleBackColor = True
        '
        'LblWahrFalschWert
        '
        Me.LblWahrFalschWert.AutoSize = True
        Me.LblWahrFalschWert.BackColor = System.Drawing.Color.Transparent
        Me.LblWahrFalschWert.Location = New System.Drawing.Point(386, 25)
        Me.LblWahrFalschWert.Name = "LblWahrFalschWert"
        Me.LblWahrFalschWert.Size = New System.Drawing.Size(75, 13)
        Me.LblWahrFalschWert.TabIndex = 38
        Me.LblWahrFalschWert.Text = "Wahr / Falsch"
        '
        'RTFHinweis
        '
        Me.RTFHinweis.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RTFHinweis.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RTFHinweis.Location = New System.Drawing.Point(9, 78)
        Me.RTFHinweis.Name = "RTFHinweis"
        Me.RTFHinweis.ReadOnly = True
        Me.RTFHinweis.Size = New System.Drawing.Size(628, 106)
        Me.RTFHinweis.TabIndex = 36
        Me.RTFHinweis.Text = "TestText"
        Me.RTFHinweis.Visible = False
        '
        'PanelHintergrund
        '
        Me.PanelHintergrund.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PanelHintergrund.Location = New System.Drawing.Point(496, 19)
        Me.PanelHintergrund.Name = "PanelHintergrund"
        Me.PanelHintergrund.Size = New System.Drawing.Size(59, 38)
        Me.PanelHintergrund.TabIndex = 39
        Me.PanelHintergrund.TabStop = False
        '
        'LblExportpfad
        '
        Me.LblExportpfad.AutoSize = True
        Me.LblExportpfad.Location = New System.Drawing.Point(9, 36)
        Me.LblExportpfad.Name = "LblExportpfad"
        Me.LblExportpfad.Size = New System.Drawing.Size(60, 13)
        Me.LblExportpfad.TabIndex = 36
        Me.LblExportpfad.Text = "Exportieren"
        '
        'TxtExportpfad
        '
        Me.TxtExportpfad.Location = New System.Drawing.Point(78, 33)
        Me.TxtExportpfad.Name = "TxtExportpfad"
        Me.TxtExportpfad.Size = New System.Drawing.Size(250, 20)
        Me.TxtExportpfad.TabIndex = 37
        '
        'CmdExportPfad
        '
        Me.CmdExportPfad.Location = New System.Drawing.Point(334, 33)
        Me.CmdExportPfad.Name = "CmdExportPfad"
        Me.CmdExportPfad.Size = New System.Drawing.Size(25, 20)
        Me.CmdExportPfad.TabIndex = 38
        Me.CmdExportPfad.Text = "..."
        Me.CmdExportPfad.UseVisualStyleBackColor = True
        '
        'CmdExportieren
        '
        Me.CmdExportieren.Location = New System.Drawing.Point(365, 33)
        Me.CmdExportieren.Name = "CmdExportieren"
        Me.CmdExportieren.Size = New System.Drawing.Size(75, 19)
        Me.CmdExportieren.TabIndex = 39
        Me.CmdExportieren.Text = "exportieren"
        Me.CmdExportieren.UseVisualStyleBackColor = True
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Name"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 60
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Beschreibung"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 97
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Typ"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 50
        '
        'DataGridViewTextBoxColumn4
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridViewTextBoxColumn4.HeaderText = "Länge"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Width = 62
        '
        'LblAnzahl
        '
        Me.LblAnzahl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblAnzahl.Location = New System.Drawing.Point(446, 33)
        Me.LblAnzahl.Name = "LblAnzahl"
        Me.LblAnzahl.Size = New System.Drawing.Size(285, 18)
        Me.LblAnzahl.TabIndex = 40
        Me.LblAnzahl.Text = "Anzahl"
        Me.LblAnzahl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblWert
        '
        Me.LblWert.Location = New System.Drawing.Point(401, 72)
        Me.LblWert.Name = "LblWert"
        Me.LblWert.Size = New System.Drawing.Size(122, 13)
        Me.LblWert.TabIndex = 47
        Me.LblWert.Text = "Wert"
        Me.LblWert.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtWert
        '
        Me.TxtWert.Location = New System.Drawing.Point(536, 69)
        Me.TxtWert.Name = "TxtWert"
        Me.TxtWert.ReadOnly = True
        Me.TxtWert.Size = New System.Drawing.Size(195, 20)
        Me.TxtWert.TabIndex = 46
        '
        'LblDSZeiger
        '
        Me.LblDSZeiger.Location = New System.Drawing.Point(264, 66)
        Me.LblDSZeiger.Name = "LblDSZeiger"
        Me.LblDSZeiger.Size = New System.Drawing.Size(64, 25)
        Me.LblDSZeiger.TabIndex = 45
        Me.LblDSZeiger.Text = "? / ???"
        Me.LblDSZeiger.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CmdDSLast
        '
        Me.CmdDSLast.Enabled = False
        Me.CmdDSLast.Location = New System.Drawing.Point(365, 66)
        Me.CmdDSLast.Name = "CmdDSLast"
        Me.CmdDSLast.Size = New System.Drawing.Size(25, 25)
        Me.CmdDSLast.TabIndex = 44
        Me.CmdDSLast.Text = ">|"
        Me.CmdDSLast.UseVisualStyleBackColor = True
        '
        'CmdDSNext
        '
        Me.CmdDSNext.Enabled = False
        Me.CmdDSNext.Location = New System.Drawing.Point(334, 66)
        Me.CmdDSNext.Name = "CmdDSNext"
        Me.CmdDSNext.Size = New System.Drawing.Size(25, 25)
        Me.CmdDSNext.TabIndex = 43
        Me.CmdDSNext.Text = ">"
        Me.CmdDSNext.UseVisualStyleBackColor = True
        '
        'CmdDSPrev
        '
        Me.CmdDSPrev.Enabled = False
        Me.CmdDSPrev.Location = New System.Drawing.Point(233, 66)
        Me.CmdDSPrev.Name = "CmdDSPrev"
        Me.CmdDSPrev.Size = New System.Drawing.Size(25, 25)
        Me.CmdDSPrev.TabIndex = 42
        Me.CmdDSPrev.Text = "<"
        Me.CmdDSPrev.UseVisualStyleBackColor = True
        '
        'CmdDSFirst
        '
        Me.CmdDSFirst.Enabled = False
        Me.CmdDSFirst.Location = New System.Drawing.Point(202, 66)
        Me.CmdDSFirst.Name = "CmdDSFirst"
        Me.CmdDSFirst.Size = New System.Drawing.Size(25, 25)
        Me.CmdDSFirst.TabIndex = 41
        Me.CmdDSFirst.Text = "|<"
        Me.CmdDSFirst.UseVisualStyleBackColor = True
        '
        'DGVBPIndizes
        '
        Me.DGVBPIndizes.AllowUserToAddRows = False
        Me.DGVBPIndizes.AllowUserToDeleteRows = False
        Me.DGVBPIndizes.AllowUserToOrderColumns = True
        Me.DGVBPIndizes.AllowUserToResizeRows = False
        Me.DGVBPIndizes.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGVBPIndizes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVBPIndizes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.POS, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8, Me.Feldtyp})
        Me.DGVBPIndizes.Location = New System.Drawing.Point(12, 261)
        Me.DGVBPIndizes.Name = "DGVBPIndizes"
        Me.DGVBPIndizes.ReadOnly = True
        Me.DGVBPIndizes.RowHeadersVisible = False
        Me.DGVBPIndizes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGVBPIndizes.Size = New System.Drawing.Size(555, 153)
        Me.DGVBPIndizes.TabIndex = 48
        '
        'POS
        '
        Me.POS.HeaderText = "Pos"
        Me.POS.Name = "POS"
        Me.POS.ReadOnly = True
        Me.POS.Visible = False
        Me.POS.Width = 31
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "Name"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Width = 60
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "Beschreibung"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.Width = 97
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "Feldname"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.Width = 78
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = "Feldbeschreibung"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.Width = 116
        '
        'Feldtyp
        '
        Me.Feldtyp.HeaderText = "Feldtyp"
        Me.Feldtyp.Name = "Feldtyp"
        Me.Feldtyp.ReadOnly = True
        Me.Feldtyp.Width = 66
        '
        'LblBPIndizes
        '
        Me.LblBPIndizes.AutoSize = True
        Me.LblBPIndizes.Location = New System.Drawing.Point(9, 245)
        Me.LblBPIndizes.Name = "LblBPIndizes"
        Me.LblBPIndizes.Size = New System.Drawing.Size(107, 13)
        Me.LblBPIndizes.TabIndex = 49
        Me.LblBPIndizes.Text = "Indizes in der Tabelle"
        '
        'CmdFilter
        '
        Me.CmdFilter.Location = New System.Drawing.Point(593, 261)
        Me.CmdFilter.Name = "CmdFilter"
        Me.CmdFilter.Size = New System.Drawing.Size(62, 38)
        Me.CmdFilter.TabIndex = 50
        Me.CmdFilter.Text = "Filter"
        Me.CmdFilter.UseVisualStyleBackColor = True
        '
        'CmdFilterAusschalten
        '
        Me.CmdFilterAusschalten.Location = New System.Drawing.Point(593, 316)
        Me.CmdFilterAusschalten.Name = "CmdFilterAusschalten"
        Me.CmdFilterAusschalten.Size = New System.Drawing.Size(62, 38)
        Me.CmdFilterAusschalten.TabIndex = 50
        Me.CmdFilterAusschalten.Text = "De-Filter"
        Me.CmdFilterAusschalten.UseVisualStyleBackColor = True
        '
        'FrmTabellenundFelder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(743, 629)
        Me.Controls.Add(Me.CmdFilterAusschalten)
        Me.Controls.Add(Me.CmdFilter)
        Me.Controls.Add(Me.DGVBPIndizes)
        Me.Controls.Add(Me.LblBPIndizes)
        Me.Controls.Add(Me.LblWert)
        Me.Controls.Add(Me.TxtWert)
        Me.Controls.Add(Me.LblDSZeiger)
        Me.Controls.Add(Me.CmdDSLast)
        Me.Controls.Add(Me.CmdDSNext)
        Me.Controls.Add(Me.CmdDSPrev)
        Me.Controls.Add(Me.CmdDSFirst)
        Me.Controls.Add(Me.LblAnzahl)
        Me.Controls.Add(Me.CmdExportieren)
        Me.Controls.Add(Me.CmdExportPfad)
        Me.Controls.Add(Me.TxtExportpfad)
        Me.Controls.Add(Me.LblExportpfad)
        Me.Controls.Add(Me.GrpBox)
        Me.Controls.Add(Me.CmdErsetzen)
        Me.Controls.Add(Me.ComboBPTabellen)
        Me.Controls.Add(Me.DGVBPFelder)
        Me.Controls.Add(Me.PBarFortschritt)
        Me.Controls.Add(Me.LblBPFelder)
        Me.Controls.Add(Me.LblBPTabellen)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(730, 530)
        Me.Name = "FrmTabellenundFelder"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tabellen und Felder"
        CType(Me.DGVBPFelder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBox.ResumeLayout(False)
        Me.GrpBox.PerformLayout()
        CType(Me.PanelHintergrund, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVBPIndizes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DtpWertDatum As DateTimePicker
    Friend WithEvents LblWertDatum As Label
    Friend WithEvents TxtWertString As TextBox
    Friend WithEvents LblWertString As Label
    Friend WithEvents LblBPFelder As Label
    Friend WithEvents LblBPTabellen As Label
    Friend WithEvents PBarFortschritt As ProgressBar
    Friend WithEvents DGVBPFelder As DataGridView
    Friend WithEvents ComboBPTabellen As ComboBox
    Friend WithEvents CmdErsetzen As Button
    Friend WithEvents GrpBox As GroupBox
    Friend WithEvents RTFHinweis As RichTextBox
    Friend WithEvents Feldname As DataGridViewTextBoxColumn
    Friend WithEvents Beschreibung As DataGridViewTextBoxColumn
    Friend WithEvents Typ As DataGridViewTextBoxColumn
    Friend WithEvents Länge As DataGridViewTextBoxColumn
    Friend WithEvents LblWahrFalschWert As Label
    Friend WithEvents PanelHintergrund As PictureBox
    Friend WithEvents ChkWertBoolean As CheckBox
    Friend WithEvents LblExportpfad As Label
    Friend WithEvents TxtExportpfad As TextBox
    Friend WithEvents CmdExportPfad As Button
    Friend WithEvents CmdExportieren As Button
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents LblAnzahl As Label
    Friend WithEvents LblWert As Label
    Friend WithEvents TxtWert As TextBox
    Friend WithEvents LblDSZeiger As Label
    Friend WithEvents CmdDSLast As Button
    Friend WithEvents CmdDSNext As Button
    Friend WithEvents CmdDSPrev As Button
    Friend WithEvents CmdDSFirst As Button
    Friend WithEvents DGVBPIndizes As DataGridView
    Friend WithEvents LblBPIndizes As Label
    Friend WithEvents POS As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As DataGridViewTextBoxColumn
    Friend WithEvents Feldtyp As DataGridViewTextBoxColumn
    Friend WithEvents CmdFilter As Button
    Friend WithEvents CmdFilterAusschalten As Button
End Class
End Namespace
