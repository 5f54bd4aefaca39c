Namespace BPCOMCheck
''' <summary>
''' Writes every field of the records with the entered key in the chosen table to the log
''' (BPReadAllValues) and then opens the log folder.
''' </summary>
Public Class FrmBPAuslesen
    Private Sub FrmBPAuslesen_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        FrmHauptform.Show()
        FrmHauptform.BringToFront()
        Me.Hide()
    End Sub

    Private Sub FrmBPAuslesen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If ComboTabelle.SelectedIndex < 0 Then ComboTabelle.SelectedIndex = 0
    End Sub

    Private Sub CmdStart_Click(sender As Object, e As EventArgs) Handles CmdStart.Click
        Protokollfunktion = True
        BPReadAllValues(ComboTabelle.Text, TxtSuchwert.Text.Trim)
        Protokollordneröffnen()
    End Sub
End Class
End Namespace
