Namespace BPCOMCheck
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmChangeVariantenNr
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmChangeVariantenNr))
        Me.LblHinweis = New System.Windows.Forms.Label()
        Me.CmdStart = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboAuspraegung = New System.Windows.Forms.ComboBox()
        Me.LblAuspraegung = New System.Windows.Forms.Label()
        Me.ComboVariante = New System.Windows.Forms.ComboBox()
        Me.LblVariante = New System.Windows.Forms.Label()
        Me.PBox_Arrow = New System.Windows.Forms.PictureBox()
        Me.LblZielnummer = New System.Windows.Forms.Label()
        Me.TxtZielnummer = New System.Windows.Forms.TextBox()
        Me.PBarFortschritt = New System.Windows.Forms.ProgressBar()
        Me.LblFortschritt = New System.Windows.Forms.Label()
        CType(Me.PBox_Arrow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LblHinweis
        '
        Me.LblHinweis.Location = New System.Drawing.Point(12, 44)
        Me.LblHinweis.Name = "LblHinweis"
        Me.LblHinweis.Size = New System.Drawing.Size(768, 45)
        Me.LblHinweis.TabIndex = 0
        Me.LblHinweis.Text = resources.GetString("LblHinweis.Text")
        '
        'CmdStart
        '
        Me.CmdStart.Location = New System.Drawing.Point(569, 139)
        Me.CmdStart.Name = "CmdStart"
        Me.CmdStart.Size = New System.Drawing.Size(149, 40)
        Me.CmdStart.TabIndex = 3
        Me.CmdStart.Text = "Start (es kommt nochmals eine Erklärung!)"
        Me.CmdStart.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(28, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(624, 20)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "In dieses Formular kann man nur reinkommen, wenn als Kennwort: VARIANTEN eingibt"
        '
        'ComboAuspraegung
        '
        Me.ComboAuspraegung.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ComboAuspraegung.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboAuspraegung.FormattingEnabled = True
        Me.ComboAuspraegung.Location = New System.Drawing.Point(82, 98)
        Me.ComboAuspraegung.Name = "ComboAuspraegung"
        Me.ComboAuspraegung.Size = New System.Drawing.Size(212, 21)
        Me.ComboAuspraegung.Sorted = True
        Me.ComboAuspraegung.TabIndex = 0
        '
        'LblAuspraegung
        '
        Me.LblAuspraegung.AutoSize = True
        Me.LblAuspraegung.Location = New System.Drawing.Point(12, 101)
        Me.LblAuspraegung.Name = "LblAuspraegung"
        Me.LblAuspraegung.Size = New System.Drawing.Size(64, 13)
        Me.LblAuspraegung.TabIndex = 12
        Me.LblAuspraegung.Text = "Ausprägung"
        '
        'ComboVariante
        '
        Me.ComboVariante.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ComboVariante.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ComboVariante.FormattingEnabled = True
        Me.ComboVariante.Location = New System.Drawing.Point(93, 158)
        Me.ComboVariante.Name = "ComboVariante"
        Me.ComboVariante.Size = New System.Drawing.Size(201, 21)
        Me.ComboVariante.TabIndex = 1
        '
        'LblVariante
        '
        Me.LblVariante.AutoSize = True
        Me.LblVariante.Location = New System.Drawing.Point(41, 161)
        Me.LblVariante.Name = "LblVariante"
        Me.LblVariante.Size = New System.Drawing.Size(46, 13)
        Me.LblVariante.TabIndex = 12
        Me.LblVariante.Text = "Variante"
        '
        'PBox_Arrow
        '
        Me.PBox_Arrow.Image = Global.My.Resources.Resources.arrow_down
        Me.PBox_Arrow.Location = New System.Drawing.Point(191, 126)
        Me.PBox_Arrow.Name = "PBox_Arrow"
        Me.PBox_Arrow.Size = New System.Drawing.Size(22, 26)
        Me.PBox_Arrow.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PBox_Arrow.TabIndex = 13
        Me.PBox_Arrow.TabStop = False
        '
        'LblZielnummer
        '
        Me.LblZielnummer.AutoSize = True
        Me.LblZielnummer.Location = New System.Drawing.Point(304, 139)
        Me.LblZielnummer.Name = "LblZielnummer"
        Me.LblZielnummer.Size = New System.Drawing.Size(205, 13)
        Me.LblZielnummer.TabIndex = 14
        Me.LblZielnummer.Text = "ändern in (auch Zeichen, max. Länge: 10)"
        '
        'TxtZielnummer
        '
        Me.TxtZielnummer.Location = New System.Drawing.Point(330, 158)
        Me.TxtZielnummer.MaxLength = 10
        Me.TxtZielnummer.Name = "TxtZielnummer"
        Me.TxtZielnummer.Size = New System.Drawing.Size(161, 20)
        Me.TxtZielnummer.TabIndex = 2
        '
        'PBarFortschritt
        '
        Me.PBarFortschritt.Location = New System.Drawing.Point(15, 245)
        Me.PBarFortschritt.Name = "PBarFortschritt"
        Me.PBarFortschritt.Size = New System.Drawing.Size(653, 43)
        Me.PBarFortschritt.TabIndex = 16
        Me.PBarFortschritt.Visible = False
        '
        'LblFortschritt
        '
        Me.LblFortschritt.AutoSize = True
        Me.LblFortschritt.Location = New System.Drawing.Point(12, 229)
        Me.LblFortschritt.Name = "LblFortschritt"
        Me.LblFortschritt.Size = New System.Drawing.Size(53, 13)
        Me.LblFortschritt.TabIndex = 17
        Me.LblFortschritt.Text = "Fortschritt"
        Me.LblFortschritt.Visible = False
        '
        'FrmChangeVariantenNr
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.LblFortschritt)
        Me.Controls.Add(Me.PBarFortschritt)
        Me.Controls.Add(Me.TxtZielnummer)
        Me.Controls.Add(Me.LblZielnummer)
        Me.Controls.Add(Me.PBox_Arrow)
        Me.Controls.Add(Me.LblVariante)
        Me.Controls.Add(Me.LblAuspraegung)
        Me.Controls.Add(Me.ComboVariante)
        Me.Controls.Add(Me.ComboAuspraegung)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CmdStart)
        Me.Controls.Add(Me.LblHinweis)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmChangeVariantenNr"
        Me.Text = "Nummer einer Variante ändern"
        CType(Me.PBox_Arrow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LblHinweis As Label
    Friend WithEvents CmdStart As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents ComboAuspraegung As ComboBox
    Friend WithEvents LblAuspraegung As Label
    Friend WithEvents ComboVariante As ComboBox
    Friend WithEvents LblVariante As Label
    Friend WithEvents PBox_Arrow As PictureBox
    Friend WithEvents LblZielnummer As Label
    Friend WithEvents TxtZielnummer As TextBox
    Friend WithEvents PBarFortschritt As ProgressBar
    Friend WithEvents LblFortschritt As Label
End Class
End Namespace
