Imports System.Reflection
Imports System.Threading
Imports BPCOMCheck

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Answers the modal dialogs (message and input boxes) that the program opens, in the order given,
''' and keeps their texts. Its timer ticks inside the dialog's own message loop. An answer is a
''' DialogResult for a message box or a String for an input box; without one, OK.
''' </summary>
Friend NotInheritable Class Dialoge
    Implements IDisposable

    Private WithEvents Uhr As New Windows.Forms.Timer With {.Interval = 50}
    Private ReadOnly Antworten As New Queue(Of Object)
    Private ReadOnly Erledigt As New HashSet(Of Form)
    Public ReadOnly Texte As New List(Of String)

    Public Sub New(ParamArray Antworten() As Object)
        For Each Antwort As Object In Antworten
            Me.Antworten.Enqueue(Antwort)
        Next
        Uhr.Start()
    End Sub

    Private Sub Uhr_Tick(sender As Object, e As EventArgs) Handles Uhr.Tick
        For Each f As Form In New ArrayList(Application.OpenForms)
            If Not f.Modal OrElse Erledigt.Contains(f) Then Continue For
            Erledigt.Add(f)
            Dim Meldung As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            Texte.Add(If(Meldung IsNot Nothing, CStr(Meldung.GetValue(f)), String.Join(" ", f.Controls.OfType(Of Label).Select(Function(l) l.Text))))
            Dim Antwort As Object = If(Antworten.Count > 0, Antworten.Dequeue(), DialogResult.OK)
            If TypeOf Antwort Is String Then
                f.Controls.OfType(Of TextBox).First().Text = CStr(Antwort)
                f.DialogResult = DialogResult.OK
            Else
                f.DialogResult = CType(Antwort, DialogResult)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Uhr.Dispose()
    End Sub
End Class

''' <summary>
''' The program as a user drives it: the main form, the check with the data file's login, and
''' waiting on the message loop.
''' </summary>
Friend Module Programm
    Public Const Firma As String = "Allerex Musterfirma GmbH"

    Public Function Hauptform() As FrmHauptform
        If mdlAllgemein.Protokoll Is Nothing Then mdlAllgemein.Programmstart()
        If Not TypeOf SynchronizationContext.Current Is WindowsFormsSynchronizationContext Then
            SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        End If
        Dim h As FrmHauptform = My.MyProject.Forms.FrmHauptform
        h.Show()
        Return h
    End Function

    ''' <summary>
    ''' Fills the main form and clicks "Prüfen"; the answers go to the dialogs it opens.
    ''' </summary>
    Public Function Pruefen(Optional ByVal Kennwort As String = "Geheim1", Optional ByVal Mandant As String = "001", Optional ByVal Antworten() As Object = Nothing) As FrmHauptform
        Dim h As FrmHauptform = Hauptform()
        h.txtBPFirmenname.Enabled = True
        h.txtBPFirmenname.Text = Firma
        h.txtBPMandant.Text = Mandant
        h.txtBPAnmeldename.Text = "Admin"
        h.txtBPKennwort.Text = Kennwort
        Using d As New Dialoge(If(Antworten, New Object() {}))
            h.cmdprüfen.PerformClick()
        End Using
        Return h
    End Function

    Public Sub Warten(ByVal Bedingung As Func(Of Boolean), Optional ByVal Sekunden As Integer = 60)
        Dim Ende As Date = Now.AddSeconds(Sekunden)
        While Not Bedingung() AndAlso Now < Ende
            Application.DoEvents()
            Thread.Sleep(20)
        End While
        Assert.True(Bedingung(), "Zeitüberschreitung")
    End Sub

    ''' <summary>
    ''' A table of the host, opened as the program opens it.
    ''' </summary>
    Public Function Tabelle(ByVal Name As String) As BpNT.AutoDataSet
        Return bpnextklein.BPapp.DataSetInfos(Name).CreateDataSet()
    End Function

    Public Function Suchen(ByVal ds As BpNT.AutoDataSet, ByVal Index As String, ByVal Feld As String, ByVal Wert As Object) As Boolean
        ds.Indices(Index).Select()
        ds.SetKey()
        ds.Fields(Feld).Value = Wert
        Return ds.GotoKey()
    End Function
End Module
