' Stand-in for the ERP host's database: the tables, the firm, the user and the clients that the
' host application stand-in (ApplicationClass) serves. Loaded once per process from Hostdaten.xml
' beside the program; the program's writes change it in memory only.
Imports System.Globalization
Imports System.Xml.Linq

Namespace BpNT

''' <summary>
''' One field of a table: its name, caption (Info), type name ("String", "Integer", "Boolean",
''' "Date", "Float", "Single", "Memo", "AutoInc") and size.
''' </summary>
Friend Class Feldbeschreibung
    Implements AutoFieldInfo

    Friend ReadOnly FeldName As String, Typ As String, Beschriftung As String, Groesse As Integer

    Friend Sub New(ByVal e As XElement)
        FeldName = e.@Name
        Typ = e.@Typ
        Beschriftung = If(e.@Info, FeldName)
        Groesse = CInt(If(e.@Groesse, "0"))
    End Sub

    Public ReadOnly Property Name As String Implements AutoFieldInfo.Name
        Get
            Return FeldName
        End Get
    End Property
    Public ReadOnly Property Info As String Implements AutoFieldInfo.Info
        Get
            Return Beschriftung
        End Get
    End Property
    Public ReadOnly Property FieldType As String Implements AutoFieldInfo.FieldType
        Get
            Return Typ
        End Get
    End Property
    Public ReadOnly Property Size As Integer Implements AutoFieldInfo.Size
        Get
            Return Groesse
        End Get
    End Property

    ''' <summary>
    ''' Converts a value to this field's type; Nothing, DBNull and an empty text give Nothing (NULL).
    ''' </summary>
    Friend Function Umwandeln(ByVal Wert As Object, Optional ByVal Kultur As CultureInfo = Nothing) As Object
        If Wert Is Nothing OrElse IsDBNull(Wert) Then Return Nothing
        If Kultur Is Nothing Then Kultur = CultureInfo.CurrentCulture
        If TypeOf Wert Is String Then
            If Typ.ToUpper <> "STRING" AndAlso Typ.ToUpper <> "MEMO" AndAlso CStr(Wert).Trim = "" Then Return Nothing
        End If
        Select Case Typ.ToUpper
            Case "INTEGER", "AUTOINC"
                Return Convert.ToInt32(Wert, Kultur)
            Case "FLOAT"
                Return Convert.ToDouble(Wert, Kultur)
            Case "SINGLE"
                Return Convert.ToSingle(Wert, Kultur)
            Case "BOOLEAN"
                If TypeOf Wert Is String Then Return Boolean.Parse(CStr(Wert).Trim)
                Return Convert.ToBoolean(Wert, Kultur)
            Case "DATE"
                Return Convert.ToDateTime(Wert, Kultur).Date
            Case Else
                If TypeOf Wert Is Date Then Return CDate(Wert).ToString(Kultur)
                Return Convert.ToString(Wert, Kultur)
        End Select
    End Function
End Class

''' <summary>
''' One index: its fields in order. A unique index refuses a second record with the same values.
''' </summary>
Friend Class Indexbeschreibung
    Implements AutoIndexInfo

    Friend ReadOnly IndexName As String, Beschriftung As String, Eindeutig As Boolean
    Friend ReadOnly Felder As New List(Of Feldbeschreibung)

    Friend Sub New(ByVal e As XElement, ByVal Tabelle As Tabellenbeschreibung)
        IndexName = e.@Name
        Beschriftung = If(e.@Info, IndexName)
        Eindeutig = e.@Eindeutig = "1"
        For Each Feldname As String In e.@Felder.Split(","c)
            Felder.Add(Tabelle.Feld(Feldname.Trim))
        Next
    End Sub

    Public ReadOnly Property Name As String Implements IAutoIndexInfo.Name
        Get
            Return IndexName
        End Get
    End Property
    Public ReadOnly Property Info As String Implements IAutoIndexInfo.Info
        Get
            Return Beschriftung
        End Get
    End Property
    Public ReadOnly Property IndexFields As AutoIndexFieldInfos Implements IAutoIndexInfo.IndexFields
        Get
            Return New Feldinfoliste(Felder)
        End Get
    End Property
End Class

''' <summary>
''' The records of one table, or of one nested table of one record. Stand counts the changes, so
''' that a dataset knows when its sorted view is out of date.
''' </summary>
Friend Class Zeilen
    Friend ReadOnly Liste As New List(Of Satz)
    Friend Stand As Integer
End Class

''' <summary>
''' One record: its values by field name (typed, Nothing for NULL) and its nested tables.
''' </summary>
Friend Class Satz
    Friend ReadOnly Werte As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
    Friend ReadOnly Unter As New Dictionary(Of String, Zeilen)(StringComparer.OrdinalIgnoreCase)
End Class

''' <summary>
''' A table: its fields, indices, nested tables and (for a top-level table) its records.
''' </summary>
Friend Class Tabellenbeschreibung
    Implements AutoDataSetInfo

    Friend ReadOnly TabName As String, Beschriftung As String
    Friend ReadOnly Felder As New List(Of Feldbeschreibung)
    Friend ReadOnly Indizes As New List(Of Indexbeschreibung)
    Friend ReadOnly Untertabellen As New List(Of Tabellenbeschreibung)
    Friend ReadOnly Daten As New Zeilen

    Friend Sub New(ByVal e As XElement)
        TabName = e.@Name
        Beschriftung = If(e.@Bez, TabName)
        For Each f As XElement In e.Elements("Feld")
            Felder.Add(New Feldbeschreibung(f))
        Next
        For Each i As XElement In e.Elements("Index")
            Indizes.Add(New Indexbeschreibung(i, Me))
        Next
        For Each u As XElement In e.Elements("Tabelle")
            Untertabellen.Add(New Tabellenbeschreibung(u))
        Next
        For Each s As XElement In e.Elements("Satz")
            Daten.Liste.Add(SatzLesen(s))
        Next
    End Sub

    ''' <summary>
    ''' Reads a record: the field values as attributes (dates as yyyy-MM-dd, numbers with a point),
    ''' and the records of each nested table as child elements named like that table.
    ''' </summary>
    Friend Function SatzLesen(ByVal e As XElement) As Satz
        Dim Neu As Satz = LeererSatz()
        For Each a As XAttribute In e.Attributes
            Neu.Werte(Feld(a.Name.LocalName).FeldName) = Feld(a.Name.LocalName).Umwandeln(a.Value, CultureInfo.InvariantCulture)
        Next
        For Each u As Tabellenbeschreibung In Untertabellen
            For Each s As XElement In e.Elements(u.TabName).Elements("Satz")
                Neu.Unter(u.TabName).Liste.Add(u.SatzLesen(s))
            Next
        Next
        Return Neu
    End Function

    Friend Function LeererSatz() As Satz
        Dim Neu As New Satz
        For Each f As Feldbeschreibung In Felder
            Neu.Werte(f.FeldName) = Nothing
        Next
        For Each u As Tabellenbeschreibung In Untertabellen
            Neu.Unter(u.TabName) = New Zeilen
        Next
        Return Neu
    End Function

    Friend Function Feld(ByVal Name As String) As Feldbeschreibung
        For Each f As Feldbeschreibung In Felder
            If String.Equals(f.FeldName, Name, StringComparison.OrdinalIgnoreCase) Then Return f
        Next
        Throw New ArgumentException("Das Feld '" & Name & "' gibt es in der Tabelle '" & TabName & "' nicht.")
    End Function

    Public ReadOnly Property Name As String Implements AutoDataSetInfo.Name
        Get
            Return TabName
        End Get
    End Property
    Public ReadOnly Property Bez As String Implements AutoDataSetInfo.Bez
        Get
            Return Beschriftung
        End Get
    End Property
    Public ReadOnly Property Fields As AutoFieldInfos Implements AutoDataSetInfo.Fields
        Get
            Return New Feldinfoliste(Felder)
        End Get
    End Property
    Public ReadOnly Property Indices As AutoIndexInfos Implements AutoDataSetInfo.Indices
        Get
            Return New Indexinfoliste(Indizes)
        End Get
    End Property
    Public Function CreateDataSet() As AutoDataSet Implements AutoDataSetInfo.CreateDataSet
        Return New Datenmenge(Me, Function() Daten, Nothing)
    End Function
End Class

''' <summary>
''' The store: read once per process from Hostdaten.xml beside the program.
''' </summary>
Friend NotInheritable Class Hostdaten
    Friend Kundennummer As String, Firmenname As String, Postleitzahl As String, Version As String
    Friend Benutzer As String, Kennwort As String, ArtikelVarianten As Integer
    Friend ReadOnly Mandanten As New List(Of String)
    Friend ReadOnly Tabellen As New List(Of Tabellenbeschreibung)

    Private Shared ReadOnly Geladen As New Lazy(Of Hostdaten)(Function() New Hostdaten(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(Hostdaten).Assembly.Location), "Hostdaten.xml")))

    Friend Shared ReadOnly Property Daten As Hostdaten
        Get
            Return Geladen.Value
        End Get
    End Property

    Private Sub New(ByVal Datei As String)
        Dim Wurzel As XElement = XDocument.Load(Datei).Root
        Dim Firma As XElement = Wurzel.Element("Firma")
        Kundennummer = Firma.@Kundennummer
        Firmenname = Firma.@Name
        Postleitzahl = Firma.@Postleitzahl
        Version = Firma.@Version
        Benutzer = Wurzel.Element("Benutzer").@Name
        Kennwort = Wurzel.Element("Benutzer").@Kennwort
        ArtikelVarianten = CInt(Wurzel.Element("ArtikelVarianten").Value)
        For Each m As XElement In Wurzel.Elements("Mandant")
            Mandanten.Add(m.@Nr)
        Next
        For Each t As XElement In Wurzel.Elements("Tabelle")
            Tabellen.Add(New Tabellenbeschreibung(t))
        Next
    End Sub
End Class
End Namespace
