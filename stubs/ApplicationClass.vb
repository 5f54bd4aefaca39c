' Stand-in for the ERP host application's automation object (the COM server that `New
' BpNT.ApplicationClass` starts on Windows). It logs on against the firm, user and password of
' Hostdaten.xml, refuses every licence key, and serves the tables of Hostdaten.
Namespace BpNT

Public Class ApplicationClass
    Implements IAutoApplication

    Private Const NurKundendaten As String = "GetKundendaten"

    Private Angemeldet As Boolean
    Private KundendatenFrei As Boolean
    Private Mandant As String

    ''' <summary>
    ''' Init("GetKundendaten", "", "", "") allows GetKundendaten and GetVersion and keeps a logon.
    ''' Any other Init logs off, then needs the firm name, user and password of the data file,
    ''' compared with case; a licence key is never accepted.
    ''' </summary>
    Public Sub Init(ByVal Firma As String, ByVal Key As String, ByVal Benutzer As String, ByVal Kennwort As String) Implements IAutoApplication.Init
        Dim Daten As Hostdaten = Hostdaten.Daten
        If Firma = NurKundendaten AndAlso Key = "" AndAlso Benutzer = "" AndAlso Kennwort = "" Then
            KundendatenFrei = True
            Exit Sub
        End If
        LogOff()
        If Key <> "" Then Throw New UnauthorizedAccessException("Der Lizenzschlüssel ist ungültig.")
        If Firma <> Daten.Firmenname Then Throw New UnauthorizedAccessException("Der Firmenname '" & Firma & "' ist nicht bekannt.")
        If Benutzer <> Daten.Benutzer OrElse Kennwort <> Daten.Kennwort Then Throw New UnauthorizedAccessException("Anmeldename oder Kennwort sind falsch.")
        Angemeldet = True
        KundendatenFrei = True
    End Sub

    Public Sub LogOff() Implements IAutoApplication.LogOff
        Angemeldet = False
        KundendatenFrei = False
        Mandant = Nothing
    End Sub

    Private Sub Pruefen(ByVal Erlaubt As Boolean)
        If Not Erlaubt Then Throw New InvalidOperationException("Die Anwendung ist nicht initialisiert.")
    End Sub

    ''' <summary>
    ''' Customer number, firm name and postcode of the data file.
    ''' </summary>
    Public Sub GetKundendaten(ByRef Kundennummer As String, ByRef Firmenname As String, ByRef Postleitzahl As String) Implements IAutoApplication.GetKundendaten
        Pruefen(KundendatenFrei)
        Kundennummer = Hostdaten.Daten.Kundennummer
        Firmenname = Hostdaten.Daten.Firmenname
        Postleitzahl = Hostdaten.Daten.Postleitzahl
    End Sub

    Public Function GetVersion() As String Implements IAutoApplication.GetVersion
        Pruefen(KundendatenFrei)
        Return Hostdaten.Daten.Version
    End Function

    Public ReadOnly Property MandList As AutoDataSet Implements IAutoApplication.MandList
        Get
            Throw New NotImplementedException()
        End Get
    End Property

    Public Sub SelectMand(ByVal MandNr As String) Implements IAutoApplication.SelectMand
        Pruefen(Angemeldet)
        If Not Hostdaten.Daten.Mandanten.Contains(MandNr) Then Throw New ArgumentException("Den Mandanten '" & MandNr & "' gibt es nicht.")
        Mandant = MandNr
    End Sub

    ''' <summary>
    ''' The tables of the selected client.
    ''' </summary>
    Public ReadOnly Property DataSetInfos As AutoDataSetInfos Implements IAutoApplication.DataSetInfos
        Get
            Pruefen(Angemeldet)
            If Mandant Is Nothing Then Throw New InvalidOperationException("Es ist kein Mandant gewählt.")
            Return New Tabellenliste(Hostdaten.Daten.Tabellen)
        End Get
    End Property

    Public Function GetSpecialObject(ByVal Objekt As SpecialObjects) As Object Implements IAutoApplication.GetSpecialObject
        Pruefen(Angemeldet)
        Return New AppObjekt()
    End Function
End Class

Friend Class Tabellenliste
    Implements AutoDataSetInfos

    Private ReadOnly Tabellen As List(Of Tabellenbeschreibung)

    Friend Sub New(ByVal Liste As List(Of Tabellenbeschreibung))
        Tabellen = Liste
    End Sub

    ''' <summary>
    ''' An unknown name throws.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal Name As String) As AutoDataSetInfo Implements AutoDataSetInfos.Item
        Get
            Dim t As Tabellenbeschreibung = Tabellen.FirstOrDefault(Function(x) String.Equals(x.TabName, Name, StringComparison.OrdinalIgnoreCase))
            If t Is Nothing Then Throw New ArgumentException("Die Tabelle '" & Name & "' gibt es nicht.")
            Return t
        End Get
    End Property
    Public ReadOnly Property Count As Integer Implements IAutoDataSetInfos.Count
        Get
            Return Tabellen.Count
        End Get
    End Property
    Public Function GetEnumerator() As IEnumerator Implements IAutoDataSetInfos.GetEnumerator, IEnumerable.GetEnumerator
        Return Tabellen.GetEnumerator()
    End Function
    Public ReadOnly Property Values(ByVal Name As String) As Object Implements IAutoDataSetInfos.Values
        Get
            Throw New NotImplementedException()
        End Get
    End Property
End Class

''' <summary>
''' The application variables: ArtikelVarianten is the number of variant slots of the data file.
''' </summary>
Friend Class AppObjekt
    Implements IAutoAppObject2

    Public Function GetAppVar(ByVal Variable As AppVariablen) As Object Implements IAutoAppObject2.GetAppVar
        Return Hostdaten.Daten.ArtikelVarianten
    End Function

    Public ReadOnly Property Application As IAutoApplication Implements IAutoAppObject.Application, IAutoAppObject2.Application
        Get
            Throw New NotImplementedException()
        End Get
    End Property
    Public ReadOnly Property Parent As IAutoBase Implements IAutoAppObject.Parent, IAutoAppObject2.Parent
        Get
            Throw New NotImplementedException()
        End Get
    End Property
    Public Function GetAppProcessId() As UInteger Implements IAutoAppObject.GetAppProcessId, IAutoAppObject2.GetAppProcessId
        Throw New NotImplementedException()
    End Function
End Class
End Namespace
