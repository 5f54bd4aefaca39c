Namespace BPCOMCheck
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmHTML2RTFConvert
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmHTML2RTFConvert))
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ComboHtml2RtfZielfeld = New System.Windows.Forms.ComboBox()
        Me.LblHtml2RtfZielfeld = New System.Windows.Forms.Label()
        Me.ComboHtml2RtfQuellfeld = New System.Windows.Forms.ComboBox()
        Me.LblHtml2RtfQuellfeld = New System.Windows.Forms.Label()
        Me.LblHTML2RTFHinweis = New System.Windows.Forms.Label()
        Me.CmdStartHTML2RTF = New System.Windows.Forms.Button()
        Me.PBarFortschritt = New System.Windows.Forms.ProgressBar()
        Me.LblFortschritt = New System.Windows.Forms.Label()
        Me.LblPandocHinweise = New System.Windows.Forms.Label()
        Me.LinkLabelPandoc = New System.Windows.Forms.LinkLabel()
        Me.TxtRTFArtNr = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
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
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewTextBoxColumn4.HeaderText = "Länge"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Width = 62
        '
        'ComboHtml2RtfZielfeld
        '
        Me.ComboHtml2RtfZielfeld.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboHtml2RtfZielfeld.FormattingEnabled = True
        Me.ComboHtml2RtfZielfeld.Location = New System.Drawing.Point(246, 82)
        Me.ComboHtml2RtfZielfeld.Name = "ComboHtml2RtfZielfeld"
        Me.ComboHtml2RtfZielfeld.Size = New System.Drawing.Size(83, 21)
        Me.ComboHtml2RtfZielfeld.TabIndex = 6
        '
        'LblHtml2RtfZielfeld
        '
        Me.LblHtml2RtfZielfeld.AutoSize = True
        Me.LblHtml2RtfZielfeld.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblHtml2RtfZielfeld.Location = New System.Drawing.Point(12, 85)
        Me.LblHtml2RtfZielfeld.Name = "LblHtml2RtfZielfeld"
        Me.LblHtml2RtfZielfeld.Size = New System.Drawing.Size(158, 13)
        Me.LblHtml2RtfZielfeld.TabIndex = 4
        Me.LblHtml2RtfZielfeld.Text = "Zielfeld (RTF Text) Artikel."
        '
        'ComboHtml2RtfQuellfeld
        '
        Me.ComboHtml2RtfQuellfeld.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboHtml2RtfQuellfeld.FormattingEnabled = True
        Me.ComboHtml2RtfQuellfeld.Location = New System.Drawing.Point(246, 55)
        Me.ComboHtml2RtfQuellfeld.Name = "ComboHtml2RtfQuellfeld"
        Me.ComboHtml2RtfQuellfeld.Size = New System.Drawing.Size(83, 21)
        Me.ComboHtml2RtfQuellfeld.TabIndex = 7
        '
        'LblHtml2RtfQuellfeld
        '
        Me.LblHtml2RtfQuellfeld.AutoSize = True
        Me.LblHtml2RtfQuellfeld.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblHtml2RtfQuellfeld.Location = New System.Drawing.Point(12, 58)
        Me.LblHtml2RtfQuellfeld.Name = "LblHtml2RtfQuellfeld"
        Me.LblHtml2RtfQuellfeld.Size = New System.Drawing.Size(228, 13)
        Me.LblHtml2RtfQuellfeld.TabIndex = 5
        Me.LblHtml2RtfQuellfeld.Text = "Quellfeld (HTML Quellcode): ARTIKEL."
        '
        'LblHTML2RTFHinweis
        '
        Me.LblHTML2RTFHinweis.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblHTML2RTFHinweis.Location = New System.Drawing.Point(12, 9)
        Me.LblHTML2RTFHinweis.Name = "LblHTML2RTFHinweis"
        Me.LblHTML2RTFHinweis.Size = New System.Drawing.Size(688, 34)
        Me.LblHTML2RTFHinweis.TabIndex = 3
        Me.LblHTML2RTFHinweis.Text = "Mit dieser Funktion haben Sie die Möglichkeit vorhandene Artikeltexte in Artikelb" &
    "ezeichnungen, die dort als HTML Quellcode hinterlegt sind in RTF umzuw" &
    "andeln."
        '
        'CmdStartHTML2RTF
        '
        Me.CmdStartHTML2RTF.Location = New System.Drawing.Point(346, 81)
        Me.CmdStartHTML2RTF.Name = "CmdStartHTML2RTF"
        Me.CmdStartHTML2RTF.Size = New System.Drawing.Size(137, 22)
        Me.CmdStartHTML2RTF.TabIndex = 8
        Me.CmdStartHTML2RTF.Text = "HTML in RTF convertieren"
        Me.CmdStartHTML2RTF.UseVisualStyleBackColor = True
        '
        'PBarFortschritt
        '
        Me.PBarFortschritt.Location = New System.Drawing.Point(346, 56)
        Me.PBarFortschritt.Name = "PBarFortschritt"
        Me.PBarFortschritt.Size = New System.Drawing.Size(198, 20)
        Me.PBarFortschritt.TabIndex = 9
        Me.PBarFortschritt.Visible = False
        '
        'LblFortschritt
        '
        Me.LblFortschritt.AutoSize = True
        Me.LblFortschritt.Location = New System.Drawing.Point(550, 58)
        Me.LblFortschritt.Name = "LblFortschritt"
        Me.LblFortschritt.Size = New System.Drawing.Size(56, 13)
        Me.LblFortschritt.TabIndex = 10
        Me.LblFortschritt.Text = "0/0 Artikel"
        Me.LblFortschritt.Visible = False
        '
        'LblPandocHinweise
        '
        Me.LblPandocHinweise.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblPandocHinweise.Location = New System.Drawing.Point(12, 106)
        Me.LblPandocHinweise.Name = "LblPandocHinweise"
        Me.LblPandocHinweise.Size = New System.Drawing.Size(688, 72)
        Me.LblPandocHinweise.TabIndex = 11
        Me.LblPandocHinweise.Text = "Label1"
        '
        'LinkLabelPandoc
        '
        Me.LinkLabelPandoc.AutoSize = True
        Me.LinkLabelPandoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabelPandoc.Location = New System.Drawing.Point(12, 188)
        Me.LinkLabelPandoc.Name = "LinkLabelPandoc"
        Me.LinkLabelPandoc.Size = New System.Drawing.Size(494, 20)
        Me.LinkLabelPandoc.TabIndex = 12
        Me.LinkLabelPandoc.TabStop = True
        Me.LinkLabelPandoc.Text = "https://dl.software.example/Dateien/V5/Pandoc/pandoc.exe"
        '
        'TxtRTFArtNr
        '
        Me.TxtRTFArtNr.Location = New System.Drawing.Point(12, 211)
        Me.TxtRTFArtNr.Multiline = True
        Me.TxtRTFArtNr.Name = "TxtRTFArtNr"
        Me.TxtRTFArtNr.ReadOnly = True
        Me.TxtRTFArtNr.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtRTFArtNr.Size = New System.Drawing.Size(317, 198)
        Me.TxtRTFArtNr.TabIndex = 13
        Me.TxtRTFArtNr.Visible = False
        '
        'FrmHTML2RTFConvert
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(743, 629)
        Me.Controls.Add(Me.TxtRTFArtNr)
        Me.Controls.Add(Me.LinkLabelPandoc)
        Me.Controls.Add(Me.LblPandocHinweise)
        Me.Controls.Add(Me.LblFortschritt)
        Me.Controls.Add(Me.PBarFortschritt)
        Me.Controls.Add(Me.CmdStartHTML2RTF)
        Me.Controls.Add(Me.ComboHtml2RtfZielfeld)
        Me.Controls.Add(Me.LblHtml2RtfZielfeld)
        Me.Controls.Add(Me.ComboHtml2RtfQuellfeld)
        Me.Controls.Add(Me.LblHtml2RtfQuellfeld)
        Me.Controls.Add(Me.LblHTML2RTFHinweis)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(730, 530)
        Me.Name = "FrmHTML2RTFConvert"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "HTML zu RTF Converter"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents ComboHtml2RtfZielfeld As ComboBox
    Friend WithEvents LblHtml2RtfZielfeld As Label
    Friend WithEvents ComboHtml2RtfQuellfeld As ComboBox
    Friend WithEvents LblHtml2RtfQuellfeld As Label
    Friend WithEvents LblHTML2RTFHinweis As Label
    Friend WithEvents CmdStartHTML2RTF As Button
    Friend WithEvents PBarFortschritt As ProgressBar
    Friend WithEvents LblFortschritt As Label
    Friend WithEvents LblPandocHinweise As Label
    Friend WithEvents LinkLabelPandoc As LinkLabel
    Friend WithEvents TxtRTFArtNr As TextBox
End Class
End Namespace
