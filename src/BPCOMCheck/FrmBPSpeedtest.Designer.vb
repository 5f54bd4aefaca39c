Namespace BPCOMCheck
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBPSpeedtest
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmBPSpeedtest))
        Me.LblHinweis = New System.Windows.Forms.Label()
        Me.LblReferenzgeschwindigkeit = New System.Windows.Forms.Label()
        Me.LblAnzahlDatensätze = New System.Windows.Forms.Label()
        Me.TxtAnzahlDatensätze = New System.Windows.Forms.MaskedTextBox()
        Me.LblStartArtNr = New System.Windows.Forms.Label()
        Me.CmdArtikelAnlegen = New System.Windows.Forms.Button()
        Me.CmdArtikelLoeschen = New System.Windows.Forms.Button()
        Me.CmdArtikelAnlegenundLoeschen = New System.Windows.Forms.Button()
        Me.TxtArtNrPräfix = New System.Windows.Forms.TextBox()
        Me.PBarFortschritt = New System.Windows.Forms.ProgressBar()
        Me.CmdAbbruch = New System.Windows.Forms.Button()
        Me.BGWSpeedtest = New System.ComponentModel.BackgroundWorker()
        Me.TxtAblauf = New System.Windows.Forms.TextBox()
        Me.TxtStartArtNr = New System.Windows.Forms.MaskedTextBox()
        Me.SuspendLayout()
        '
        'LblHinweis
        '
        Me.LblHinweis.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblHinweis.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblHinweis.Location = New System.Drawing.Point(12, 9)
        Me.LblHinweis.Name = "LblHinweis"
        Me.LblHinweis.Size = New System.Drawing.Size(699, 140)
        Me.LblHinweis.TabIndex = 0
        Me.LblHinweis.Text = "Hinweis"
        '
        'LblReferenzgeschwindigkeit
        '
        Me.LblReferenzgeschwindigkeit.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblReferenzgeschwindigkeit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblReferenzgeschwindigkeit.Location = New System.Drawing.Point(12, 159)
        Me.LblReferenzgeschwindigkeit.Name = "LblReferenzgeschwindigkeit"
        Me.LblReferenzgeschwindigkeit.Size = New System.Drawing.Size(296, 186)
        Me.LblReferenzgeschwindigkeit.TabIndex = 1
        Me.LblReferenzgeschwindigkeit.Text = "Referenzgeschwindigkeit"
        '
        'LblAnzahlDatensätze
        '
        Me.LblAnzahlDatensätze.AutoSize = True
        Me.LblAnzahlDatensätze.Location = New System.Drawing.Point(314, 160)
        Me.LblAnzahlDatensätze.Name = "LblAnzahlDatensätze"
        Me.LblAnzahlDatensätze.Size = New System.Drawing.Size(96, 13)
        Me.LblAnzahlDatensätze.TabIndex = 2
        Me.LblAnzahlDatensätze.Text = "Anzahl Datensätze"
        '
        'TxtAnzahlDatensätze
        '
        Me.TxtAnzahlDatensätze.Location = New System.Drawing.Point(416, 157)
        Me.TxtAnzahlDatensätze.Mask = "99999990"
        Me.TxtAnzahlDatensätze.Name = "TxtAnzahlDatensätze"
        Me.TxtAnzahlDatensätze.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.TxtAnzahlDatensätze.Size = New System.Drawing.Size(62, 20)
        Me.TxtAnzahlDatensätze.TabIndex = 0
        Me.TxtAnzahlDatensätze.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LblStartArtNr
        '
        Me.LblStartArtNr.AutoSize = True
        Me.LblStartArtNr.Location = New System.Drawing.Point(314, 186)
        Me.LblStartArtNr.Name = "LblStartArtNr"
        Me.LblStartArtNr.Size = New System.Drawing.Size(98, 13)
        Me.LblStartArtNr.TabIndex = 5
        Me.LblStartArtNr.Text = "Start Artikelnummer"
        '
        'CmdArtikelAnlegen
        '
        Me.CmdArtikelAnlegen.Location = New System.Drawing.Point(314, 215)
        Me.CmdArtikelAnlegen.Name = "CmdArtikelAnlegen"
        Me.CmdArtikelAnlegen.Size = New System.Drawing.Size(127, 26)
        Me.CmdArtikelAnlegen.TabIndex = 3
        Me.CmdArtikelAnlegen.Text = "nur anlegen"
        Me.CmdArtikelAnlegen.UseVisualStyleBackColor = True
        '
        'CmdArtikelLoeschen
        '
        Me.CmdArtikelLoeschen.Location = New System.Drawing.Point(447, 215)
        Me.CmdArtikelLoeschen.Name = "CmdArtikelLoeschen"
        Me.CmdArtikelLoeschen.Size = New System.Drawing.Size(127, 26)
        Me.CmdArtikelLoeschen.TabIndex = 4
        Me.CmdArtikelLoeschen.Text = "nur löschen"
        Me.CmdArtikelLoeschen.UseVisualStyleBackColor = True
        '
        'CmdArtikelAnlegenundLoeschen
        '
        Me.CmdArtikelAnlegenundLoeschen.Location = New System.Drawing.Point(580, 215)
        Me.CmdArtikelAnlegenundLoeschen.Name = "CmdArtikelAnlegenundLoeschen"
        Me.CmdArtikelAnlegenundLoeschen.Size = New System.Drawing.Size(127, 26)
        Me.CmdArtikelAnlegenundLoeschen.TabIndex = 5
        Me.CmdArtikelAnlegenundLoeschen.Text = "anlegen und löschen"
        Me.CmdArtikelAnlegenundLoeschen.UseVisualStyleBackColor = True
        '
        'TxtArtNrPräfix
        '
        Me.TxtArtNrPräfix.Location = New System.Drawing.Point(416, 183)
        Me.TxtArtNrPräfix.Name = "TxtArtNrPräfix"
        Me.TxtArtNrPräfix.ReadOnly = True
        Me.TxtArtNrPräfix.Size = New System.Drawing.Size(62, 20)
        Me.TxtArtNrPräfix.TabIndex = 1
        '
        'PBarFortschritt
        '
        Me.PBarFortschritt.Location = New System.Drawing.Point(580, 157)
        Me.PBarFortschritt.Name = "PBarFortschritt"
        Me.PBarFortschritt.Size = New System.Drawing.Size(127, 20)
        Me.PBarFortschritt.TabIndex = 12
        Me.PBarFortschritt.Visible = False
        '
        'CmdAbbruch
        '
        Me.CmdAbbruch.Enabled = False
        Me.CmdAbbruch.Location = New System.Drawing.Point(580, 183)
        Me.CmdAbbruch.Name = "CmdAbbruch"
        Me.CmdAbbruch.Size = New System.Drawing.Size(127, 26)
        Me.CmdAbbruch.TabIndex = 6
        Me.CmdAbbruch.Text = "Abbruch"
        Me.CmdAbbruch.UseVisualStyleBackColor = True
        '
        'BGWSpeedtest
        '
        Me.BGWSpeedtest.WorkerReportsProgress = True
        Me.BGWSpeedtest.WorkerSupportsCancellation = True
        '
        'TxtAblauf
        '
        Me.TxtAblauf.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtAblauf.Location = New System.Drawing.Point(314, 247)
        Me.TxtAblauf.Multiline = True
        Me.TxtAblauf.Name = "TxtAblauf"
        Me.TxtAblauf.ReadOnly = True
        Me.TxtAblauf.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtAblauf.Size = New System.Drawing.Size(398, 214)
        Me.TxtAblauf.TabIndex = 14
        '
        'TxtStartArtNr
        '
        Me.TxtStartArtNr.Location = New System.Drawing.Point(484, 183)
        Me.TxtStartArtNr.Mask = "99999990"
        Me.TxtStartArtNr.Name = "TxtStartArtNr"
        Me.TxtStartArtNr.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.TxtStartArtNr.Size = New System.Drawing.Size(62, 20)
        Me.TxtStartArtNr.TabIndex = 2
        Me.TxtStartArtNr.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'FrmBPSpeedtest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(724, 501)
        Me.Controls.Add(Me.TxtStartArtNr)
        Me.Controls.Add(Me.TxtAblauf)
        Me.Controls.Add(Me.CmdAbbruch)
        Me.Controls.Add(Me.PBarFortschritt)
        Me.Controls.Add(Me.TxtArtNrPräfix)
        Me.Controls.Add(Me.CmdArtikelAnlegenundLoeschen)
        Me.Controls.Add(Me.CmdArtikelLoeschen)
        Me.Controls.Add(Me.CmdArtikelAnlegen)
        Me.Controls.Add(Me.LblStartArtNr)
        Me.Controls.Add(Me.TxtAnzahlDatensätze)
        Me.Controls.Add(Me.LblAnzahlDatensätze)
        Me.Controls.Add(Me.LblReferenzgeschwindigkeit)
        Me.Controls.Add(Me.LblHinweis)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(730, 530)
        Me.Name = "FrmBPSpeedtest"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "büro+ Speedtest"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblHinweis As Label
    Friend WithEvents LblReferenzgeschwindigkeit As Label
    Friend WithEvents LblAnzahlDatensätze As Label
    Friend WithEvents TxtAnzahlDatensätze As MaskedTextBox
    Friend WithEvents LblStartArtNr As Label
    Friend WithEvents CmdArtikelAnlegen As Button
    Friend WithEvents CmdArtikelLoeschen As Button
    Friend WithEvents CmdArtikelAnlegenundLoeschen As Button
    Friend WithEvents TxtArtNrPräfix As TextBox
    Friend WithEvents PBarFortschritt As ProgressBar
    Friend WithEvents CmdAbbruch As Button
    Friend WithEvents BGWSpeedtest As System.ComponentModel.BackgroundWorker
    Friend WithEvents TxtAblauf As TextBox
    Friend WithEvents TxtStartArtNr As MaskedTextBox
End Class
End Namespace
