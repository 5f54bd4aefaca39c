' Stand-in for the ERP host's datasets: an open table (or a nested table of the current record of
' its parent) with its fields, indices, key search, range and edit state, working on the records
' of Hostdaten.
Imports System.Globalization

Namespace BpNT

''' <summary>
''' An open table. The current record stays the last one when Next reaches the end (Eof), as it
''' does in the host, so its fields can still be read there.
''' </summary>
Friend Class Datenmenge
    Implements AutoDataSet

    Private Enum Zustand
        Lesen
        Bearbeiten
        Einfuegen
        Schluessel
        BereichAnfang
        BereichEnde
    End Enum

    Friend ReadOnly Beschreibung As Tabellenbeschreibung
    Private ReadOnly Quelle As Func(Of Zeilen)
    Private ReadOnly Eltern As Datenmenge
    Private ReadOnly Unterdatenmengen As New Dictionary(Of String, Datenmenge)(StringComparer.OrdinalIgnoreCase)

    Private Modus As Zustand = Zustand.Lesen
    Private Index As Indexbeschreibung
    Private Aktuell As Satz
    Private AmEnde As Boolean
    Private ElternSatz As Satz
    Private Puffer As Dictionary(Of String, Object)
    Private Suchschluessel As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
    Private Anfang As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
    Private Ende As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
    Private Schluesselanzahl, Anfangsanzahl, Endeanzahl As Integer
    Private Bereich As Boolean

    Private SichtQuelle As Zeilen
    Private SichtStand As Integer = -1
    Private SichtCache As List(Of Satz)

    Friend Sub New(ByVal Tabelle As Tabellenbeschreibung, ByVal Zeilenquelle As Func(Of Zeilen), ByVal Uebergeordnet As Datenmenge)
        Beschreibung = Tabelle
        Quelle = Zeilenquelle
        Eltern = Uebergeordnet
        If Tabelle.Indizes.Count > 0 Then Index = Tabelle.Indizes(0)
    End Sub

#Region "Ansicht"
    ''' <summary>
    ''' The records in the order of the selected index, limited to the applied range.
    ''' </summary>
    Private Function Sicht() As List(Of Satz)
        Dim z As Zeilen = Quelle()
        If z Is Nothing Then Return New List(Of Satz)
        If z IsNot SichtQuelle OrElse z.Stand <> SichtStand OrElse SichtCache Is Nothing Then
            Dim Liste As IEnumerable(Of Satz) = z.Liste
            If Index IsNot Nothing Then
                Liste = Liste.OrderBy(Function(s) s, Comparer(Of Satz).Create(Function(a, b) Vergleichen(a.Werte, b.Werte, Index, Index.Felder.Count)))
                If Bereich Then
                    Liste = Liste.Where(Function(s) Vergleichen(s.Werte, Anfang, Index, Anzahl(Anfang, Anfangsanzahl)) >= 0 AndAlso
                                                   Vergleichen(s.Werte, Ende, Index, Anzahl(Ende, Endeanzahl)) <= 0)
                End If
            End If
            SichtCache = Liste.ToList
            SichtQuelle = z
            SichtStand = z.Stand
        End If
        Return SichtCache
    End Function

    Private Sub NeuSortieren()
        SichtCache = Nothing
    End Sub

    ''' <summary>
    ''' How many leading index fields a key takes part with: those set in it, at most KeyFieldCount.
    ''' </summary>
    Private Function Anzahl(ByVal Schluessel As Dictionary(Of String, Object), ByVal Hoechstens As Integer) As Integer
        Dim n As Integer = 0
        While n < Index.Felder.Count AndAlso Schluessel.ContainsKey(Index.Felder(n).FeldName)
            n += 1
        End While
        Return Math.Min(n, Hoechstens)
    End Function

    ''' <summary>
    ''' Compares two sets of values on the first n fields of an index; NULL comes first and texts
    ''' compare without regard to case.
    ''' </summary>
    Private Shared Function Vergleichen(ByVal a As Dictionary(Of String, Object), ByVal b As Dictionary(Of String, Object), ByVal Nach As Indexbeschreibung, ByVal n As Integer) As Integer
        For i As Integer = 0 To n - 1
            Dim Name As String = Nach.Felder(i).FeldName
            Dim x As Object = Nothing, y As Object = Nothing
            a.TryGetValue(Name, x)
            b.TryGetValue(Name, y)
            Dim Ergebnis As Integer
            If x Is Nothing OrElse y Is Nothing Then
                Ergebnis = If(x Is Nothing, 0, 1) - If(y Is Nothing, 0, 1)
            ElseIf TypeOf x Is String Then
                Ergebnis = String.Compare(CStr(x), CStr(y), StringComparison.CurrentCultureIgnoreCase)
            Else
                Ergebnis = Comparer.Default.Compare(x, y)
            End If
            If Ergebnis <> 0 Then Return Ergebnis
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Keeps the cursor valid: a nested table starts again at its first record when its parent
    ''' moves, and a record that left the view gives way to the first one.
    ''' </summary>
    Private Sub Pruefen()
        If Eltern IsNot Nothing Then
            Eltern.Pruefen()
            If Eltern.Aktuell IsNot ElternSatz Then
                ElternSatz = Eltern.Aktuell
                Aktuell = Nothing
            End If
        End If
        Dim v As List(Of Satz) = Sicht()
        If Aktuell Is Nothing OrElse Not v.Contains(Aktuell) Then
            Aktuell = If(v.Count > 0, v(0), Nothing)
            AmEnde = v.Count = 0
        End If
    End Sub

    Private Sub ElternBearbeitet()
        If Eltern IsNot Nothing AndAlso Eltern.Modus <> Zustand.Bearbeiten AndAlso Eltern.Modus <> Zustand.Einfuegen Then
            Throw New InvalidOperationException("Die übergeordnete Tabelle '" & Eltern.Beschreibung.TabName & "' ist nicht im Bearbeitungsmodus.")
        End If
    End Sub
#End Region

#Region "Felder lesen und schreiben"
    Friend Function Lesen(ByVal Feld As Feldbeschreibung) As Object
        Dim Werte As Dictionary(Of String, Object)
        Select Case Modus
            Case Zustand.Bearbeiten, Zustand.Einfuegen : Werte = Puffer
            Case Zustand.Schluessel : Werte = Suchschluessel
            Case Zustand.BereichAnfang : Werte = Anfang
            Case Zustand.BereichEnde : Werte = Ende
            Case Else
                Pruefen()
                If Aktuell Is Nothing Then Return Nothing
                Werte = Aktuell.Werte
        End Select
        Dim Wert As Object = Nothing
        Werte.TryGetValue(Feld.FeldName, Wert)
        Return Wert
    End Function

    Friend Sub Schreiben(ByVal Feld As Feldbeschreibung, ByVal Wert As Object)
        Wert = Feld.Umwandeln(Wert)
        Select Case Modus
            Case Zustand.Bearbeiten, Zustand.Einfuegen : Puffer(Feld.FeldName) = Wert
            Case Zustand.Schluessel : Suchschluessel(Feld.FeldName) = Wert
            Case Zustand.BereichAnfang : Anfang(Feld.FeldName) = Wert
            Case Zustand.BereichEnde : Ende(Feld.FeldName) = Wert
            Case Else
                Throw New InvalidOperationException("Die Tabelle '" & Beschreibung.TabName & "' ist nicht im Bearbeitungsmodus.")
        End Select
    End Sub

    Public ReadOnly Property Fields As AutoFields Implements IAutoDataSet.Fields
        Get
            Return New Feldliste(Me)
        End Get
    End Property
#End Region

#Region "Indizes, Schlüssel und Bereich"
    Public ReadOnly Property Indices As AutoIndices Implements IAutoDataSet.Indices
        Get
            Return New Indexliste(Me)
        End Get
    End Property

    Friend Sub Waehlen(ByVal Neu As Indexbeschreibung)
        Pruefen()
        If Neu Is Index Then Exit Sub
        Index = Neu
        NeuSortieren()
    End Sub

    Public Property KeyFieldCount As Integer Implements IAutoDataSet.KeyFieldCount
        Get
            Select Case Modus
                Case Zustand.BereichAnfang : Return Anfangsanzahl
                Case Zustand.BereichEnde : Return Endeanzahl
                Case Else : Return Schluesselanzahl
            End Select
        End Get
        Set(ByVal value As Integer)
            Select Case Modus
                Case Zustand.BereichAnfang : Anfangsanzahl = value
                Case Zustand.BereichEnde : Endeanzahl = value
                Case Else : Schluesselanzahl = value
            End Select
        End Set
    End Property

    Private Function Indexfeldanzahl() As Integer
        If Index Is Nothing Then Throw New InvalidOperationException("Für die Tabelle '" & Beschreibung.TabName & "' ist kein Index gewählt.")
        Return Index.Felder.Count
    End Function

    Public Sub SetKey() Implements IAutoDataSet.SetKey
        Schluesselanzahl = Indexfeldanzahl()
        Suchschluessel = New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Modus = Zustand.Schluessel
    End Sub

    ''' <summary>
    ''' Moves to the first record, in index order, whose leading index fields equal the key.
    ''' </summary>
    Public Function GotoKey() As Boolean Implements IAutoDataSet.GotoKey
        Modus = Zustand.Lesen
        Pruefen()
        Dim n As Integer = Anzahl(Suchschluessel, Schluesselanzahl)
        If n = 0 Then Return False
        For Each s As Satz In Sicht()
            If Vergleichen(s.Werte, Suchschluessel, Index, n) = 0 Then
                Aktuell = s
                AmEnde = False
                Return True
            End If
        Next
        Return False
    End Function

    Public Sub SetRangeStart() Implements IAutoDataSet.SetRangeStart
        Anfangsanzahl = Indexfeldanzahl()
        Anfang = New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Modus = Zustand.BereichAnfang
    End Sub

    Public Sub SetRangeEnd() Implements IAutoDataSet.SetRangeEnd
        Endeanzahl = Indexfeldanzahl()
        Ende = New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Modus = Zustand.BereichEnde
    End Sub

    Public Sub ApplyRange() Implements IAutoDataSet.ApplyRange
        Modus = Zustand.Lesen
        Bereich = True
        NeuSortieren()
        First()
    End Sub

    Public Sub CancelRange() Implements IAutoDataSet.CancelRange
        Bereich = False
        NeuSortieren()
    End Sub

    Public ReadOnly Property IsRanged As Boolean Implements IAutoDataSet.IsRanged
        Get
            Return Bereich
        End Get
    End Property
#End Region

#Region "Bewegen"
    Public Sub First() Implements IAutoDataSet.First
        Modus = Zustand.Lesen
        Pruefen()
        Dim v As List(Of Satz) = Sicht()
        Aktuell = If(v.Count > 0, v(0), Nothing)
        AmEnde = v.Count = 0
    End Sub

    Public Sub Last() Implements IAutoDataSet.Last
        Modus = Zustand.Lesen
        Pruefen()
        Dim v As List(Of Satz) = Sicht()
        Aktuell = If(v.Count > 0, v(v.Count - 1), Nothing)
        AmEnde = v.Count = 0
    End Sub

    Public Sub [Next]() Implements IAutoDataSet.Next
        Modus = Zustand.Lesen
        Pruefen()
        Dim v As List(Of Satz) = Sicht()
        Dim i As Integer = v.IndexOf(Aktuell)
        If i < 0 OrElse i >= v.Count - 1 Then
            AmEnde = True
        Else
            Aktuell = v(i + 1)
        End If
    End Sub

    Public Sub Prior() Implements IAutoDataSet.Prior
        Modus = Zustand.Lesen
        Pruefen()
        Dim v As List(Of Satz) = Sicht()
        Dim i As Integer = v.IndexOf(Aktuell)
        If i > 0 Then Aktuell = v(i - 1)
        AmEnde = v.Count = 0
    End Sub

    Public ReadOnly Property Eof As Boolean Implements IAutoDataSet.Eof
        Get
            Pruefen()
            Return AmEnde
        End Get
    End Property

    Public ReadOnly Property RecordCount As Integer Implements IAutoDataSet.RecordCount
        Get
            Return Sicht().Count
        End Get
    End Property
#End Region

#Region "Ändern"
    Public Sub Edit() Implements IAutoDataSet.Edit
        ElternBearbeitet()
        Pruefen()
        If Aktuell Is Nothing Then Throw New InvalidOperationException("Die Tabelle '" & Beschreibung.TabName & "' hat keinen Datensatz zum Bearbeiten.")
        Puffer = New Dictionary(Of String, Object)(Aktuell.Werte, StringComparer.OrdinalIgnoreCase)
        Modus = Zustand.Bearbeiten
    End Sub

    Public Sub Append() Implements IAutoDataSet.Append
        ElternBearbeitet()
        Puffer = New Dictionary(Of String, Object)(Beschreibung.LeererSatz().Werte, StringComparer.OrdinalIgnoreCase)
        Modus = Zustand.Einfuegen
    End Sub

    ''' <summary>
    ''' Writes the edited or appended record. A new record gets the next number in each AutoInc
    ''' field; a record that repeats the values of a unique index is refused.
    ''' </summary>
    Public Sub Post() Implements IAutoDataSet.Post
        If Modus <> Zustand.Bearbeiten AndAlso Modus <> Zustand.Einfuegen Then Exit Sub
        Dim z As Zeilen = Quelle()
        If Modus = Zustand.Einfuegen Then
            For Each f As Feldbeschreibung In Beschreibung.Felder
                If f.Typ.ToUpper = "AUTOINC" AndAlso Puffer(f.FeldName) Is Nothing Then
                    Puffer(f.FeldName) = z.Liste.Select(Function(s) If(CType(s.Werte(f.FeldName), Integer?), 0)).DefaultIfEmpty(0).Max() + 1
                End If
            Next
        End If
        For Each i As Indexbeschreibung In Beschreibung.Indizes.Where(Function(x) x.Eindeutig)
            For Each s As Satz In z.Liste
                If (Modus = Zustand.Einfuegen OrElse s IsNot Aktuell) AndAlso Vergleichen(s.Werte, Puffer, i, i.Felder.Count) = 0 Then
                    Throw New InvalidOperationException("Ein Datensatz mit diesem Schlüssel existiert bereits in der Tabelle '" & Beschreibung.TabName & "' (Index " & i.IndexName & ").")
                End If
            Next
        Next
        If Modus = Zustand.Einfuegen Then
            Dim Neu As Satz = Beschreibung.LeererSatz()
            z.Liste.Add(Neu)
            Aktuell = Neu
        End If
        For Each Eintrag As KeyValuePair(Of String, Object) In Puffer
            Aktuell.Werte(Eintrag.Key) = Eintrag.Value
        Next
        z.Stand += 1
        AmEnde = False
        Modus = Zustand.Lesen
    End Sub

    Public Sub Delete() Implements IAutoDataSet.Delete
        ElternBearbeitet()
        Pruefen()
        If Aktuell Is Nothing Then Throw New InvalidOperationException("Die Tabelle '" & Beschreibung.TabName & "' hat keinen Datensatz zum Löschen.")
        Dim i As Integer = Sicht().IndexOf(Aktuell)
        Dim z As Zeilen = Quelle()
        z.Liste.Remove(Aktuell)
        z.Stand += 1
        Dim v As List(Of Satz) = Sicht()
        Aktuell = If(i < v.Count, v(i), v.LastOrDefault)
        AmEnde = v.Count = 0
        Modus = Zustand.Lesen
    End Sub
#End Region

#Region "Untertabellen"
    ''' <summary>
    ''' The nested table of the current record; the same object for every call with that name, so
    ''' that it follows this dataset's cursor.
    ''' </summary>
    Public ReadOnly Property NestedDataSets(ByVal Name As String) As AutoDataSet Implements IAutoDataSet.NestedDataSets
        Get
            Dim Vorhanden As Datenmenge = Nothing
            If Not Unterdatenmengen.TryGetValue(Name, Vorhanden) Then
                Dim Tabelle As Tabellenbeschreibung = Beschreibung.Untertabellen.FirstOrDefault(Function(u) String.Equals(u.TabName, Name, StringComparison.OrdinalIgnoreCase))
                If Tabelle Is Nothing Then Throw New ArgumentException("Die Tabelle '" & Beschreibung.TabName & "' hat keine Untertabelle '" & Name & "'.")
                Vorhanden = New Datenmenge(Tabelle, Function()
                                                        Pruefen()
                                                        Return If(Aktuell Is Nothing, Nothing, Aktuell.Unter(Tabelle.TabName))
                                                    End Function, Me)
                Unterdatenmengen(Name) = Vorhanden
            End If
            Return Vorhanden
        End Get
    End Property

    ''' <summary>
    ''' Hands the nested table's changes to its parent, which must be in edit mode; the parent's
    ''' Post keeps them.
    ''' </summary>
    Public Sub PostNestedDataSet() Implements IAutoDataSet.PostNestedDataSet
        If Eltern Is Nothing Then Throw New InvalidOperationException("Die Tabelle '" & Beschreibung.TabName & "' ist keine Untertabelle.")
        ElternBearbeitet()
    End Sub
#End Region
End Class

''' <summary>
''' One field of the current record (or of the edit, key or range buffer while one is open).
''' </summary>
Friend Class Feld
    Implements AutoField

    Private ReadOnly Menge As Datenmenge
    Private ReadOnly Beschreibung As Feldbeschreibung

    Friend Sub New(ByVal Datenmenge As Datenmenge, ByVal Feldbeschreibung As Feldbeschreibung)
        Menge = Datenmenge
        Beschreibung = Feldbeschreibung
    End Sub

    Public ReadOnly Property Name As String Implements IAutoField.Name
        Get
            Return Beschreibung.FeldName
        End Get
    End Property
    Public ReadOnly Property Info As String Implements IAutoField.Info
        Get
            Return Beschreibung.Beschriftung
        End Get
    End Property
    Public ReadOnly Property FieldType As String Implements IAutoField.FieldType
        Get
            Return Beschreibung.Typ
        End Get
    End Property
    Public ReadOnly Property FieldInfo As AutoFieldInfo Implements IAutoField.FieldInfo
        Get
            Return Beschreibung
        End Get
    End Property

    ''' <summary>
    ''' NULL reads as DBNull.
    ''' </summary>
    Public Property Value As Object Implements IAutoField.Value, IAutoField.AsVariant
        Get
            Return If(Menge.Lesen(Beschreibung), DBNull.Value)
        End Get
        Set(ByVal value As Object)
            Menge.Schreiben(Beschreibung, value)
        End Set
    End Property

    ''' <summary>
    ''' NULL reads as an empty text; a Date field reads without the time.
    ''' </summary>
    Public Property Text As String Implements IAutoField.Text, IAutoField.AsString
        Get
            Dim Wert As Object = Menge.Lesen(Beschreibung)
            If Wert Is Nothing Then Return ""
            If Beschreibung.Typ.ToUpper = "DATE" Then Return CDate(Wert).ToShortDateString
            Return Convert.ToString(Wert, CultureInfo.CurrentCulture)
        End Get
        Set(ByVal value As String)
            Menge.Schreiben(Beschreibung, value)
        End Set
    End Property

    Public Property AsInteger As Integer Implements IAutoField.AsInteger
        Get
            Return Convert.ToInt32(If(Menge.Lesen(Beschreibung), 0), CultureInfo.CurrentCulture)
        End Get
        Set(ByVal value As Integer)
            Menge.Schreiben(Beschreibung, value)
        End Set
    End Property

    Public Property AsDateTime As Date Implements IAutoField.AsDateTime
        Get
            Return Convert.ToDateTime(If(Menge.Lesen(Beschreibung), Date.FromOADate(0)), CultureInfo.CurrentCulture)
        End Get
        Set(ByVal value As Date)
            Menge.Schreiben(Beschreibung, value)
        End Set
    End Property

    Public Property AsBoolean As Boolean Implements IAutoField.AsBoolean
        Get
            ' AsBoolean, AsFloat and AsCurrency throw NotImplementedException in this stub for
            ' both reading and writing, whereas the host's field converts its value to and from
            ' these types.
            Throw New NotImplementedException()
        End Get
        Set(ByVal value As Boolean)
            Throw New NotImplementedException()
        End Set
    End Property

    Public Property AsFloat As Double Implements IAutoField.AsFloat
        Get
            Throw New NotImplementedException()
        End Get
        Set(ByVal value As Double)
            Throw New NotImplementedException()
        End Set
    End Property

    Public Property AsCurrency As Decimal Implements IAutoField.AsCurrency
        Get
            Throw New NotImplementedException()
        End Get
        Set(ByVal value As Decimal)
            Throw New NotImplementedException()
        End Set
    End Property

    Public ReadOnly Property IsNull As Boolean Implements IAutoField.IsNull
        Get
            ' IsNull throws in this stub, unlike the host's field, which reports whether the value
            ' is NULL; here only Value returning DBNull shows that.
            Throw New NotImplementedException()
        End Get
    End Property

    Public Sub Clear() Implements IAutoField.Clear
        Throw New NotImplementedException()
    End Sub

    ''' <summary>
    ''' EditTyp.etRichText gives the rich text object that writes into this field.
    ''' </summary>
    Public Function GetEditObject(ByVal Typ As EditTyp) As Object Implements IAutoField.GetEditObject
        Return New RichText(Me)
    End Function

    Public ReadOnly Property IsCalcField As Boolean Implements IAutoField.IsCalcField
        Get
            Return False
        End Get
    End Property
    Public ReadOnly Property Application As IAutoApplication Implements IAutoField.Application
        Get
            Throw New NotImplementedException()
        End Get
    End Property
    Public ReadOnly Property Parent As IAutoBase Implements IAutoField.Parent
        Get
            Throw New NotImplementedException()
        End Get
    End Property
    ''' <summary>
    ''' LoadImage and LoadMemo throw in this stub instead of loading the file into the field as the
    ''' host does.
    ''' </summary>
    Public Sub LoadImage(ByVal FileName As String) Implements IAutoField.LoadImage
        Throw New NotImplementedException()
    End Sub
    Public Sub LoadMemo(ByVal FileName As String) Implements IAutoField.LoadMemo
        Throw New NotImplementedException()
    End Sub
End Class

''' <summary>
''' LoadFromFile reads the RTF text of a file; Save puts it into the field.
''' </summary>
Friend Class RichText
    Implements IAutoRichText

    Private ReadOnly Ziel As Feld
    Private Inhalt As String = ""

    Friend Sub New(ByVal Feld As Feld)
        Ziel = Feld
    End Sub

    Public Sub LoadFromFile(ByVal FileName As String, ByVal Format As RichTextInputFormat, ByVal Anhaengen As Boolean, ByVal Markieren As Boolean) Implements IAutoRichText.LoadFromFile
        Inhalt = IO.File.ReadAllText(FileName)
    End Sub

    Public Sub Save() Implements IAutoRichText.Save
        Ziel.Text = Inhalt
    End Sub
End Class

Friend Class Feldliste
    Implements AutoFields

    Private ReadOnly Menge As Datenmenge

    Friend Sub New(ByVal Datenmenge As Datenmenge)
        Menge = Datenmenge
    End Sub

    ''' <summary>
    ''' An unknown name throws.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal Name As String) As AutoField Implements AutoFields.Item, AutoFields.Fields
        Get
            Return New Feld(Menge, Menge.Beschreibung.Feld(Name))
        End Get
    End Property
    Public ReadOnly Property Count As Integer Implements IAutoFields.Count
        Get
            Return Menge.Beschreibung.Felder.Count
        End Get
    End Property
    Public Function GetEnumerator() As IEnumerator Implements IAutoFields.GetEnumerator, IEnumerable.GetEnumerator
        Return Menge.Beschreibung.Felder.Select(Function(f) New Feld(Menge, f)).GetEnumerator()
    End Function
End Class

Friend Class IndexObjekt
    Implements AutoIndex

    Private ReadOnly Menge As Datenmenge
    Private ReadOnly Beschreibung As Indexbeschreibung

    Friend Sub New(ByVal Datenmenge As Datenmenge, ByVal Indexbeschreibung As Indexbeschreibung)
        Menge = Datenmenge
        Beschreibung = Indexbeschreibung
    End Sub

    Public ReadOnly Property Name As String Implements IAutoIndex.Name
        Get
            Return Beschreibung.IndexName
        End Get
    End Property
    Public ReadOnly Property IndexFields As AutoIndexFields Implements IAutoIndex.IndexFields
        Get
            ' IndexFields throws in this stub, whereas the host returns the fields of the index.
            Throw New NotImplementedException()
        End Get
    End Property

    ''' <summary>
    ''' Makes this index the order of the dataset.
    ''' </summary>
    Public Sub [Select]() Implements IAutoIndex.Select
        Menge.Waehlen(Beschreibung)
    End Sub
End Class

Friend Class Indexliste
    Implements AutoIndices

    Private ReadOnly Menge As Datenmenge

    Friend Sub New(ByVal Datenmenge As Datenmenge)
        Menge = Datenmenge
    End Sub

    ''' <summary>
    ''' An unknown name throws.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal Name As String) As AutoIndex Implements AutoIndices.Item
        Get
            Dim i As Indexbeschreibung = Menge.Beschreibung.Indizes.FirstOrDefault(Function(x) String.Equals(x.IndexName, Name, StringComparison.OrdinalIgnoreCase))
            If i Is Nothing Then Throw New ArgumentException("Den Index '" & Name & "' gibt es in der Tabelle '" & Menge.Beschreibung.TabName & "' nicht.")
            Return New IndexObjekt(Menge, i)
        End Get
    End Property
    Public ReadOnly Property Current As AutoIndex Implements IAutoIndices.Current
        Get
            ' Current throws in this stub, whereas the host returns the selected index.
            Throw New NotImplementedException()
        End Get
    End Property
    Public ReadOnly Property Count As Integer Implements IAutoIndices.Count
        Get
            Return Menge.Beschreibung.Indizes.Count
        End Get
    End Property
    Public Function GetEnumerator() As IEnumerator Implements IAutoIndices.GetEnumerator, IEnumerable.GetEnumerator
        Return Menge.Beschreibung.Indizes.Select(Function(i) New IndexObjekt(Menge, i)).GetEnumerator()
    End Function
End Class

''' <summary>
''' The field descriptions of a table, or of an index (in the index's order).
''' </summary>
Friend Class Feldinfoliste
    Implements AutoFieldInfos, AutoIndexFieldInfos

    Private ReadOnly Felder As List(Of Feldbeschreibung)

    Friend Sub New(ByVal Liste As List(Of Feldbeschreibung))
        Felder = Liste
    End Sub

    Default Public ReadOnly Property Item(ByVal Name As String) As AutoFieldInfo Implements AutoFieldInfos.Item
        Get
            Dim f As Feldbeschreibung = Felder.FirstOrDefault(Function(x) String.Equals(x.FeldName, Name, StringComparison.OrdinalIgnoreCase))
            If f Is Nothing Then Throw New ArgumentException("Das Feld '" & Name & "' gibt es nicht.")
            Return f
        End Get
    End Property
    Public ReadOnly Property Count As Integer Implements IAutoFieldInfos.Count, IAutoIndexFieldInfos.Count
        Get
            Return Felder.Count
        End Get
    End Property
    Public Function GetEnumerator() As IEnumerator Implements IAutoFieldInfos.GetEnumerator, IAutoIndexFieldInfos.GetEnumerator, IEnumerable.GetEnumerator
        Return Felder.GetEnumerator()
    End Function
End Class

Friend Class Indexinfoliste
    Implements AutoIndexInfos

    Private ReadOnly Indizes As List(Of Indexbeschreibung)

    Friend Sub New(ByVal Liste As List(Of Indexbeschreibung))
        Indizes = Liste
    End Sub

    Public ReadOnly Property Count As Integer Implements IAutoIndexInfos.Count
        Get
            Return Indizes.Count
        End Get
    End Property
    Public Function GetEnumerator() As IEnumerator Implements IAutoIndexInfos.GetEnumerator, IEnumerable.GetEnumerator
        Return Indizes.GetEnumerator()
    End Function
End Class
End Namespace
