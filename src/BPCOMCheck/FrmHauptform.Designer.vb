Namespace BPCOMCheck
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmHauptform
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmHauptform))
        Me.lblBPFirmenname = New System.Windows.Forms.Label()
        Me.txtBPFirmenname = New System.Windows.Forms.TextBox()
        Me.txtBPMandant = New System.Windows.Forms.TextBox()
        Me.lblBPMandant = New System.Windows.Forms.Label()
        Me.txtBPAnmeldename = New System.Windows.Forms.TextBox()
        Me.lblBPAnmeldename = New System.Windows.Forms.Label()
        Me.txtBPKennwort = New System.Windows.Forms.TextBox()
        Me.lblBPKennwort = New System.Windows.Forms.Label()
        Me.cmdprüfen = New System.Windows.Forms.Button()
        Me.txtBPPruefung = New System.Windows.Forms.TextBox()
        Me.cmdTabellenundFelder = New System.Windows.Forms.Button()
        Me.cmdInfo = New System.Windows.Forms.Button()
        Me.RTFHilfe = New System.Windows.Forms.RichTextBox()
        Me.cmdHilfe = New System.Windows.Forms.Button()
        Me.cmdSpeedtest = New System.Windows.Forms.Button()
        Me.cmdFirmendaten = New System.Windows.Forms.Button()
        Me.cmdAuslesen = New System.Windows.Forms.Button()
        Me.CmdHtml2RTFConvert = New System.Windows.Forms.Button()
        Me.CmdAdrUmsMail = New System.Windows.Forms.Button()
        Me.CmdSonderfunktion = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblBPFirmenname
        '
        Me.lblBPFirmenname.AutoSize = True
        Me.lblBPFirmenname.Location = New System.Drawing.Point(12, 9)
        Me.lblBPFirmenname.Name = "lblBPFirmenname"
        Me.lblBPFirmenname.Size = New System.Drawing.Size(64, 13)
        Me.lblBPFirmenname.TabIndex = 0
        Me.lblBPFirmenname.Text = "Firmenname"
        '
        'txtBPFirmenname
        '
        Me.txtBPFirmenname.Location = New System.Drawing.Point(12, 25)
        Me.txtBPFirmenname.Name = "txtBPFirmenname"
        Me.txtBPFirmenname.Size = New System.Drawing.Size(191, 20)
        Me.txtBPFirmenname.TabIndex = 1
        '
        'txtBPMandant
        '
        Me.txtBPMandant.Location = New System.Drawing.Point(240, 25)
        Me.txtBPMandant.Name = "txtBPMandant"
        Me.txtBPMandant.Size = New System.Drawing.Size(150, 20)
        Me.txtBPMandant.TabIndex = 3
        '
        'lblBPMandant
        '
        Me.lblBPMandant.AutoSize = True
        Me.lblBPMandant.Location = New System.Drawing.Point(237, 9)
        Me.lblBPMandant.Name = "lblBPMandant"
        Me.lblBPMandant.Size = New System.Drawing.Size(49, 13)
        Me.lblBPMandant.TabIndex = 2
        Me.lblBPMandant.Text = "Mandant"
        '
        'txtBPAnmeldename
        '
        Me.txtBPAnmeldename.Location = New System.Drawing.Point(396, 25)
        Me.txtBPAnmeldename.Name = "txtBPAnmeldename"
        Me.txtBPAnmeldename.Size = New System.Drawing.Size(150, 20)
        Me.txtBPAnmeldename.TabIndex = 5
        '
        'lblBPAnmeldename
        '
        Me.lblBPAnmeldename.AutoSize = True
        Me.lblBPAnmeldename.Location = New System.Drawing.Point(393, 9)
        Me.lblBPAnmeldename.Name = "lblBPAnmeldename"
        Me.lblBPAnmeldename.Size = New System.Drawing.Size(74, 13)
        Me.lblBPAnmeldename.TabIndex = 4
        Me.lblBPAnmeldename.Text = "Anmeldename"
        '
        'txtBPKennwort
        '
        Me.txtBPKennwort.Location = New System.Drawing.Point(552, 26)
        Me.txtBPKennwort.Name = "txtBPKennwort"
        Me.txtBPKennwort.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtBPKennwort.Size = New System.Drawing.Size(150, 20)
        Me.txtBPKennwort.TabIndex = 7
        '
        'lblBPKennwort
        '
        Me.lblBPKennwort.AutoSize = True
        Me.lblBPKennwort.Location = New System.Drawing.Point(549, 9)
        Me.lblBPKennwort.Name = "lblBPKennwort"
        Me.lblBPKennwort.Size = New System.Drawing.Size(52, 13)
        Me.lblBPKennwort.TabIndex = 6
        Me.lblBPKennwort.Text = "Kennwort"
        '
        'cmdprüfen
        '
        Me.cmdprüfen.Location = New System.Drawing.Point(12, 51)
        Me.cmdprüfen.Name = "cmdprüfen"
        Me.cmdprüfen.Size = New System.Drawing.Size(131, 25)
        Me.cmdprüfen.TabIndex = 9
        Me.cmdprüfen.Text = "&Prüfung starten"
        Me.cmdprüfen.UseVisualStyleBackColor = True
        '
        'txtBPPruefung
        '
        Me.txtBPPruefung.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtBPPruefung.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBPPruefung.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBPPruefung.Location = New System.Drawing.Point(12, 82)
        Me.txtBPPruefung.Multiline = True
        Me.txtBPPruefung.Name = "txtBPPruefung"
        Me.txtBPPruefung.ReadOnly = True
        Me.txtBPPruefung.Size = New System.Drawing.Size(690, 367)
        Me.txtBPPruefung.TabIndex = 20
        '
        'cmdTabellenundFelder
        '
        Me.cmdTabellenundFelder.Enabled = False
        Me.cmdTabellenundFelder.Location = New System.Drawing.Point(12, 455)
        Me.cmdTabellenundFelder.Name = "cmdTabellenundFelder"
        Me.cmdTabellenundFelder.Size = New System.Drawing.Size(117, 25)
        Me.cmdTabellenundFelder.TabIndex = 21
        Me.cmdTabellenundFelder.Text = "&Tabellen und Felder"
        Me.cmdTabellenundFelder.UseVisualStyleBackColor = True
        '
        'cmdInfo
        '
        Me.cmdInfo.Location = New System.Drawing.Point(649, 455)
        Me.cmdInfo.Name = "cmdInfo"
        Me.cmdInfo.Size = New System.Drawing.Size(53, 25)
        Me.cmdInfo.TabIndex = 22
        Me.cmdInfo.Text = "Info"
        Me.cmdInfo.UseVisualStyleBackColor = True
        '
        'RTFHilfe
        '
        Me.RTFHilfe.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RTFHilfe.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RTFHilfe.Location = New System.Drawing.Point(183, 65)
        Me.RTFHilfe.Name = "RTFHilfe"
        Me.RTFHilfe.Size = New System.Drawing.Size(357, 230)
        Me.RTFHilfe.TabIndex = 23
        Me.RTFHilfe.Text = ""
        Me.RTFHilfe.Visible = False
        '
        'cmdHilfe
        '
        Me.cmdHilfe.Location = New System.Drawing.Point(571, 51)
        Me.cmdHilfe.Name = "cmdHilfe"
        Me.cmdHilfe.Size = New System.Drawing.Size(131, 25)
        Me.cmdHilfe.TabIndex = 24
        Me.cmdHilfe.Text = "&Hilfe"
        Me.cmdHilfe.UseVisualStyleBackColor = True
        '
        'cmdSpeedtest
        '
        Me.cmdSpeedtest.Enabled = False
        Me.cmdSpeedtest.Location = New System.Drawing.Point(135, 455)
        Me.cmdSpeedtest.Name = "cmdSpeedtest"
        Me.cmdSpeedtest.Size = New System.Drawing.Size(85, 25)
        Me.cmdSpeedtest.TabIndex = 25
        Me.cmdSpeedtest.Text = "&Speedtest"
        Me.cmdSpeedtest.UseVisualStyleBackColor = True
        '
        'cmdFirmendaten
        '
        Me.cmdFirmendaten.Location = New System.Drawing.Point(209, 25)
        Me.cmdFirmendaten.Name = "cmdFirmendaten"
        Me.cmdFirmendaten.Size = New System.Drawing.Size(25, 20)
        Me.cmdFirmendaten.TabIndex = 26
        Me.cmdFirmendaten.Text = "..."
        Me.cmdFirmendaten.UseVisualStyleBackColor = True
        '
        'cmdAuslesen
        '
        Me.cmdAuslesen.Enabled = False
        Me.cmdAuslesen.Location = New System.Drawing.Point(226, 455)
        Me.cmdAuslesen.Name = "cmdAuslesen"
        Me.cmdAuslesen.Size = New System.Drawing.Size(96, 25)
        Me.cmdAuslesen.TabIndex = 27
        Me.cmdAuslesen.Text = "Felder &auslesen"
        Me.cmdAuslesen.UseVisualStyleBackColor = True
        '
        'CmdHtml2RTFConvert
        '
        Me.CmdHtml2RTFConvert.Enabled = False
        Me.CmdHtml2RTFConvert.Location = New System.Drawing.Point(328, 455)
        Me.CmdHtml2RTFConvert.Name = "CmdHtml2RTFConvert"
        Me.CmdHtml2RTFConvert.Size = New System.Drawing.Size(123, 25)
        Me.CmdHtml2RTFConvert.TabIndex = 27
        Me.CmdHtml2RTFConvert.Text = "HTML 2 RTF Convert"
        Me.CmdHtml2RTFConvert.UseVisualStyleBackColor = True
        '
        'CmdAdrUmsMail
        '
        Me.CmdAdrUmsMail.Location = New System.Drawing.Point(502, 455)
        Me.CmdAdrUmsMail.Name = "CmdAdrUmsMail"
        Me.CmdAdrUmsMail.Size = New System.Drawing.Size(80, 25)
        Me.CmdAdrUmsMail.TabIndex = 28
        Me.CmdAdrUmsMail.Text = "AdrUmsMail"
        Me.CmdAdrUmsMail.UseVisualStyleBackColor = True
        Me.CmdAdrUmsMail.Visible = False
        '
        'CmdSonderfunktion
        '
        Me.CmdSonderfunktion.Enabled = False
        Me.CmdSonderfunktion.Location = New System.Drawing.Point(588, 455)
        Me.CmdSonderfunktion.Name = "CmdSonderfunktion"
        Me.CmdSonderfunktion.Size = New System.Drawing.Size(55, 25)
        Me.CmdSonderfunktion.TabIndex = 28
        Me.CmdSonderfunktion.Text = "***"
        Me.CmdSonderfunktion.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CmdSonderfunktion.UseVisualStyleBackColor = True
        '
        'FrmHauptform
        '
        Me.AcceptButton = Me.cmdprüfen
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(724, 501)
        Me.Controls.Add(Me.CmdSonderfunktion)
        Me.Controls.Add(Me.CmdAdrUmsMail)
        Me.Controls.Add(Me.CmdHtml2RTFConvert)
        Me.Controls.Add(Me.cmdAuslesen)
        Me.Controls.Add(Me.cmdFirmendaten)
        Me.Controls.Add(Me.cmdSpeedtest)
        Me.Controls.Add(Me.cmdHilfe)
        Me.Controls.Add(Me.RTFHilfe)
        Me.Controls.Add(Me.cmdInfo)
        Me.Controls.Add(Me.cmdTabellenundFelder)
        Me.Controls.Add(Me.txtBPPruefung)
        Me.Controls.Add(Me.cmdprüfen)
        Me.Controls.Add(Me.txtBPKennwort)
        Me.Controls.Add(Me.lblBPKennwort)
        Me.Controls.Add(Me.txtBPAnmeldename)
        Me.Controls.Add(Me.lblBPAnmeldename)
        Me.Controls.Add(Me.txtBPMandant)
        Me.Controls.Add(Me.lblBPMandant)
        Me.Controls.Add(Me.txtBPFirmenname)
        Me.Controls.Add(Me.lblBPFirmenname)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(730, 530)
        Me.Name = "FrmHauptform"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Testprogramm für die COM Schnittstelle von büro+            https://www.allerex-fn.d" &
    "e"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblBPFirmenname As Label
    Friend WithEvents txtBPFirmenname As TextBox
    Friend WithEvents txtBPMandant As TextBox
    Friend WithEvents lblBPMandant As Label
    Friend WithEvents txtBPAnmeldename As TextBox
    Friend WithEvents lblBPAnmeldename As Label
    Friend WithEvents txtBPKennwort As TextBox
    Friend WithEvents lblBPKennwort As Label
    Friend WithEvents cmdprüfen As Button
    Friend WithEvents txtBPPruefung As TextBox
    Friend WithEvents cmdTabellenundFelder As Button
    Friend WithEvents cmdInfo As Button
    Friend WithEvents RTFHilfe As RichTextBox
    Friend WithEvents cmdHilfe As Button
    Friend WithEvents cmdSpeedtest As Button
    Friend WithEvents cmdFirmendaten As Button
    Friend WithEvents cmdAuslesen As Button
    Friend WithEvents CmdHtml2RTFConvert As Button
    Friend WithEvents CmdAdrUmsMail As Button
    Friend WithEvents CmdSonderfunktion As Button
End Class
End Namespace
