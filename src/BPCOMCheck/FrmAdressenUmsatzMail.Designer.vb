Namespace BPCOMCheck
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmAdressenUmsatzMail
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmAdressenUmsatzMail))
        Me.LblHinweis = New System.Windows.Forms.Label()
        Me.ComboVorgangarten = New System.Windows.Forms.ComboBox()
        Me.LblJahr = New System.Windows.Forms.Label()
        Me.TxtJahr = New System.Windows.Forms.TextBox()
        Me.TxtZieldatei = New System.Windows.Forms.TextBox()
        Me.LblZieldatei = New System.Windows.Forms.Label()
        Me.CmdStart = New System.Windows.Forms.Button()
        Me.LblImmer = New System.Windows.Forms.Label()
        Me.TxtDieImmer = New System.Windows.Forms.TextBox()
        Me.LblLoginHinweis = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'LblHinweis
        '
        Me.LblHinweis.Location = New System.Drawing.Point(12, 39)
        Me.LblHinweis.Name = "LblHinweis"
        Me.LblHinweis.Size = New System.Drawing.Size(768, 45)
        Me.LblHinweis.TabIndex = 0
        Me.LblHinweis.Text = resources.GetString("LblHinweis.Text")
        '
        'ComboVorgangarten
        '
        Me.ComboVorgangarten.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboVorgangarten.Font = New System.Drawing.Font("Courier New", 10.0!)
        Me.ComboVorgangarten.FormattingEnabled = True
        Me.ComboVorgangarten.Location = New System.Drawing.Point(77, 81)
        Me.ComboVorgangarten.Name = "ComboVorgangarten"
        Me.ComboVorgangarten.Size = New System.Drawing.Size(292, 24)
        Me.ComboVorgangarten.TabIndex = 0
        '
        'LblJahr
        '
        Me.LblJahr.AutoSize = True
        Me.LblJahr.Location = New System.Drawing.Point(44, 84)
        Me.LblJahr.Name = "LblJahr"
        Me.LblJahr.Size = New System.Drawing.Size(27, 13)
        Me.LblJahr.TabIndex = 3
        Me.LblJahr.Text = "Jahr"
        '
        'TxtJahr
        '
        Me.TxtJahr.Location = New System.Drawing.Point(77, 111)
        Me.TxtJahr.Name = "TxtJahr"
        Me.TxtJahr.Size = New System.Drawing.Size(57, 20)
        Me.TxtJahr.TabIndex = 1
        '
        'TxtZieldatei
        '
        Me.TxtZieldatei.Location = New System.Drawing.Point(77, 137)
        Me.TxtZieldatei.Name = "TxtZieldatei"
        Me.TxtZieldatei.Size = New System.Drawing.Size(350, 20)
        Me.TxtZieldatei.TabIndex = 2
        Me.TxtZieldatei.Text = "C:\Temp\AdressenUmsatz.txt"
        '
        'LblZieldatei
        '
        Me.LblZieldatei.AutoSize = True
        Me.LblZieldatei.Location = New System.Drawing.Point(24, 110)
        Me.LblZieldatei.Name = "LblZieldatei"
        Me.LblZieldatei.Size = New System.Drawing.Size(47, 13)
        Me.LblZieldatei.TabIndex = 6
        Me.LblZieldatei.Text = "Zieldatei"
        '
        'CmdStart
        '
        Me.CmdStart.Location = New System.Drawing.Point(77, 313)
        Me.CmdStart.Name = "CmdStart"
        Me.CmdStart.Size = New System.Drawing.Size(149, 23)
        Me.CmdStart.TabIndex = 4
        Me.CmdStart.Text = "Start"
        Me.CmdStart.UseVisualStyleBackColor = True
        '
        'LblImmer
        '
        Me.LblImmer.AutoSize = True
        Me.LblImmer.Location = New System.Drawing.Point(24, 175)
        Me.LblImmer.Name = "LblImmer"
        Me.LblImmer.Size = New System.Drawing.Size(168, 13)
        Me.LblImmer.TabIndex = 8
        Me.LblImmer.Text = "die in jedem Fall (Komma getrennt)"
        '
        'TxtDieImmer
        '
        Me.TxtDieImmer.Location = New System.Drawing.Point(77, 191)
        Me.TxtDieImmer.Multiline = True
        Me.TxtDieImmer.Name = "TxtDieImmer"
        Me.TxtDieImmer.Size = New System.Drawing.Size(683, 116)
        Me.TxtDieImmer.TabIndex = 3
        '
        'LblLoginHinweis
        '
        Me.LblLoginHinweis.AutoSize = True
        Me.LblLoginHinweis.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLoginHinweis.Location = New System.Drawing.Point(-2, 9)
        Me.LblLoginHinweis.Name = "LblLoginHinweis"
        Me.LblLoginHinweis.Size = New System.Drawing.Size(790, 20)
        Me.LblLoginHinweis.TabIndex = 10
        Me.LblLoginHinweis.Text = "In dieses Formular kann man nur reinkommen, wenn im Firmenname 'allerex' bei de" &
    "r Anmeldung vorkommt!"
        '
        'FrmAdressenUmsatzMail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.LblLoginHinweis)
        Me.Controls.Add(Me.TxtDieImmer)
        Me.Controls.Add(Me.LblImmer)
        Me.Controls.Add(Me.CmdStart)
        Me.Controls.Add(Me.LblZieldatei)
        Me.Controls.Add(Me.TxtZieldatei)
        Me.Controls.Add(Me.TxtJahr)
        Me.Controls.Add(Me.LblJahr)
        Me.Controls.Add(Me.ComboVorgangarten)
        Me.Controls.Add(Me.LblHinweis)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmAdressenUmsatzMail"
        Me.Text = "Adressen --> Umsatz --> Mail"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LblHinweis As Label
    Friend WithEvents ComboVorgangarten As ComboBox
    Friend WithEvents LblJahr As Label
    Friend WithEvents TxtJahr As TextBox
    Friend WithEvents TxtZieldatei As TextBox
    Friend WithEvents LblZieldatei As Label
    Friend WithEvents CmdStart As Button
    Friend WithEvents LblImmer As Label
    Friend WithEvents TxtDieImmer As TextBox
    Friend WithEvents LblLoginHinweis As Label
End Class
End Namespace
