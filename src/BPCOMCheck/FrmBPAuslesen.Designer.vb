Namespace BPCOMCheck
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBPAuslesen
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmBPAuslesen))
        Me.LblHinweis = New System.Windows.Forms.Label()
        Me.LblTabelle = New System.Windows.Forms.Label()
        Me.ComboTabelle = New System.Windows.Forms.ComboBox()
        Me.LblSuchwert = New System.Windows.Forms.Label()
        Me.TxtSuchwert = New System.Windows.Forms.TextBox()
        Me.CmdStart = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LblHinweis
        '
        Me.LblHinweis.Location = New System.Drawing.Point(12, 9)
        Me.LblHinweis.Name = "LblHinweis"
        Me.LblHinweis.Size = New System.Drawing.Size(410, 45)
        Me.LblHinweis.TabIndex = 0
        Me.LblHinweis.Text = "Alle Felder der Datensätze mit dem eingegebenen Schlüssel werden in die Protokolldatei geschrieben, danach wird der Protokollordner geöffnet."
        '
        'LblTabelle
        '
        Me.LblTabelle.AutoSize = True
        Me.LblTabelle.Location = New System.Drawing.Point(12, 67)
        Me.LblTabelle.Name = "LblTabelle"
        Me.LblTabelle.Size = New System.Drawing.Size(43, 13)
        Me.LblTabelle.TabIndex = 1
        Me.LblTabelle.Text = "Tabelle"
        '
        'ComboTabelle
        '
        Me.ComboTabelle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboTabelle.FormattingEnabled = True
        Me.ComboTabelle.Items.AddRange(New Object() {"ARTIKEL", "ARTIKELKATEGORIEN", "ARTIKELLIEFERANTEN", "VORGANG", "VORGANGPOSITION", "VORGANGPOSITIONARCHIV", "ADRESSEN", "ANSCHRIFTEN", "ANSPRECHPARTNER", "DOKUMENTE", "LAGER"})
        Me.ComboTabelle.Location = New System.Drawing.Point(112, 64)
        Me.ComboTabelle.Name = "ComboTabelle"
        Me.ComboTabelle.Size = New System.Drawing.Size(200, 21)
        Me.ComboTabelle.TabIndex = 2
        '
        'LblSuchwert
        '
        Me.LblSuchwert.AutoSize = True
        Me.LblSuchwert.Location = New System.Drawing.Point(12, 96)
        Me.LblSuchwert.Name = "LblSuchwert"
        Me.LblSuchwert.Size = New System.Drawing.Size(76, 13)
        Me.LblSuchwert.TabIndex = 3
        Me.LblSuchwert.Text = "Schlüsselwert"
        '
        'TxtSuchwert
        '
        Me.TxtSuchwert.Location = New System.Drawing.Point(112, 93)
        Me.TxtSuchwert.Name = "TxtSuchwert"
        Me.TxtSuchwert.Size = New System.Drawing.Size(200, 20)
        Me.TxtSuchwert.TabIndex = 4
        '
        'CmdStart
        '
        Me.CmdStart.Location = New System.Drawing.Point(112, 128)
        Me.CmdStart.Name = "CmdStart"
        Me.CmdStart.Size = New System.Drawing.Size(149, 23)
        Me.CmdStart.TabIndex = 5
        Me.CmdStart.Text = "Start"
        Me.CmdStart.UseVisualStyleBackColor = True
        '
        'FrmBPAuslesen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(434, 171)
        Me.Controls.Add(Me.CmdStart)
        Me.Controls.Add(Me.TxtSuchwert)
        Me.Controls.Add(Me.LblSuchwert)
        Me.Controls.Add(Me.ComboTabelle)
        Me.Controls.Add(Me.LblTabelle)
        Me.Controls.Add(Me.LblHinweis)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmBPAuslesen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Felder auslesen"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblHinweis As Label
    Friend WithEvents LblTabelle As Label
    Friend WithEvents ComboTabelle As ComboBox
    Friend WithEvents LblSuchwert As Label
    Friend WithEvents TxtSuchwert As TextBox
    Friend WithEvents CmdStart As Button
End Class
End Namespace
