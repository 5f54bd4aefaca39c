' Wraps a COM automation object from the BpNT library: one shared application object, a set of
' shared datasets, and helpers that start a session, read customer data, log records and tear the
' session down. Init is called only in BPgetKundendaten, which sets BPapp to Nothing on any
' failure. BPReadAllValues and BPMandanten_Auflisten each take a dataset from BPapp and release it
' before returning. BPAPP_ComObject_loeschen releases the dataset infos and BPapp itself.
' BPVersion_Registry works without COM, from registry paths and file version data, and fills the
' shared version fields.
Imports BpNT

Namespace BPCOMCheck
Module bpnextklein

    ''' <summary>
    ''' Created on first use of the module, before any Init call; BPgetKundendaten and
    ''' BPAPP_ComObject_loeschen may set it to Nothing, after which member calls on it fail until a
    ''' new instance is assigned.
    ''' </summary>
    Public BPapp As BpNT.ApplicationClass = New BpNT.ApplicationClass
    Public BPIAutoStrings As BpNT.IAutoStrings

    ''' <summary>
    ''' The datasets the forms share: BPDataset is the check's Artikel table and, in the tables
    ''' form, the chosen table; the others are opened by the tool forms.
    ''' </summary>
    Public BPDataset As BpNT.AutoDataSet
    Public BPArtikel As BpNT.AutoDataSet
    Public BPMandant As BpNT.AutoDataSet
    Public BPMandant_ArtAP As BpNT.AutoDataSet
    Public BPMandant_ArtAP_ArtAPs As BpNT.AutoDataSet
    Public BPVorgangarten As BpNT.AutoDataSet
    Public BPVorgangarchiv As BpNT.AutoDataSet
    Public BPAdressen As BpNT.AutoDataSet
    Public BPAnschriften As BpNT.AutoDataSet
    Public BPAnsprechpartner As BpNT.AutoDataSet

    ''' <summary>
    ''' Filled by BPgetKundendaten.
    ''' </summary>
    Public Structure Kundendaten
        Public Kundennummer As String
        Public Firmenname As String
        Public Postleitzahl As String
        Public Version As String
    End Structure
    ''' <summary>
    ''' The single module-wide copy that BPgetKundendaten writes into; as a Structure, assigning it
    ''' to another variable copies the four strings, so such copies do not see later updates.
    ''' </summary>
    Public BPKundendaten As Kundendaten

    ''' <summary>
    ''' Win32 SetWindowPos from user32 moves, resizes or reorders a window by its handle;
    ''' hWndInsertAfter takes a window handle or a special z-order value, wFlags takes the SWP_ flag
    ''' bits, and a zero return means the call failed.
    ''' </summary>
    Public Declare Function SetWindowPos Lib "user32.dll" (ByVal hwnd As IntPtr, _
        ByVal hWndInsertAfter As Integer, _
        ByVal x As Integer, _
        ByVal y As Integer, _
        ByVal cx As Integer, _
        ByVal cy As Integer, _
        ByVal wFlags As Integer) As Integer


    ''' <summary>
    ''' Set by BPVersion_Registry to the larger major version part of the two installations, with
    ''' ties going to the first; zero when neither program file is found.
    ''' </summary>
    Public BPProgrammversionHauptnummer As Integer
    ''' <summary>
    ''' Set by BPVersion_Registry to the larger of the two build numbers it extracts, using the 3000
    ''' threshold explained there.
    ''' </summary>
    Public BPProgrammversionBuildNummer As Integer
    ''' <summary>
    ''' Label of the installation that BPVersion_Registry picked; empty until that function has run,
    ''' and used in BPReadAllValues as part of an error title.
    ''' </summary>
    Public BPProgrammversion As String = ""

    Public Const BPMindestversion As Integer = 6873
    ''' <summary>
    ''' Initialises BPapp, reads the customer number, company name and postal code into
    ''' BPKundendaten, then reads the version string into BPKundendaten.Version. Returns True only
    ''' if all three steps succeed; each failure shows a message, resets the cursor, sets BPapp to
    ''' Nothing and returns False.
    ''' </summary>
    Public Function BPgetKundendaten() As Boolean
        Try
            ' A failed Init ends the function before any customer data is touched, so
            ' BPKundendaten keeps its previous values.
            BPapp.Init("GetKundendaten", "", "", "")
        Catch ex As Exception
            Meldung = "Modul: BPgetKundendaten: Bei dem Versuch die Kundendaten aus büro+ zu ermitteln ist ein Fehler aufgetreten: " & vbNewLine
            Meldung &= ex.Message
            Cursor.Current = Cursors.Default
            MsgBox(Meldung, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Fehler beim Zugriff auf büro+")
            BPgetKundendaten = False
            If Not IsNothing(BPapp) Then
                BPapp = Nothing
            End If
            Exit Function
        End Try
        Try
            ' The structure fields are passed directly so the call can write into BPKundendaten.
            BPapp.GetKundendaten(BPKundendaten.Kundennummer, BPKundendaten.Firmenname, _
                                                    BPKundendaten.Postleitzahl)
        Catch ex As Exception
            ' Only this exact message text triggers a second Init. After a successful re-Init the
            ' customer data call is repeated, and execution continues with GetVersion.
            If ex.Message = "Büro Plus ist nicht initialisiert" Then
                Try
                    BPapp.Init("GetKundendaten", "", "", "")
                    BPapp.GetKundendaten(BPKundendaten.Kundennummer, BPKundendaten.Firmenname, _
                                                            BPKundendaten.Postleitzahl)
                Catch ex2 As Exception
                    Meldung = "Modul: BPgetKundendaten: Ein Fehler ist aufgetreten bei BPapp.GetKundendaten"
                    Cursor.Current = Cursors.Default
                    MessageBox.Show(Meldung, "Fehler", MessageBoxButtons.OK, _
                                    MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    BPgetKundendaten = False
                    If Not IsNothing(BPapp) Then
                        BPapp = Nothing
                    End If
                    Exit Function
                End Try
            Else
                ' Any other error message is not retried.
                Meldung = "Modul: BPgetKundendaten: Ein Fehler ist aufgetreten bei BPapp.GetKundendaten"
                Cursor.Current = Cursors.Default
                MessageBox.Show(Meldung, "Fehler", MessageBoxButtons.OK, _
                                MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                BPgetKundendaten = False
                If Not IsNothing(BPapp) Then
                    BPapp = Nothing
                End If
                Exit Function
            End If
        End Try
        Try
            ' Reached only after the customer data was read, either directly or after the re-Init.
            BPKundendaten.Version = BPapp.GetVersion()
        Catch ex As Exception
            Meldung = "Modul: BPgetKundendaten: Ein Fehler ist aufgetreten bei BPapp.GetVersion"
            Cursor.Current = Cursors.Default
            MessageBox.Show(Meldung, "Fehler", MessageBoxButtons.OK, _
                            MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            BPgetKundendaten = False
            If Not IsNothing(BPapp) Then
                BPapp = Nothing
            End If
            Exit Function
        End Try

        BPgetKundendaten = True
    End Function

    ''' <summary>
    ''' Tears down the COM session in a fixed order: release every dataset info, log off, run a
    ''' generation-0 collection, then release BPapp and clear it. Each step catches and ignores its
    ''' own errors, so a failure in one step does not stop the later ones. When BPapp is already
    ''' Nothing, only the collection runs.
    ''' </summary>
    Public Sub BPAPP_ComObject_loeschen()

        If Not IsNothing(BPapp) Then
            Try
                ' Enumerating the infos needs BPapp still alive, so this runs before LogOff and
                ' before BPapp is released; an error during the loop ends the loop but not the
                ' teardown.
                For Each DSI As AutoDataSetInfo In BPapp.DataSetInfos
                    If Not IsNothing(DSI) _
                       Then
                        '--------------------------------------------------
                        ' Alle Instanzen des AutoDataSetInfo Objektes löschen
                        ' Aufruf: System.Runtime.InteropServices.Marshal.ReleaseComObject(dsi)
                        ' Aufruf: DSI = Nothing
                        '--------------------------------------------------
                        Runtime.InteropServices.Marshal.ReleaseComObject(DSI)
                        ' Only clears the loop variable; the object was already released on the
                        ' line above.
                        DSI = Nothing
                    End If
                Next
            Catch ex As Exception
            End Try
        End If
        If Not IsNothing(BPapp) Then
            '--------------------------------------------------
            ' Aufruf: BPapp.LogOff
            '--------------------------------------------------
            Try
                BPapp.LogOff()
            Catch ex As Exception
            End Try
        End If
        Try
            '--------------------------------------------------
            ' Aufruf: System.GC.Collect() / Übergabe an den Garbage Collector
            '--------------------------------------------------
            GC.Collect(0)
        Catch ex As Exception

        End Try

        If Not IsNothing(BPapp) Then
            Try
                '--------------------------------------------------
                ' Aufruf: System.Runtime.InteropServices.Marshal.ReleaseComObject(BPapp)
                '--------------------------------------------------
                Runtime.InteropServices.Marshal.ReleaseComObject(BPapp)
            Catch ex As Exception

            Finally

                ' Placed in Finally so BPapp is cleared even when the release throws.
                BPapp = Nothing
            End Try
        End If
    End Sub
    
    ''' <summary>
    ''' Finds the program file of each of two installations through its registry Programmpfad value
    ''' and derives a build number and major part from the file's version resource. It stores the
    ''' larger values in the module fields and returns the description of the chosen installation.
    ''' The string has the form '&lt;name&gt; &lt;FileVersion&gt;|&lt;build&gt;', so callers can
    ''' split it at '|'; an installation that is not found contributes '&lt;name&gt; 0|0' and zeros.
    ''' </summary>
    Public Function BPVersion_Registry() As String
        Dim Registryschlüssel As String = ""
        Dim Registrywert As String = Nothing

        Registryschlüssel = "HKEY_LOCAL_MACHINE\SOFTWARE\microtech\Buero Plus\NexT\"
        Dim Version_BpNext As String = ""
        Dim Version_TK As String = ""
        Dim fvi_NT As System.Diagnostics.FileVersionInfo
        Dim BuildVersion_bp As Integer = 0
        Dim BuildVersion_TK As Integer = 0
        Dim HeadVersion_bp As Integer = 0
        Dim HeadVersion_TK As Integer = 0
        Dim Version As String = ""

        ' GetValue returns Nothing when the key or the value is absent; exceptions such as access
        ' errors are treated the same way.
        Try
            Registrywert = My.Computer.Registry.GetValue(Registryschlüssel, "Programmpfad", Nothing)
        Catch ex As Exception
            Registrywert = Nothing
        End Try

        BuildVersion_bp = 0
        HeadVersion_bp = 0
        If Not IsNothing(Registrywert) Then
            If System.IO.File.Exists(Registrywert) Then
                fvi_NT = System.Diagnostics.FileVersionInfo.GetVersionInfo(Registrywert)
                Version = "0"
                ' Takes as build number the version part above 3000, checked in the order Private,
                ' Minor, Major, Build, so a later match overwrites an earlier one. For 6.0.6873.0
                ' only the build part passes, so Version becomes '6873' and the major part 6 is
                ' stored. If no part exceeds 3000, the build is 0.
                If fvi_NT.FilePrivatePart > 3000 Then
                    Version = CStr(fvi_NT.FilePrivatePart)
                End If
                If fvi_NT.FileMinorPart > 3000 Then
                    Version = CStr(fvi_NT.FileMinorPart)
                End If
                If fvi_NT.FileMajorPart > 3000 Then
                    Version = CStr(fvi_NT.FileMajorPart)
                End If
                If fvi_NT.FileBuildPart > 3000 Then
                    Version = CStr(fvi_NT.FileBuildPart)
                End If
                ' New String(...ToCharArray) builds a separate string with the FileVersion text;
                ' the extracted build number follows after the '|'.
                Version_BpNext = "Büroplus NexT " & New String(fvi_NT.FileVersion.ToCharArray) & "|" & Version
                HeadVersion_bp = fvi_NT.FileMajorPart
                BuildVersion_bp = CInt(Version)
            Else
                Version_BpNext = "Büroplus NexT 0|0"
                HeadVersion_bp = 0
                BuildVersion_bp = 0
            End If
        Else
            ' The 32-bit registry view is tried only when the first key yields no value at all; a
            ' value that points to a missing file does not fall through to it.
            Registryschlüssel = "HKEY_LOCAL_MACHINE\SOFTWARE\Wow6432Node\microtech\Buero Plus\NexT\"
            Try
                Registrywert = My.Computer.Registry.GetValue(Registryschlüssel, "Programmpfad", Nothing)
            Catch ex As Exception
                Registrywert = Nothing
            End Try
            If Not IsNothing(Registrywert) Then
                If System.IO.File.Exists(Registrywert) Then
                    fvi_NT = System.Diagnostics.FileVersionInfo.GetVersionInfo(Registrywert)
                    Version = "0"
                    If fvi_NT.FilePrivatePart > 3000 Then
                        Version = CStr(fvi_NT.FilePrivatePart)
                    End If
                    If fvi_NT.FileMinorPart > 3000 Then
                        Version = CStr(fvi_NT.FileMinorPart)
                    End If
                    If fvi_NT.FileMajorPart > 3000 Then
                        Version = CStr(fvi_NT.FileMajorPart)
                    End If
                    If fvi_NT.FileBuildPart > 3000 Then
                        Version = CStr(fvi_NT.FileBuildPart)
                    End If
                    Version_BpNext = "Büroplus NexT " & New String(fvi_NT.FileVersion.ToCharArray) & "|" & Version
                    BuildVersion_bp = CInt(Version)
                    HeadVersion_bp = fvi_NT.FileMajorPart
                Else
                    Version_BpNext = "Büroplus NexT 0|0"
                    HeadVersion_bp = 0
                    BuildVersion_bp = 0
                End If
            Else
                Version_BpNext = "Büroplus NexT 0|0"
                HeadVersion_bp = 0
                BuildVersion_bp = 0
            End If
        End If

        ' The second installation is looked up independently, in the same two registry locations
        ' and with the same 3000 rule.
        Registryschlüssel = "HKEY_LOCAL_MACHINE\SOFTWARE\BlueSolution\TopKontor ERP\Buero Plus\NexT\"
        Try
            Registrywert = My.Computer.Registry.GetValue(Registryschlüssel, "Programmpfad", Nothing)
        Catch ex As Exception
            Registrywert = Nothing
        End Try

        HeadVersion_TK = 0
        If Not IsNothing(Registrywert) Then
            If System.IO.File.Exists(Registrywert) Then
                fvi_NT = System.Diagnostics.FileVersionInfo.GetVersionInfo(Registrywert)
                Version = "0"
                If fvi_NT.FilePrivatePart > 3000 Then
                    Version = CStr(fvi_NT.FilePrivatePart)
                End If
                If fvi_NT.FileMinorPart > 3000 Then
                    Version = CStr(fvi_NT.FileMinorPart)
                End If
                If fvi_NT.FileMajorPart > 3000 Then
                    Version = CStr(fvi_NT.FileMajorPart)
                End If
                If fvi_NT.FileBuildPart > 3000 Then
                    Version = CStr(fvi_NT.FileBuildPart)
                End If
                Version_TK = "Topkontor ERP " & New String(fvi_NT.FileVersion.ToCharArray) & "|" & Version
                HeadVersion_TK = fvi_NT.FileMajorPart
                BuildVersion_TK = CInt(Version)
            Else
                Version_TK = "Topkontor ERP 0|0"
                HeadVersion_TK = 0
                BuildVersion_TK = 0
            End If
        Else
            Registryschlüssel = "HKEY_LOCAL_MACHINE\SOFTWARE\Wow6432Node\BlueSolution\TopKontor ERP\Buero Plus\NexT\"
            Try
                Registrywert = My.Computer.Registry.GetValue(Registryschlüssel, "Programmpfad", Nothing)
            Catch ex As Exception
                Registrywert = Nothing
            End Try
            If Not IsNothing(Registrywert) Then
                If System.IO.File.Exists(Registrywert) Then
                    fvi_NT = System.Diagnostics.FileVersionInfo.GetVersionInfo(Registrywert)
                    Version = "0"
                    If fvi_NT.FilePrivatePart > 3000 Then
                        Version = CStr(fvi_NT.FilePrivatePart)
                    End If
                    If fvi_NT.FileMinorPart > 3000 Then
                        Version = CStr(fvi_NT.FileMinorPart)
                    End If
                    If fvi_NT.FileMajorPart > 3000 Then
                        Version = CStr(fvi_NT.FileMajorPart)
                    End If
                    If fvi_NT.FileBuildPart > 3000 Then
                        Version = CStr(fvi_NT.FileBuildPart)
                    End If
                    Version_TK = "Topkontor ERP " & New String(fvi_NT.FileVersion.ToCharArray) & "|" & Version
                    HeadVersion_TK = fvi_NT.FileMajorPart
                    BuildVersion_TK = CInt(Version)
                Else
                    Version_TK = "Topkontor ERP 0|0"
                    HeadVersion_TK = 0
                    BuildVersion_TK = 0
                End If
            Else
                Version_TK = "Topkontor ERP 0|0"
                BuildVersion_TK = 0
            End If
        End If

        ' A tie on the build takes the second value, which is equal anyway; a tie on the major
        ' part takes the first installation's value.
        If BuildVersion_bp > BuildVersion_TK Then
            BPProgrammversionBuildNummer = BuildVersion_bp
        Else
            BPProgrammversionBuildNummer = BuildVersion_TK
        End If
        If HeadVersion_bp >= HeadVersion_TK Then
            BPProgrammversionHauptnummer = HeadVersion_bp
        Else
            BPProgrammversionHauptnummer = HeadVersion_TK
        End If

        ' The first installation wins when its build is above zero and at least the second's; both
        ' inner branches give the same result. Example: builds 6873 and 6900 select the second
        ' installation, and builds 0 and 0 also select it, returning its '0|0' text.
        If BuildVersion_bp > 0 Then
            If BuildVersion_bp >= BuildVersion_TK Then
                If BuildVersion_TK > 0 Then
                    BPProgrammversion = "büro+"
                    BPVersion_Registry = Version_BpNext
                Else
                    BPProgrammversion = "büro+"
                    BPVersion_Registry = Version_BpNext
                End If
            Else
                BPProgrammversion = "Topkontor ERP"
                BPVersion_Registry = Version_TK
            End If
        Else
            BPProgrammversion = "Topkontor ERP"
            BPVersion_Registry = Version_TK
        End If
    End Function

    ''' <summary>
    ''' Writes every field of every record whose key field matches Suchwert1 to Protokoll and
    ''' returns 'OK'. It shows a message and returns 'FEHLER' when the table cannot be opened, the
    ''' key cannot be set or no record is found. Tabellenname is trimmed and uppercased, so '
    ''' artikel ' becomes 'ARTIKEL'; a name not listed below sets no key and leaves the read-back
    ''' key empty.
    ''' </summary>
    Public Function BPReadAllValues(ByVal Tabellenname As String, ByVal Suchwert1 As String) As String
        Tabellenname = Tabellenname.Trim.ToUpper
        Dim Suchwert_tmp As String = ""
        Dim ds As BpNT.AutoDataSet
        Try
            ds = BPapp.DataSetInfos(Tabellenname).CreateDataSet

        Catch ex As Exception
            Meldung = "Fehler beim Versuch die Tabelle " & Tabellenname & " zu initialisieren." & vbNewLine
            Meldung &= ex.Message

            MsgBox(Meldung, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, _
                    "Fehler beim Zugriff auf " & BPProgrammversion)
            ' A table that cannot be opened returns "FEHLER" after the message, as do a failed key
            ' setup and a record that is not found.
            GoTo Fehler
        End Try

        ' Removes any range left on the dataset and moves to the first record before the key
        ' search.
        If ds.IsRanged Then ds.CancelRange()
        ds.First()

        ' Each case selects an index and fills the leading key field; where the index has more
        ' fields, KeyFieldCount = 1 limits the key to that first field, the only one filled here.
        Try
            Select Case Tabellenname
                Case "ARTIKEL"
                    ds.Indices("Nr").Select()
                    ds.SetKey()
                    ds.Fields("ARTNR").AsString = Suchwert1
                Case "ARTIKELKATEGORIEN"

                    ds.Indices("Nr").Select()
                    ds.SetKey()
                    ds.Fields("Nr").AsString = Suchwert1
                Case "ARTIKELLIEFERANTEN"
                    ds.Indices("ArtNrAdrNr").Select()
                    ds.SetKey()
                    ds.Fields("ARTNR").AsString = Suchwert1
                    ds.KeyFieldCount = 1
                Case "VORGANG"
                    ds.Indices("BelegNr").Select()
                    ds.SetKey()
                    ds.Fields("Belegnr").AsString = Suchwert1
                Case "VORGANGPOSITION"
                    ds.Indices("Nr").Select()
                    ds.SetKey()
                    ds.Fields("BelegNr").AsString = Suchwert1
                    ds.KeyFieldCount = 1
                Case "VORGANGPOSITIONARCHIV"
                    ds.Indices("Nr").Select()
                    ds.SetKey()
                    ds.Fields("BelegNr").AsString = Suchwert1
                    ds.KeyFieldCount = 1
                Case "ADRESSEN"
                    ds.Indices("Nr").Select()
                    ds.SetKey()
                    ds.Fields("ADRNR").AsString = Suchwert1
                Case "ANSCHRIFTEN"
                    ds.Indices("AdrNrAnsNr").Select()
                    ds.SetKey()
                    ds.Fields("ADRNR").AsString = Suchwert1
                    ds.KeyFieldCount = 1
                Case "ANSPRECHPARTNER"
                    ds.Indices("AdrNrAnsNrAspNr").Select()
                    ds.SetKey()
                    ds.Fields("ADRNR").AsString = Suchwert1
                    ds.KeyFieldCount = 1
                Case "DOKUMENTE"
                    ds.Indices("Nr").Select()
                    ds.SetKey()
                    ds.Fields("ID").AsString = Suchwert1
                Case "LAGER"
                    ds.Indices("ArtNrLagNR").Select()
                    ds.SetKey()
                    ds.Fields("ArtNR").AsString = Suchwert1
                    ds.KeyFieldCount = 1


            End Select

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            GoTo Fehler
        End Try


        ' GotoKey returning False means no record with that key was found.
        If Not ds.GotoKey() Then
            MessageBox.Show("Der Datensatz: " & Suchwert1 _
                            & " kann nicht in der Tabelle: " & Tabellenname _
                            & " gefunden werden.")
            GoTo Fehler
        End If
        ' The key column is read back so the loop below stops at the first record with a different
        ' key.
        Select Case Tabellenname
            Case "ARTIKEL"
                Suchwert_tmp = ds.Fields("ArtNR").Text
            Case "ARTIKELKATEGORIEN"
                Suchwert_tmp = ds.Fields("Nr").Text
            Case "ARTIKELLIEFERANTEN"
                Suchwert_tmp = ds.Fields("ArtNR").Text
            Case "VORGANG"
                Suchwert_tmp = ds.Fields("BELEGNR").Text
            Case "VORGANGPOSITION"
                Suchwert_tmp = ds.Fields("BELEGNR").Text
            Case "VORGANGPOSITIONARCHIV"
                Suchwert_tmp = ds.Fields("BELEGNR").Text
            Case "ADRESSEN"
                Suchwert_tmp = ds.Fields("ADRNR").Text
            Case "ANSCHRIFTEN"
                Suchwert_tmp = ds.Fields("ADRNR").Text
            Case "ANSPRECHPARTNER"
                Suchwert_tmp = ds.Fields("ADRNR").Text
            Case "DOKUMENTE"
                Suchwert_tmp = ds.Fields("ID").Text
            Case "LAGER"
                Suchwert_tmp = ds.Fields("ArtNR").Text
        End Select


        ' The comparison ignores case, so 'a100' matches a search for 'A100'. A key that cannot be
        ' read becomes '***', which ends the loop unless '***' is the search value; reaching Eof
        ' also ends it.
        While ds.Eof = False And Suchwert_tmp.ToUpper = Suchwert1.ToUpper
            Meldung = vbNewLine & vbNewLine & vbNewLine
            Meldung &= "----------------------------------------" & vbNewLine
            Meldung &= "**     " & Tabellenname & "     **" & vbNewLine
            Meldung &= "----------------------------------------" & vbNewLine
            Protokoll.WriteEntry(Meldung, 999)

            ' Integer, float, date and byte types are logged with a 'V:' prefix from Value, and
            ' every other type with 'T:' from its Text; a field that fails to read is skipped.
            For Each feld As BpNT.IAutoField In ds.Fields
                Try
                    Select Case feld.FieldType.ToString.ToUpper
                        Case "INTEGER", "FLOAT", "DATE", "DATETIME", "BYTES", "BYTE"
                            Protokoll.WriteEntry("V: " & feld.Name & " - " & ds.Fields(feld.Name).Value.ToString, 987)
                        Case Else
                            Protokoll.WriteEntry("T: " & feld.Name & " - " & ds.Fields(feld.Name).Text, 987)
                    End Select
                Catch ex As Exception

                End Try

            Next

            ' An error from Next is ignored; the key check below then decides whether the loop
            ' continues.
            Try
                ds.Next()
            Catch ex As Exception

            End Try
            Try
                Select Case Tabellenname
                    Case "ARTIKEL"
                        Suchwert_tmp = ds.Fields("ArtNR").Text
                    Case "ARTIKELKATEGORIEN"
                        Suchwert_tmp = ds.Fields("Nr").Text
                    Case "ARTIKELLIEFERANTEN"
                        Suchwert_tmp = ds.Fields("ArtNR").Text
                    Case "VORGANG"
                        Suchwert_tmp = ds.Fields("BELEGNR").Text
                    Case "VORGANGPOSITION"
                        Suchwert_tmp = ds.Fields("BELEGNR").Text
                    Case "VORGANGPOSITIONARCHIV"
                        Suchwert_tmp = ds.Fields("BELEGNR").Text
                    Case "ADRESSEN"
                        Suchwert_tmp = ds.Fields("ADRNR").Text
                    Case "ANSCHRIFTEN"
                        Suchwert_tmp = ds.Fields("ADRNR").Text
                    Case "ANSPRECHPARTNER"
                        Suchwert_tmp = ds.Fields("ADRNR").Text
                    Case "DOKUMENTE"
                        Suchwert_tmp = ds.Fields("ID").Text
                    Case "LAGER"
                        Suchwert_tmp = ds.Fields("ArtNR").Text
                End Select
            Catch ex As Exception
                Suchwert_tmp = "***"
            End Try
        End While

Ende:
        BPReadAllValues = "OK"
        GoTo Freigeben
Fehler:
        BPReadAllValues = "FEHLER"
' Both outcomes pass through here; when CreateDataSet failed, ds was never assigned and nothing is
' released.
Freigeben:
        ' The dataset was created for this call only.
        If Not IsNothing(ds) Then
            Try
                System.Runtime.InteropServices.Marshal.ReleaseComObject(ds)
            Catch ex As Exception

            End Try
        End If
    End Function

    ''' <summary>
    ''' Returns EigenerMandant followed by every other MandNr from BPapp.MandList, comma-separated.
    ''' Example: own '2' and a list of 1, 2, 3 gives '2,1,3'. The own number always comes first and
    ''' appears once, even when it is not in the list.
    ''' </summary>
    Public Function BPMandanten_Auflisten(ByVal EigenerMandant As String) As String
        'Listet alle Mandanten die auf meinem Server vorhanden sind
        Dim ds_Mandanten As BpNT.AutoDataSet = BPapp.MandList
        Dim Mandanten_tmp As String

        Mandanten_tmp = EigenerMandant & ","
        ds_Mandanten.First()
        While ds_Mandanten.Eof = False
            ' Entries equal to the own number are skipped, because it was already placed first.
            If ds_Mandanten.Fields("MandNr").Text <> EigenerMandant Then
                Mandanten_tmp = Mandanten_tmp & ds_Mandanten.Fields("MandNr").Text _
                       & ","
            End If
            ds_Mandanten.Next()
        End While

        If Not IsNothing(ds_Mandanten) Then
            Try
                'Freigeben der Instanz des automation Object
                System.Runtime.InteropServices.Marshal.ReleaseComObject(ds_Mandanten)
            Catch ex As Exception

            End Try
        End If
        ' Removes the comma after the last entry; there is always one, because EigenerMandant is
        ' followed by a comma.
        Mandanten_tmp = Mandanten_tmp.Substring(0, Mandanten_tmp.Length - 1)
        Return Mandanten_tmp
    End Function

End Module
End Namespace
