' Shared helper module for a Windows Forms program: it converts numbers, strings, dates, images
' and Base64, handles files, processes, network drives and forms, reads the time from network
' servers, sends SMTP mail, fills and walks TreeViews, saves DataGridView layouts and exports
' DataSet tables to CSV. Most methods stand alone and report problems through the module-level
' Protokoll logger, which may be Nothing and is checked before each use, often after the text is
' built in the shared Meldung field. Some state ties calls together: Dezimaltrennerzeichen_Pruefen
' must run before the Dezimaltrennerzeichen_setzen functions, and CommonAppDataFolder must be set
' before the folder helpers. FindNode reports through Knotengefunden and AktuellerTreeNode, and
' the TreeView key helpers share the TreeView_keys table. After one failed mail send,
' SMTPMailversand_Fehler_Gefunden blocks every later send.
Imports System.Data
Imports System.IO
Imports System.Security.Cryptography
Imports System.Net
Imports System.Net.Mail
Imports System.Net.Sockets
Imports System.Text.RegularExpressions
Imports System.ServiceProcess
Imports System.Drawing.Imaging
Imports System.Text
Imports System.Management
Imports System.Threading
Imports System.Globalization
Imports System.Runtime.InteropServices
Imports System.Runtime.CompilerServices

Namespace BPCOMCheck
Partial Module mdlAllgemein


    ''' <summary>
    ''' Protokollfunktion wird nach dem Modul Protokolldatei_Base CopyAndPaste ausgeführt
    ''' </summary>
    Public Protokollfunktion As Boolean = False
    Public Protokoll_LetzterEintrag As String = ""
    Public Protokoll_Protokollierstufe As Integer = 0
    ''' <summary>Den namen der aktuellen Protokolldatei gibt es im Modul Protokolldatei_BASE_CopyandPaste: Name: Protokoll_AktuellerProtokollDateiname</summary>
    Public Protokoll_AktuellerProtokollDateiname As String = ""
    ''' <summary>Die brauchen wir, da das Form frm_Protokolldatei global verfügbar ist - aber in einFrame verlinkt ist, damit anzuzeigen</summary>
    Public ctl As System.Windows.Forms.Control
    ''' <summary>Diese Variable soll der Calling Routine zur Verfügung stehen, wenn das entsprechende Form in einem Frame angezeigt wird. siehe frm_Protokolldatei CmdbUE_Sichtbar</summary>
    Public mnuitm As ToolStripMenuItem
    ''' <summary>Der Zähler hier gibt an, wie viele Mails noch verschickt werden dürfen, bis es nerven könnte.</summary>
    Public SMTPProtokollParameter_EmailNoticeCounter As Integer = 0
    ''' <summary>
    ''' Set to True by a failed send in SendSMTPeMail. While it is True, SendSMTPeMail only logs and
    ''' returns "" without contacting the server. Nothing in this module clears it between calls,
    ''' because the only reset sits on the success path that the gate already blocks.
    ''' </summary>
    Public SMTPMailversand_Fehler_Gefunden As Boolean = False
    ''' <summary>
    ''' Registry from key to TreeNode, filled by Treeview_AddNode, read by Treeview_GetNode and
    ''' trimmed by Treeview_RemoveNode. Keys are compared with the current culture's case-sensitive
    ''' string rules. Only the first node added under a key is stored, so a later node with the same
    ''' key reaches the tree but cannot be looked up by key.
    ''' </summary>
    Public TreeView_keys As New Hashtable(StringComparer.CurrentCulture)
    ''' <summary>
    ''' Optional logger for the whole module; it may be Nothing, so every method checks IsNothing
    ''' before writing an entry.
    ''' </summary>
    Public Protokoll As Protokolldatei
    ''' <summary>
    ''' Scratch text that many methods overwrite before logging or showing it, so its value only
    ''' describes the most recent message.
    ''' </summary>
    Public Meldung As String
    ''' <summary>
    ''' Found-flag for FindNode. FindNode sets it but never resets it, so a caller must set it to
    ''' False before each new search, or the search stops at once and reports the earlier result.
    ''' </summary>
    Public Knotengefunden As Boolean
    ''' <summary>
    ''' The node that the last successful FindNode call matched; it keeps its old value when a
    ''' search finds nothing.
    ''' </summary>
    Public AktuellerTreeNode As TreeNode
    ''' <summary>
    ''' Base folder for Tempordner_Leeren and Protokollordneröffnen. Both append "\" and a subfolder
    ''' name, so it is expected without a trailing backslash.
    ''' </summary>
    Public CommonAppDataFolder As String

    ''' <summary>
    ''' Edit-control message that returns the character index nearest to a client point; used by
    ''' TextBoxCursorPos.
    ''' </summary>
    Private Const EM_CHARFROMPOS As Integer = &HD7

    ''' <summary>
    ''' Fills the caller's StringBuilder with the short (8.3) form of a path and returns the number
    ''' of characters written.
    ''' </summary>
    Private Declare Auto Function GetShortPathName Lib "kernel32" (ByVal lpszLongPath As String, ByVal lpszShortPath As StringBuilder, ByVal cchBuffer As Integer) As Integer
    Private Declare Function OemToChar Lib "user32" Alias "OemToCharA" (ByVal lpszSrc As String, ByVal lpszDst As String) As Long
    Private Declare Function CharToOem Lib "user32" Alias "CharToOemA" (ByVal lpszSrc As String, ByVal lpszDst As String) As Long
    Private Declare Function SendMessageLong Lib "user32" Alias "SendMessageA" (ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Long
    ''' <summary>
    ''' On success the API allocates the result buffer and stores its address in BufferPtr, and the
    ''' caller must release it with NetApiBufferFree.
    ''' </summary>
    Private Declare Unicode Function NetRemoteTOD Lib "netapi32" (<MarshalAs(UnmanagedType.LPWStr)> ByVal ServerName As String, ByRef BufferPtr As IntPtr) As Integer
    Private Declare Function NetApiBufferFree Lib "netapi32" (ByVal Buffer As IntPtr) As Integer

    ''' <summary>
    ''' A buffer of 260 characters is handed to the API. If the API writes nothing, for example for
    ''' a path that does not exist, the builder stays empty and the function returns "".
    ''' </summary>
    Public Function Getshortname(slongfilename As String) As String
        Dim x As System.Text.StringBuilder = New System.Text.StringBuilder(260)
        GetShortPathName(slongfilename, x, x.Capacity)
        Getshortname = x.ToString
    End Function
    ''' <summary>
    ''' Returns True when the file does not exist, when it is not read-only, or when the read-only
    ''' flag was cleared. It returns False only when reading or writing the attributes throws.
    ''' </summary>
    Public Function RemoveWriteProtection(ByVal sFile As String) As Boolean
        ' get a file info object that points to the file
        Dim fi As New IO.FileInfo(sFile)
        RemoveWriteProtection = True
        If fi.Exists Then
            Try
                ' is it read only?
                If (fi.Attributes And IO.FileAttributes.ReadOnly) _
                    = IO.FileAttributes.ReadOnly Then
                    ' remove the read only attribute
                    fi.Attributes = fi.Attributes Xor IO.FileAttributes.ReadOnly
                    RemoveWriteProtection = True
                End If
            Catch
                RemoveWriteProtection = False
            End Try
        Else
            RemoveWriteProtection = True
        End If

    End Function
    ''' <summary>
    ''' Bits are numbered from 0. For _Byte = 5 (binary 101), bit 2 gives mask 4 and 5 And 4 = 4, so
    ''' True; bit 1 gives mask 2 and 5 And 2 = 0, so False.
    ''' </summary>
    Function IsBitSet(ByVal _Byte As Long,
                      ByVal Bitnummer As Integer) As Boolean

        If ((_Byte And CLng(2 ^ Bitnummer)) >= 1) Then
            IsBitSet = True
        Else
            IsBitSet = False
        End If

    End Function

    ''' <summary>
    ''' Works on CommonAppDataFolder plus the given subfolder. A missing folder is created and the
    ''' method returns, since there is nothing to empty. Otherwise only files directly in the folder
    ''' are deleted, and subfolders are left alone.
    ''' </summary>
    Public Sub Tempordner_Leeren(Ordnername As String)

        Dim TempPfad As String = mdlAllgemein.CommonAppDataFolder & "\" & Ordnername

        If Directory.Exists(TempPfad) = False Then
            Directory.CreateDirectory(TempPfad)
            Exit Sub
        End If
        For Each sDatei As String In Directory.GetFiles(TempPfad)
            ' A file that cannot be deleted, such as one held open by another process, is skipped
            ' silently, and the loop goes on with the next one.
            Try
                Call File.Delete(sDatei)
            Catch ex As Exception
            End Try
        Next sDatei

    End Sub
    ''' <summary>
    ''' Removes every character that is not a digit and converts the rest to Integer: "a1b2" becomes
    ''' "12" and then 12. An input with no digits leaves "", and a digit run too long for Integer
    ''' overflows; both conversions throw and end in the catch, which returns 0.
    ''' </summary>
    Public Function StripAlpha(inputString As String) As Integer
        Try
            Return Regex.Replace(inputString, "[^\d]", String.Empty)
        Catch ex As Exception
            Return 0
        End Try
    End Function
    Public Sub List_All_Open_Forms_In_Debug_Window()

        For Each tp As Type In System.Reflection.Assembly.GetExecutingAssembly().GetTypes()


            If UCase(tp.BaseType.ToString) = "SYSTEM.WINDOWS.FORMS.FORM" Then

            End If

        Next

    End Sub

    ''' <summary>
    ''' Asks a server for its time of day through NetRemoteTOD. The first attempt uses the name as
    ''' given and the second uses the name with a leading "\\". When both attempts fail or an
    ''' exception is thrown, the initial value dteToday is returned.
    ''' </summary>
    Public Function GetNetRemoteTOD(ByVal strServerName As String) As Date

        Dim dteToday As Date = "01.01.1900"
        Dim strServer As String
        Dim lngBufferPtr As IntPtr
        Dim todData As TIME_OF_DAY_INFO

        ' The null character is appended before both attempts, so the "\\" form built in the
        ' second attempt contains it as well.
        strServerName = strServerName & vbNullChar
        strServer = strServerName

        'Aufrufen mit Server-Namen ohne Backslashes

        Try
            ' A return value of 0 means success. The structure is copied into managed memory
            ' before the native buffer is freed, so nothing reads the pointer after
            ' NetApiBufferFree.
            If NetRemoteTOD(strServer, lngBufferPtr) = 0 Then
                todData = CType(Marshal.PtrToStructure(lngBufferPtr,
                GetType(TIME_OF_DAY_INFO)), TIME_OF_DAY_INFO)
                NetApiBufferFree(lngBufferPtr)
                ' Date and time are joined as text and converted back to Date. tod_timezone is
                ' subtracted from the minutes, and TimeSerial carries overflow into the hours:
                ' with tod_timezone = -60, 10:30 becomes TimeSerial(10, 90, …), which is 11:30.
                dteToday = DateSerial(todData.tod_year, todData.tod_month, todData.tod_day) _
                    & " " & TimeSerial(todData.tod_hours, todData.tod_mins -
                        todData.tod_timezone, todData.tod_secs)
                Return dteToday

            Else
                'Falls nicht geklappt, nochmal mit Server-Pfad
                strServer = "\\" & strServerName
                If NetRemoteTOD(strServer, lngBufferPtr) = 0 Then
                    todData = CType(Marshal.PtrToStructure(lngBufferPtr,
                    GetType(TIME_OF_DAY_INFO)), TIME_OF_DAY_INFO)
                    NetApiBufferFree(lngBufferPtr)
                    dteToday = DateSerial(todData.tod_year, todData.tod_month, todData.tod_day) _
                        & " " & TimeSerial(todData.tod_hours, todData.tod_mins -
                            todData.tod_timezone, todData.tod_secs)
                    Return dteToday
                Else
                    If IsNothing(Protokoll) = False Then
                        Protokoll.WriteEntry("GetNetRemoteTOD: Kann Uhrzeit nicht lesen von: " & strServerName, 999)
                    End If
                End If
            End If

            ' Reached only when both NetRemoteTOD attempts returned non-zero, so the initial value
            ' comes back.
            Return dteToday

        Catch ex As Exception
            If IsNothing(Protokoll) = False Then
                Protokoll.WriteEntry("GetNetRemoteTOD: Ein Fehler ist aufgetreten: " & strServerName & " " & ex.Message, 999)
            End If
            Return dteToday
        End Try

    End Function
    ''' <summary>
    ''' Öffnet die Webshopadresse im Standardbrowser
    ''' </summary>
    ''' <param name="Webshopadresse"></param>
    Public Function Webshopadresse_im_Browser_Öffnen(Webshopadresse As String) As Boolean

        If Webshopadresse.ToLower.StartsWith("http") = False Then
            MessageBox.Show("Der Webshoplink fängt nicht mit http oder https an - hier kann nichts geöffnet werden.")
            Return True
        End If

        Try
            Process.Start(Webshopadresse)
        Catch ex As Exception
            Meldung = "Beim Versuch die Webseite: " & Webshopadresse & " zu öffnen ist ein Fehler aufgetreten: " & vbCrLf & ex.Message
            If IsNothing(Protokoll) = False Then
                Protokoll.WriteErrorEntry(Meldung)
            End If
            MessageBox.Show(Meldung)
        End Try

        Return True
    End Function
    Public DezimaltrennerZeichenGueltig As String
    Public DezimaltrennerzeichenUngueltig As String
    ''' <summary>
    ''' Works out the decimal separator of the current culture. CDbl parses by culture, so under a
    ''' culture whose decimal separator is a comma, "1.55" does not parse to 1.55 and the second
    ''' test decides. If neither test matches, both fields keep their previous values, which are
    ''' Nothing before the first successful run.
    ''' </summary>
    Public Sub Dezimaltrennerzeichen_Pruefen()

        If 1.55 = CDbl("1.55") Then
            DezimaltrennerZeichenGueltig = "."
            DezimaltrennerzeichenUngueltig = ","
            Exit Sub
        End If

        If 1.55 = CDbl("1,55") Then
            DezimaltrennerZeichenGueltig = ","
            DezimaltrennerzeichenUngueltig = "."
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' Normalizes a number string and converts it: the wrong separator is changed into the valid
    ''' one, and then every separator except the last is removed. With "," valid, "1.234,5" becomes
    ''' "1,234,5", then "1234,5", which gives 1234.5. A leading separator gets a "0" in front, empty
    ''' input gives 0, and text that is not numeric throws from CType.
    ''' </summary>
    Public Function Dezimaltrennerzeichen_setzen(str As String) As Double
        Dim zahlenstring As String
        zahlenstring = Replacestr(str, DezimaltrennerzeichenUngueltig, DezimaltrennerZeichenGueltig)
        Dim x As Integer = 0

        ' CountChars gives the number of separators; the loop then runs count - 1 times and each
        ' pass cuts out the first separator that is left, so only the last one stays.
        x = CountChars(zahlenstring, DezimaltrennerZeichenGueltig)

        Dim i As Integer
        If x > 1 Then
            For i = 2 To x
                zahlenstring = Left(zahlenstring, InStr(zahlenstring, DezimaltrennerZeichenGueltig) - 1) & Mid(zahlenstring, InStr(zahlenstring, DezimaltrennerZeichenGueltig) + 1)
            Next i
        End If

        If Left(zahlenstring, 1) = DezimaltrennerZeichenGueltig Then zahlenstring = "0" & zahlenstring
        If zahlenstring = "" Then zahlenstring = "0"
        Return CType(zahlenstring, Double)

    End Function
    ''' <summary>
    ''' Same normalization as Dezimaltrennerzeichen_setzen, but it returns the cleaned text instead
    ''' of converting it, so text that is not numeric comes back without an exception.
    ''' </summary>
    Public Function Dezimaltrennerzeichen_setzen_String(str As String) As String
        Dim zahlenstring As String
        zahlenstring = Replacestr(str, DezimaltrennerzeichenUngueltig, DezimaltrennerZeichenGueltig)
        Dim x As Integer = 0
        x = CountChars(zahlenstring, DezimaltrennerZeichenGueltig)
        Dim i As Integer
        If x > 1 Then
            For i = 2 To x
                zahlenstring = Left(zahlenstring, InStr(zahlenstring, DezimaltrennerZeichenGueltig) - 1) & Mid(zahlenstring, InStr(zahlenstring, DezimaltrennerZeichenGueltig) + 1)
            Next i
        End If

        If Left(zahlenstring, 1) = DezimaltrennerZeichenGueltig Then zahlenstring = "0" & zahlenstring
        If zahlenstring = "" Then zahlenstring = "0"
        Return zahlenstring

    End Function
    ''' <summary>
    ''' Cuts Istr down to Laenge characters or pads it with Filler up to Laenge. "H" in either case
    ''' appends the filler, and any other value prepends it. The loop bounds are evaluated once, so
    ''' it runs Laenge - Istr.Length times: "ab", 5, "H", "." gives "ab...".
    ''' </summary>
    Function FixStringLength(Istr As String, Laenge As Integer, V_oder_H As String, Optional Filler As Char = " ") As String
        If Istr.Length > Laenge Then
            Istr = Left(Istr, Laenge)
        End If
        Dim i As Integer

        If Laenge > 0 AndAlso Istr.Length < Laenge Then
            For i = Laenge - 1 To Istr.Length Step -1
                If V_oder_H.ToUpper = "H" Then
                    Istr = Istr & Filler
                Else
                    Istr = Filler & Istr
                End If
            Next
        End If

        Return Istr

    End Function
    ''' <summary>
    ''' Opens the file with its associated program. It returns False and shows and logs a message
    ''' when the file is missing or when the start throws, and True once the process was started.
    ''' </summary>
    Public Function PDFdatei_Aufrufen(PDFDatei As String) As Boolean

        If File.Exists(PDFDatei) = False Then
            Meldung = "Kann die PDF Datei: " & vbCrLf & "'" & PDFDatei & "'" & vbCrLf & "nicht finden."
            If IsNothing(Protokoll) = False Then
                Protokoll.WriteEntryProcedure(Meldung, 999)
            End If
            MsgBox(Meldung)
            Return False
        End If

        Try
            Process.Start(PDFDatei)
            Return True
        Catch ex As Exception
            Meldung = "Es gab einen Fehler die Datei: " & vbCrLf & "'" & PDFDatei & "'" & vbCrLf & " anzuzeigen." & vbCrLf & ex.Message
            If IsNothing(Protokoll) = False Then
                Protokoll.WriteErrorEntry(Meldung)
            End If
            MsgBox(Meldung)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' The output buffer is filled with spaces and has the same length as the input, because the
    ''' conversion maps one character to one character.
    ''' </summary>
    Public Function DOS_To_ANSI(ByVal sText As String) As String
        Dim sOutstring As String = Space(Len(sText))

        OemToChar(sText, sOutstring)

        DOS_To_ANSI = sOutstring
    End Function
    Public Function ANSI_To_DOS(ByVal sText As String) As String
        Dim sOutstring As String = Space(Len(sText))

        CharToOem(sText, sOutstring)

        ANSI_To_DOS = sOutstring
    End Function

    ''' <summary>
    ''' Encodes to UTF-8 bytes and decodes them again. For ordinary text the result equals the
    ''' input. The True flag only adds a byte-order mark to GetPreamble and does not affect
    ''' GetBytes.
    ''' </summary>
    Public Function UTF8encode(ByVal str As String) As String
        Dim u As New System.Text.UTF8Encoding(True)
        Dim bytes() As Byte = u.GetBytes(str)
        UTF8encode = u.GetString(bytes)
    End Function
    ''' <summary>
    ''' Round trip through ASCII: each character above code 127 is replaced with "?", so "Grüße"
    ''' becomes "Gr??e".
    ''' </summary>
    Public Function UTF82Ansiencode(ByVal str As String) As String
        Dim ea As New System.Text.ASCIIEncoding
        Dim bytes() As Byte = ea.GetBytes(str)
        UTF82Ansiencode = ea.GetString(bytes)
    End Function
#Region "SplitList Generisch"
    ''' <summary>
    ''' Eine Liste von einem Datentyp in Teillisten aufteilen
    ''' </summary>
    ''' <typeparam name="T">Kann eine Liste von irgendwas sein</typeparam>
    ''' <param name="list">Die Liste</param>
    ''' <param name="count">Maximale Anzahl Elemente in der zurückzugebenden Liste</param>
    ''' <returns>Ein Array von Listen</returns>
    Public Function SplitList(Of T)(list As List(Of T), count As Integer) As List(Of T)()
        Dim Results As New List(Of List(Of T))
        Dim NumRemainingItems = list.Count
        Dim arraySize = count
        Dim Start = 0

        For i = 9000000 To 1 Step -1

            ' A negative count makes TakeCount negative, and GetRange then throws
            ' ArgumentOutOfRangeException to the caller.
            Dim TakeCount = Math.Min(arraySize, NumRemainingItems)
            If TakeCount = 0 Then Exit For

            Results.Add(list.GetRange(Start, TakeCount))

            NumRemainingItems -= TakeCount
            Start += TakeCount
        Next


        Return Results.ToArray()
    End Function

#End Region

    ''' <summary>
    ''' Gets the time from a network server in two stages. The first stage asks the host in
    ''' sTimeServer on port 13 for a text line. If that yields nothing usable, the second stage asks
    ''' a fixed server on port 37 for a 32-bit second count. Both stages add the local UTC offset in
    ''' whole hours, and the fallback value for failure is DateTime.MinValue.
    ''' </summary>
    Public Function Atomzeit(Optional sTimeServer As String = "europe.pool.ntb.org") As Date

        Atomzeit = Nothing

        Dim Pinger As New System.Net.NetworkInformation.Ping


        Try
            ' An unanswered ping within 100 ms, or any ping error, skips the text query and goes
            ' straight to the second stage.
            If My.Computer.Network.Ping(sTimeServer, 100) = False Then
                GoTo Zweiter_Versuch
            End If
        Catch ex As Exception
            GoTo Zweiter_Versuch
        End Try

        Try
            Dim tcpClient As New TcpClient
            tcpClient.Connect(sTimeServer, 13)
            If tcpClient.Connected = False Then GoTo Zweiter_Versuch

            Dim networkStream As NetworkStream = tcpClient.GetStream()
            ' Each ReadByte waits at most 15 ms; a timeout throws and ends in the catch below with
            ' DateTime.MinValue.
            networkStream.ReadTimeout = 15

            Dim builder As New System.Text.StringBuilder
            Do
                Dim value As Integer = networkStream.ReadByte
                If value = -1 Then Exit Do
                Dim c As Char = Convert.ToChar(value)
                builder.Append(c.ToString)

                ' Reading stops at end of stream or after a carriage return, so only the first
                ' line is kept, including its CR.
                If value = 13 Then Exit Do
            Loop

            tcpClient.Close()

            If builder.Length > 0 Then
                Dim sTime As String = builder.ToString

                If sTime.Contains(" ") Then
                    Dim splitStrings() As String = sTime.Split(New Char() {" "c})

                    ' The second and third space-separated tokens must each have 8 characters, in
                    ' the forms yy-mm-dd and hh:mm:ss. The year is taken as 2000 plus the two
                    ' digits.
                    If splitStrings(1).Length = 8 AndAlso splitStrings(2).Length = 8 Then
                        Dim datum() As String = Split(splitStrings(1), "-")
                        Dim uhrzeit() As String = Split(splitStrings(2), ":")

                        Atomzeit = New Date(2000 + CInt(datum(0)), CInt(datum(1)), CInt(datum(2)), CInt(uhrzeit(0)), CInt(uhrzeit(1)), CInt(uhrzeit(2)))
                        Dim jetzigeZeit As Date = Now
                        ' Val reads the first three characters of the local UTC offset text, for
                        ' example "+02" from "+02:00", so only whole hours are added and the
                        ' minutes of an offset are dropped.
                        Dim ZeitzonenUnterschied As Integer = Val(jetzigeZeit.ToString("zzzz").Substring(0, 3))
                        If ZeitzonenUnterschied <> 0 Then
                            Atomzeit = Atomzeit.AddHours(ZeitzonenUnterschied)
                        End If

                    End If

                End If


            End If

        Catch ex As Exception
            Atomzeit = DateTime.MinValue
        End Try




        ' A result whose long-time text is midnight, which is what the unset value Nothing gives,
        ' falls through to the second stage. A result parsed at exactly midnight falls through as
        ' well.
        If Atomzeit.ToLongTimeString <> "00:00:00" AndAlso IsNothing(Atomzeit) = False Then
            Exit Function
        End If

Zweiter_Versuch:

        sTimeServer = "203.0.113.37"

        Try
            ' A ping that gets an answer other than Success ends the function with MinValue, but a
            ' ping that throws is ignored and the TCP query is still tried.
            If Pinger.Send(sTimeServer, 100).Status = System.Net.NetworkInformation.IPStatus.Success Then

            Else
                Return DateTime.MinValue
            End If
        Catch ex As Exception
        End Try


        Try
            Dim tcpClient As New TcpClient
            tcpClient.Connect(sTimeServer, 37)
            If tcpClient.Connected = False Then Return DateTime.MinValue

            Dim networkStream As NetworkStream = tcpClient.GetStream()
            networkStream.ReadTimeout = 15

            Dim timeBuff(3) As Byte
            networkStream.Read(timeBuff, 0, timeBuff.Length)
            networkStream.Close()

            ' The four bytes are read big-endian as seconds since the base date in the code: bytes
            ' 0, 0, 1, 0 give 256 seconds, which is 00:04:16 on that date.
            Dim dSeconds As Long = CLng(timeBuff(0) * 2 ^ 24 + timeBuff(1) * 2 ^ 16 +
                                     timeBuff(2) * 2 ^ 8 + timeBuff(3) * 2 ^ 0)

            Dim span As TimeSpan = TimeSpan.FromSeconds(dSeconds)
            DateDiff(DateInterval.Second, Date.UtcNow, New Date(1900, 1, 1).Add(span))
            Atomzeit = New Date(1900, 1, 1).Add(span)

            ' A count of zero gives exactly the base date and is treated as no answer.
            If Atomzeit = New Date(1900, 1, 1) Then Return DateTime.MinValue

            Dim jetzigeZeit As Date = Now
            Dim ZeitzonenUnterschied As Integer = Val(jetzigeZeit.ToString("zzzz").Substring(0, 3))
            If ZeitzonenUnterschied <> 0 Then
                Atomzeit = Atomzeit.AddHours(ZeitzonenUnterschied)
            End If

        Catch ex As Exception
            Atomzeit = DateTime.MinValue
        End Try


    End Function

    ''' <summary>
    ''' Returns the distance between the two times in whole seconds, without sign: 10:00:30 and
    ''' 10:00:00 give 30 in either order.
    ''' </summary>
    Public Function ZeitdifferenzZweiUhrzeiten(Uhrzeit1 As Date, Uhrzeit2 As Date) As Long

        Dim diff As Long = DateDiff(DateInterval.Second, Uhrzeit1, Uhrzeit2)
        If diff < 0 Then
            ' leider keine negativen Uhrzeiten vorgesehen
            ' also geht der spaß weiter Sekunden-Weise
            diff = diff * -1
        End If
        Return diff

    End Function

    ''' <summary>
    ''' True when the text contains any character that the platform forbids in a file name, such as
    ''' "\", "/" or ":". A Nothing input throws.
    ''' </summary>
    Public Function StringEnthaeltUngültigeZeichenFuerEinenDateiname(input As String) As Boolean

        Dim invalid As Char() = Path.GetInvalidFileNameChars()
        Return input.IndexOfAny(invalid) >= 0

    End Function

    ''' <summary>
    ''' Each element is converted to String by the For Each. With KeineDoppeltenErlaubt, only the
    ''' first occurrence of a value is kept and the order of first occurrences is preserved. The
    ''' Contains check scans the list each time, so the cost grows with the square of the length.
    ''' </summary>
    Public Function ConvertStringArray2ListOfString(TopNavStringArray As Array, Optional KeineDoppeltenErlaubt As Boolean = False) As List(Of String)
        Dim Liste As New List(Of String)
        Liste.Clear()
        For Each e As String In TopNavStringArray

            If KeineDoppeltenErlaubt = True Then
                If Liste.Contains(e) = False Then Liste.Add(e)
            Else
                Liste.Add(e)
            End If
        Next

        Return Liste

    End Function


    ''' <summary>
    ''' Each character that is not a digit is replaced, in all its occurrences, with a space, and
    ''' the spaces are then removed: "A1-2 b" gives "12". The replacement keeps the length
    ''' unchanged, so the position index stays valid while the string is rewritten.
    ''' </summary>
    Public Function StringNurNummernZurückgeben(Eingabe As String) As String

        Eingabe = UCase(Eingabe)
        Dim Text, [char] As String
        Dim i As Integer
        Text = "01234567890"
        For i = 1 To Len(Eingabe)
            [char] = Mid(Eingabe, i, 1)
            If InStr(Text, [char]) = 0 Then
                Eingabe = Eingabe.Replace([char], " ")
            End If
        Next
        Eingabe = Replacestr(Eingabe, " ", "")
        Return Eingabe

    End Function
    Public Function DeleteFilesAfterXDays( _
      ByVal strFilePath As String,
      Optional ByVal lngFileAge As Long = 10,
      Optional ByVal strFileType As String = "") As Long

        ' Purpose: Deletes all files from path strFilePath
        '    strFileType that are more than lngFileAge days old
        ' Arguments:
        '    strFilePath: Full path; end path with "\"
        '    strFileType: File type (e.g. MDB, XLS), default = all files
        '    lngFileAge: Age of files in days
        ' fileage = all files > 10 days
        ' Return value:
        '    Returns number of deleted files
        '    Returns -1 on invalid path

        Try
            ' A missing folder, or an error while checking it, returns -1 before any file is
            ' touched.
            If Directory.Exists(strFilePath) = False Then
                DeleteFilesAfterXDays = -1
                Exit Function
            End If
        Catch ex As Exception
            DeleteFilesAfterXDays = -1
            Exit Function
        End Try

        Dim lngFilesDeleted As Long

        ' Navigate through directory and search for all files
        If strFileType <> "" Then
            ' A type given without a dot, such as "xls", is turned into ".xls", because
            ' FileInfo.Extension includes the dot.
            If strFileType.StartsWith(".") = False Then
                strFileType = "." & strFileType
            End If
        End If

        Dim dirInfo As New DirectoryInfo(strFilePath)
        Dim File As System.IO.FileInfo

        ' Only files directly in the folder are checked; subfolders are never entered.
        For Each File In dirInfo.GetFiles
            ' Check for file type
            If File.Extension.ToLower = strFileType.ToLower Or strFileType = "" Then
                ' Check for file for age
                If DateDiff(DateInterval.Day, File.LastWriteTime, Now) > lngFileAge Then
                    ' Delete file
                    Try
                        Call File.Delete()
                        lngFilesDeleted = lngFilesDeleted + 1
                    Catch ex As Exception
                        If Not IsNothing(Protokoll) Then
                            If Not IsNothing(Protokoll) Then
                                Protokoll.WriteErrorEntry("Alte Protokolldateien löschen - Fehler: " & ex.Message)
                            End If
                        End If
                    End Try
                End If
            End If
        Next File

        ' Return number of deleted files
        DeleteFilesAfterXDays = lngFilesDeleted

    End Function

    ''' <summary>
    ''' Frame 0 is this method and frame 1 its caller, so frame 2 is the method that called the
    ''' caller. The result is "Type:Method". When that frame does not exist, GetFrame returns
    ''' Nothing, the access throws, and "" is returned.
    ''' </summary>
    Public Function GetCallingProcedure() As String

        Dim st As Diagnostics.StackTrace = New Diagnostics.StackTrace()
        Try
            GetCallingProcedure = st.GetFrame(2).GetMethod().DeclaringType.Name & ":" & st.GetFrame(2).GetMethod().Name
        Catch ex As Exception

            GetCallingProcedure = ""
        End Try

    End Function

    ''' <summary>
    ''' Runs "net use" for the drive and waits up to 3 seconds for it to finish. It then polls every
    ''' 100 ms for up to 3 more seconds until the drive answers, keeping the UI responsive with
    ''' DoEvents. The result is only whether the drive path exists at the end.
    ''' </summary>
    Public Function LWVerbinden(Buchstabe As String, Sharename As String) As Boolean

        Dim start As Double = Microsoft.VisualBasic.Timer
        Shell("net use " & Buchstabe & "  " & Sharename, AppWinStyle.MinimizedNoFocus, True, 3000)
        Do While start + 3 > Microsoft.VisualBasic.Timer

            If Directory.Exists(Buchstabe) = True Then
                Exit Do
            End If
            Application.DoEvents()
            Threading.Thread.Sleep(100)
        Loop
        If Directory.Exists(Buchstabe) = False Then
            Return False
        Else
            Return True
        End If

    End Function
    ''' <summary>
    ''' With Wait set, Shell returns 0 when the command finished within 1000 ms and the process id
    ''' when it did not.
    ''' </summary>
    Public Function LWTrennen(Buchstabe As String) As Integer
        Return Shell("net use " & Buchstabe & " /DEL /YES", AppWinStyle.MinimizedNoFocus, True, 1000)
    End Function

    ''' <summary>
    ''' Starts the program and returns at once; Dispose only releases this handle, and the started
    ''' process keeps running. Start errors are written to the console only.
    ''' </summary>
    Public Sub ShellandWait(ProcessPath As String, Arguments As String)

        Try
            Dim proc As Process = New Process()
            proc.StartInfo.Arguments = Arguments
            proc.StartInfo.FileName = ProcessPath
            proc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            proc.Start()
            proc.Dispose()

        Catch e As SystemException
            Console.WriteLine("Could not start process " & ProcessPath & "  " & e.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Splits a second count into hours, minutes and seconds with integer division: 3725 gives
    ''' "01:02:05". Hours are not limited to 24, so 90000 gives "25:00:00".
    ''' </summary>
    Public Function SekundenInZeit(ByVal nSeks As Long) As String
        Dim nMins As Long
        Dim nStds As Long

        nStds = nSeks \ 3600
        nSeks = nSeks Mod 3600
        nMins = nSeks \ 60
        nSeks = nSeks Mod 60
        Return Format(nStds, "00") & ":" & Format(nMins, "00") & ":" & Format(nSeks, "00")
    End Function
    ''' <summary>
    ''' Wandelt Sekunden in eine formatierte Uhrzeit
    ''' </summary>
    ''' <param name="nseconds">Anzahl Sekunden</param>
    ''' <param name="sFormat"></param>
    ''' <returns>00:05:59</returns>
    Public Function SekundenInZeit2(nseconds As Long, Optional sFormat As String = "HH:mm:ss") As String


        If nseconds < 0 Then
            Dim TS As Date = "00:00:00"
            Return TS.ToString(sFormat)
        End If


        Dim TS2 As Date = "00:00:00"
        TS2 = TS2.AddSeconds(nseconds)



        Return TS2.ToString(sFormat)

    End Function
    ''' <summary>
    ''' TimeSpan.Parse reads "hh:mm:ss" text ("01:02:05" gives 3725). TotalSeconds is a Double that
    ''' is rounded on its way to Integer, and text that cannot be parsed throws FormatException.
    ''' </summary>
    Public Function ZeitInSekunden(Uhrzeit As String) As Integer

        Return TimeSpan.Parse(Uhrzeit).TotalSeconds

    End Function
    ''' <summary>
    ''' Estimates the remaining time from the average so far: 50 seconds for 10 of 100 items is 5
    ''' seconds each, 90 remaining items give 450 seconds, formatted as "00:07:30". With no items
    ''' done, "00:00:00" is returned. Through SekundenInZeit2, estimates beyond 24 hours wrap
    ''' around.
    ''' </summary>
    Public Function Restzeitberechnung(Startzeit_Aktueller_Vorgang As Date, Gesamtanzahl As Long, Anzahl_bereits_abgearbeitet As Long) As String


        If Anzahl_bereits_abgearbeitet = 0 Then
            Return SekundenInZeit2(0, "HH:mm:ss")
        End If

        Dim SekundenProEintrag As Double = DateDiff(DateInterval.Second, Startzeit_Aktueller_Vorgang, Now) / Anzahl_bereits_abgearbeitet
        Return SekundenInZeit2(CInt((Gesamtanzahl - Anzahl_bereits_abgearbeitet) * SekundenProEintrag), "HH:mm:ss")

    End Function

    ''' <summary>
    ''' Collects every control of the form depth-first, each parent before its children; the form
    ''' itself is not in the list.
    ''' </summary>
    Function AllControls(frm As Form) As ArrayList

        AllControls = New ArrayList
        AddContainerControls(frm, AllControls)

    End Function

    Sub AddContainerControls(ctlContainer As Control, colControls As ArrayList)

        Dim ctl As Control

        For Each ctl In ctlContainer.Controls
            colControls.Add(ctl)
            AddContainerControls(ctl, colControls)
        Next

    End Sub

    ''' <summary>
    ''' Returns only the top-level items of the main menu strip, not their submenus, and Nothing
    ''' when the form has no main menu strip.
    ''' </summary>
    Function AllMenu(frm As Form) As ArrayList

        If frm.MainMenuStrip Is Nothing = False Then
            Dim Menues As New ArrayList
            For Each mnuItm As ToolStripMenuItem In frm.MainMenuStrip.Items
                Menues.Add(mnuItm)
            Next mnuItm
            Return Menues
        Else
            Return Nothing
        End If

    End Function
    ''' <summary>
    ''' Formatting rounds to two decimals as text, which is then converted back to Double by the
    ''' current culture: 1572864 bytes give 1.5.
    ''' </summary>
    Public Function BytesToMegabytes(Bytes As Double) As Double
        BytesToMegabytes = Format(Bytes / 1024 / 1024, "###,###,##0.00")
    End Function
    Public Function BytesToKilobytes(Bytes As Double) As Double
        BytesToKilobytes = Format(Bytes / 1024, "###,###,##0.00")
    End Function


    ''' <summary>
    ''' Counts non-overlapping occurrences from the loss of length: in "a,b,c", removing ","
    ''' shortens 5 characters to 3, and 2 / 1 gives 2. An empty Source returns 0, and an empty
    ''' Search makes Replace throw, which leaves 0.
    ''' </summary>
    Public Function CountChars(Source As String, Search As String) As Integer
        Dim Quotient As Integer = 0
        If Source.Length = 0 Then Return 0
        Try
            Quotient = (Source.Length - Source.Replace(Search, String.Empty).Length) / Search.Length
        Catch ex As Exception

        End Try
        Return Quotient
    End Function

    ''' <summary>
    ''' Looks at the current formatting culture, not at the display language of the system: de-DE,
    ''' de-AT and de-CH all give True.
    ''' </summary>
    Public Function DeutschesWindows() As Boolean

        If CultureInfo.CurrentCulture.TwoLetterISOLanguageName.ToLower <> "de" Then
            Return False
        Else
            Return True
        End If

    End Function
    ''' <summary>
    ''' Counts as running in the IDE when the start folder lies in a bin\Debug or bin\x86\Debug
    ''' folder, or when a debugger is attached.
    ''' </summary>
    Function IsIde() As Boolean
        Dim sAppPath As String
        sAppPath = Application.StartupPath
        If InStr(sAppPath, "\bin\Debug") > 0 Or InStr(sAppPath, "\bin\x86\Debug") > 0 Then
            IsIde = True
        ElseIf Diagnostics.Debugger.IsAttached Then
            Return True
        Else
            Return False
        End If
    End Function
    Public Function Font2String(fnt As Font) As String
        Dim fc As New System.Drawing.FontConverter
        Font2String = fc.ConvertToString(fnt)
    End Function
    ''' <summary>
    ''' FontConverter reads the text form that Font2String writes. Text it cannot parse is logged,
    ''' and Nothing is returned.
    ''' </summary>
    Public Function String2Font(Fontstring As String) As Font
        String2Font = Nothing
        Dim fc As New System.Drawing.FontConverter
        Try
            String2Font = fc.ConvertFromString(Fontstring)
        Catch ex As Exception
            If IsNothing(Protokoll) = False Then
                Protokoll.WriteErrorEntry("String2Font Convert: " & ex.Message)
            End If
        End Try
    End Function
    ''' <summary>
    ''' Diese Routine überprüft, ob ein Programm oder Routine läuft. Es wird dabei den Taskmanager geprüft
    ''' </summary>
    ''' <param name="Programmname"></param>
    ''' <param name="Searchstring1">Ist von diesem Programm ein Fenster geöffnet, dass diesen Suchstring beinhaltet?</param>
    ''' <param name="Searchstring2">Ist von diesem Programm ein Fenster geöffnet, dass diesen Suchstring beinhaltet?</param>
    ''' <returns>Returns True (Programm wird ausgeführt), wenn Programmname ausgeführt wird. (Taskmanager)</returns>
    Function IsProgramRunning(Programmname As String, Optional Searchstring1 As String = "", Optional Searchstring2 As String = "") As Boolean

        Dim pList() As Process = Process.GetProcesses()
        Dim p As Process
        For Each p In pList
            Dim name As String = p.ProcessName

            If name = Programmname Then

                If Not (Searchstring1 = "") Then
                    If Not (InStr(p.MainWindowTitle, Searchstring1)) > 0 Then
                        Continue For
                    Else
                        If Not (Searchstring2 = "") Then
                            If Not (InStr(p.MainWindowTitle, Searchstring2)) > 0 Then
                                Continue For
                            Else
                                Return True
                            End If
                        Else
                            Return True
                        End If
                    End If
                Else
                    Return True

                End If

            End If
        Next

        Return False

    End Function

    ''' <summary>
    ''' Mehrfachstart - wie oft läuft eigens programm bereits (Prozess im Task-Manager).  Beispiel: WieOftLäuftDasProgrammBereits(Process.GetCurrentProcess.Name)
    ''' </summary>
    ''' <returns>Anzahl</returns>
    Function WieOftLäuftEigenesProgrammBereits(Programmname As String) As Integer

        WieOftLäuftEigenesProgrammBereits = 0

        Dim pList() As Process = Process.GetProcesses
        Dim p As Process
        For Each p In pList
            If (p.ProcessName = Programmname) Then WieOftLäuftEigenesProgrammBereits += 1
        Next
    End Function

    ''' <summary>
    ''' Asks WMI for the executable path of the process id. "" is returned when WMI gives no path
    ''' for it.
    ''' </summary>
    Private Function GetProcessPath(p As Process) As String
        GetProcessPath = ""
        Dim pID As Integer = p.Id
        Dim Mo As ManagementObjectSearcher
        Mo = New ManagementObjectSearcher("SELECT ExecutablePath, ProcessID FROM Win32_Process where ProcessID = " & pID.ToString)
        For Each MyObject As ManagementObject In Mo.Get
            If (Not (MyObject("ExecutablePath")) Is Nothing) Then
                If MyObject("ProcessID").ToString = p.Id.ToString Then
                    GetProcessPath = MyObject("ExecutablePath").ToString
                    Exit For
                End If
            End If
        Next
        Try
            Mo.Dispose()
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Beendet ein Programm (Prozess im Task-Manager). Entweder über den vollständigen Pfad oder über Suchstrings im Fenstertitel.
    ''' </summary>
    Public Sub Killprocess(Programmname As String, Optional Searchstring1 As String = "", Optional Searchstring2 As String = "", Optional Fullpath As String = "")

        Dim pList() As Process = Process.GetProcesses()
        For Each p As Process In pList

            If Fullpath <> "" Then
                If p.ProcessName.ToUpper.ToLower = Programmname.ToLower Then
                    Try
                        If GetProcessPath(p).ToLower = Fullpath.ToLower Then
                            Try
                                p.Kill()
                            Catch ex As SystemException
                                Exit For
                            End Try
                        End If
                    Catch ex As Exception
                    End Try
                End If
            ElseIf p.ProcessName = Programmname Then
                If Searchstring1 <> "" Then
                    If InStr(p.MainWindowTitle, Searchstring1) > 0 Then
                        If Searchstring2 <> "" Then
                            If InStr(p.MainWindowTitle, Searchstring2) > 0 Then
                                Try
                                    p.Kill()
                                Catch ex As SystemException
                                    Exit For
                                End Try
                            End If
                        Else
                            Try
                                p.Kill()
                            Catch ex As SystemException
                                Exit For
                            End Try
                        End If
                    End If
                Else
                    Try
                        p.Kill()
                    Catch ex As SystemException
                        Exit For
                    End Try
                End If
            End If

        Next

    End Sub

    ''' <summary>
    ''' Returns the installed encoder for the MIME type, or Nothing when there is none.
    ''' </summary>
    Private Function GetEncoderInfo(mimeType As String) As ImageCodecInfo

        Dim Encoders() As ImageCodecInfo = ImageCodecInfo.GetImageEncoders()
        For j As Integer = 0 To Encoders.Length - 1
            If Encoders(j).MimeType = mimeType Then
                Return Encoders(j)
            End If
        Next
        Return Nothing

    End Function

#Region "TreeView Funktionen"
    ''' <summary>
    ''' Sucht rekursiv den Knoten mit dem angegebenen Pfad. Der gefundene Knoten steht in AktuellerTreeNode.
    ''' </summary>
    Public Function FindNode(xNode As TreeNodeCollection, Pfad As String) As Boolean

        Dim Knoten As TreeNode
        For Each Knoten In xNode
            If Knoten.FullPath = Pfad Then
                Knotengefunden = True
                AktuellerTreeNode = Knoten
                Return True
            End If
            If Not Knotengefunden Then
                FindNode(Knoten.Nodes, Pfad)
            End If
        Next

        Return Knotengefunden

    End Function

    ''' <summary>
    ''' Expands only the nodes of the given collection, not their descendants.
    ''' </summary>
    Public Sub RootExpand(xNode As TreeNodeCollection)
        For Each Knoten As TreeNode In xNode
            Knoten.Expand()
        Next
    End Sub

    ''' <summary>
    ''' The key becomes the node's Name, so TreeNodeCollection.Find can also locate it. The node is
    ''' added even when the key is already registered.
    ''' </summary>
    Public Function Treeview_AddNode(title As String, key As String, nodes As TreeNodeCollection) As TreeNode
        Dim Knoten As TreeNode = nodes.Add(key, title)
        If Not TreeView_keys.Contains(key) Then
            TreeView_keys.Add(key, Knoten)
        End If
        Return Knoten
    End Function

    ''' <summary>
    ''' Returns Nothing for a key that was never registered.
    ''' </summary>
    Public Function Treeview_GetNode(key As String) As TreeNode
        Return CType(TreeView_keys(key), TreeNode)
    End Function

    ''' <summary>
    ''' The key must be registered; for an unknown key the lookup gives Nothing and the Remove call
    ''' throws NullReferenceException.
    ''' </summary>
    Public Sub Treeview_RemoveNode(key As String)
        Dim Knoten As TreeNode = CType(TreeView_keys(key), TreeNode)
        Knoten.TreeView.Nodes.Remove(Knoten)
        TreeView_keys.Remove(key)
    End Sub

    ''' <summary>
    ''' Sets the checked state of the whole subtree, depth-first. A leaf returns False and no branch
    ''' ever returns True, so the function always returns False.
    ''' </summary>
    Public Function Treeview_CheckAllChildnodes(node As TreeNode, checkedstatus As Boolean) As Boolean

        If node.Nodes.Count = 0 Then Return False

        For Each Kind As TreeNode In node.Nodes
            Kind.Checked = checkedstatus
            If Treeview_CheckAllChildnodes(Kind, checkedstatus) Then
                Return True
            End If
        Next

        Return False

    End Function

    ''' <summary>
    ''' Füllt ein TreeView mit einer Liste von Pfaden
    ''' </summary>
    Public Sub PopulateTreeViewWithPath(treeView As TreeView, paths As List(Of String), pathSeparator As Char)

        Dim letzterKnoten As TreeNode = Nothing
        For Each Eintrag As String In paths
            Dim Teilpfad As String = String.Empty
            For Each Teil As String In Eintrag.Split(pathSeparator)
                Teilpfad = Teilpfad & Teil & pathSeparator
                Dim Gefunden() As TreeNode = treeView.Nodes.Find(Teilpfad, True)
                If Gefunden.Length = 0 Then
                    If letzterKnoten Is Nothing Then
                        letzterKnoten = treeView.Nodes.Add(Teilpfad, Teil)
                    Else
                        letzterKnoten = letzterKnoten.Nodes.Add(Teilpfad, Teil)
                    End If
                Else
                    letzterKnoten = Gefunden(0)
                End If
            Next
            ' Each path starts again from the root level.
            letzterKnoten = Nothing
        Next

    End Sub

    ''' <summary>
    ''' Returns the Name of every checked node in pre-order, a parent before its children.
    ''' </summary>
    Public Function GetCheckedAllTreenodes(treeview As TreeView) As List(Of String)
        Dim Liste As New List(Of String)
        Liste.Clear()
        For Each Knoten As TreeNode In GetAllTreeviewCheck(treeview.Nodes)
            Liste.Add(Knoten.Name)
        Next
        Return Liste
    End Function

    Private Function GetAllTreeviewCheck(node As TreeNodeCollection) As List(Of TreeNode)
        Dim Ergebnis As New List(Of TreeNode)
        For Each Knoten As TreeNode In node
            If Knoten.Checked Then
                Ergebnis.Add(Knoten)
            End If
            Ergebnis.AddRange(GetAllTreeviewCheck(Knoten.Nodes))
        Next
        Return Ergebnis
    End Function

    ''' <summary>
    ''' CR characters are removed and the text is split at LF, so both CRLF and LF line ends give
    ''' one name per line. The checking itself is done by SetAllTreeviewCheck during its recursive
    ''' walk; the function always returns True.
    ''' </summary>
    Public Function SetCheckedAllTreenodes(treeview As TreeView, CheckedString As String) As Boolean

        Dim Liste As New List(Of String)
        CheckedString = CheckedString.Replace(vbCr, "")
        Dim Zeilen() As String = CheckedString.Split(CChar(vbLf))
        Liste.Clear()
        For Each Zeile As String In Zeilen
            Liste.Add(Zeile)
        Next

        For Each Knoten As TreeNode In SetAllTreeviewCheck(treeview.Nodes, Liste)
            If Liste.Contains(Knoten.Name) Then
                Knoten.Checked = True
            End If
        Next

        Return True

    End Function

    ''' <summary>
    ''' Checks every node whose Name is in the list, at every depth. Nodes that are not listed are
    ''' left as they are, not unchecked.
    ''' </summary>
    Private Function SetAllTreeviewCheck(node As TreeNodeCollection, CheckedListe As List(Of String)) As List(Of TreeNode)
        Dim Ergebnis As New List(Of TreeNode)
        For Each Knoten As TreeNode In node
            If CheckedListe.Contains(Knoten.Name) Then
                Knoten.Checked = True
            End If
            Ergebnis.AddRange(SetAllTreeviewCheck(Knoten.Nodes, CheckedListe))
        Next
        Return Ergebnis
    End Function
#End Region

    ''' <summary>
    ''' Prüft die Prüfziffer eines EAN-13 Codes
    ''' </summary>
    ''' <param name="EANCODE"></param>
    ''' <returns>Den EAN Code, wenn die Prüfziffer stimmt, sonst ""</returns>
    Public Function EANPruefzifferPruefen(EANCODE As String) As String

        If Len(EANCODE.ToString) <> 13 Then Return ""

        Dim Basis As String = Left(EANCODE, 12)
        Dim Summe As Integer = 0
        Dim Ziffer As Integer

        For i As Integer = 1 To 12
            If Not IsNumeric(Mid(Basis, i, 1)) Then Return ""
            Ziffer = CInt(Mid(Basis, i, 1))
            Summe = Summe + Ziffer * (1 + 2 * ((i - 1) Mod 2))
        Next

        Dim Pruefziffer As Integer = 10 - Summe Mod 10
        If Pruefziffer = 10 Then Pruefziffer = 0

        If Basis & Pruefziffer = EANCODE Then
            Return EANCODE
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Tries to open the file for binary read/write with no sharing; any failure counts as in use.
    ''' FileClose without arguments closes every file this program opened through FileOpen, not only
    ''' this handle.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoOptimization)>
    Public Function FileinUse(sFile As String) As Boolean

        Dim InBenutzung As Boolean = False
        Dim hdl As Integer = FreeFile()
        Try
            FileOpen(hdl, sFile, OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.LockReadWrite)
        Catch ex As SystemException
            InBenutzung = True
        End Try
        FileClose()
        Return InBenutzung

    End Function

    ''' <summary>
    ''' Diese Routine verschickt eine bessere Mailnachricht, die die Register, Bild und ähnliche Funktionen unterstützt. 
    ''' </summary>
    ''' <param name="Mailto">Ein oder mehrere Mailadressen, getrennt mit ';'</param>
    ''' <param name="mailfrom">Ausgehende Mailadresse</param>
    ''' <param name="subject">Betreff</param>
    ''' <param name="mailText">Mailtext</param>
    ''' <param name="smtpserver">Welcher smtp Server</param>
    ''' <param name="prio">prio 0 low, 1 normal , 2 high</param>
    ''' <param name="bcc">Empfänger, die die Mail als Blindkopie erhalten</param>
    ''' <param name="authuser">NUR wenn eine Anmeldung notwendig ist. Wenn notwendig: Anmeldename</param>
    ''' <param name="authpassword">NUR wenn eine Anmeldung notwendig ist. Wenn notwendig: Anmeldepasswort</param>
    ''' <param name="SMTPPort">Der Standartport 25 kann geändert werden</param>
    ''' <param name="Attach">Dateinamen der Anhänge, getrennt mit '|'</param>
    ''' <param name="MitSSL">Standart ist false</param>
    ''' <returns>Statusmeldung; "" wenn keine Mail verschickt wurde</returns>
    Function SendSMTPeMail( _
       ByVal Mailto As String, _
       ByVal mailfrom As String, _
       ByVal subject As String, _
       ByVal mailText As String, _
       ByVal smtpserver As String, _
       Optional ByVal prio As Integer = 1, _
       Optional ByVal bcc As Net.Mail.MailAddressCollection = Nothing, _
       Optional ByVal authuser As String = "", _
       Optional ByVal authpassword As String = "", _
       Optional ByVal SMTPPort As Integer = 25,
       Optional Attach As String = "", Optional MitSSL As Boolean = False) As String
        Dim email As MailAddress

        SendSMTPeMail = ""

        Dim smtp As New SmtpClient

        ' Once a previous send has failed, nothing is sent and only a log entry is written.
        If SMTPMailversand_Fehler_Gefunden = True Then
            If IsNothing(Protokoll) = False Then
                Protokoll.WriteEntry("Eine Mail mit dem Betreff: " & subject & " und dem Inhalt: " & mailText & vbCrLf & "sollte verschickt werden - beim letzten Mailversand gab es aber ein Problem, daher wird hier keine Mail mehr verschickt, bis in den Einstellungen für den Mailversand nicht erneut getestet wurde.", 999)
            End If
            Return ""
        End If

        smtp.Host = smtpserver
        Try
            ' An invalid port, such as 0 or a negative number, makes the setter throw, and port 25
            ' is used instead.
            smtp.Port = SMTPPort	   ' Entsprechend Port anpassen
        Catch ex As Exception
            smtp.Port = 25
        End Try
        ' Credentials are set only when a user name is given; otherwise the client keeps its
        ' default credentials.
        If authuser <> "" Then
            smtp.UseDefaultCredentials = False
            smtp.DeliveryMethod = SmtpDeliveryMethod.Network
            smtp.Credentials = New System.Net.NetworkCredential(authuser, authpassword)
        End If
        If MitSSL = True Then smtp.EnableSsl = True

        Try
            email = New MailAddress(mailfrom)
        Catch ex As Exception
            Return "Absenderadresse: " & vbCrLf & ex.Message
        End Try

        Dim tos() As String
        Try
            ' Mailto = Nothing makes Split throw, which is caught and reported as a message about
            ' the target addresses.
            tos = Mailto.Split(";")
        Catch ex As Exception
            Return "Zieladressen: " & vbCrLf & ex.Message
        End Try


        For Each _to As String In tos

            _to = _to.Trim
            ' Empty entries, for example from a trailing ";", are skipped.
            If _to <> "" Then

                ' Entries without "@" are logged and skipped without ending the loop.
                If _to.Contains("@") = False Then
                    If IsNothing(Protokoll) = False Then
                        Protokoll.WriteEntry("Eine Zieladresse: " & _to & " ist falsch - die enthält kein @ Zeichen.", 999)
                    End If
                    Continue For
                End If

                Dim Empfaenger As MailAddress

                Try
                    Empfaenger = New MailAddress(_to)
                Catch ex As Exception
                    ' An address with "@" that MailAddress still rejects ends the whole call, and
                    ' later recipients are not tried.
                    Return "Empfängeradresse: " & vbCrLf & ex.Message
                End Try

                Dim mailMessage As New MailMessage(email, Empfaenger)

                With mailMessage
                    .IsBodyHtml = False
                    .Subject = subject
                    .Body = mailText
                    ' The Bcc addresses are added to every per-recipient message, so each Bcc
                    ' address gets one copy for each To recipient.
                    If IsNothing(bcc) = False Then
                        For Each b As System.Net.Mail.MailAddress In bcc
                            .Bcc.Add(b)
                        Next
                    End If
                    ' Values other than 0, 1 and 2 leave the message's default priority in place.
                    If prio = 0 Then
                        .Priority = MailPriority.Low
                    ElseIf prio = 1 Then
                        .Priority = MailPriority.Normal
                    ElseIf prio = 2 Then
                        .Priority = MailPriority.High
                    End If
                    ' Attachment file names are separated by "|". A file that cannot be attached
                    ' is skipped silently, and the mail is still sent.
                    If Attach <> "" Then
                        Dim strArray() As String
                        strArray = Split(Attach, "|")
                        For x As Integer = 0 To strArray.Length - 1
                            Try
                                .Attachments.Add(New Attachment(strArray(x)))
                            Catch ex As Exception
                            End Try
                        Next
                    End If
                End With

                Try
                    smtp.Send(mailMessage)
                    SendSMTPeMail = "Mail wurde verschickt."
                    ' A successful send clears the gate, so a later recipient in the same call can
                    ' reset a failure of an earlier one.
                    SMTPMailversand_Fehler_Gefunden = False

                Catch ex As Exception
                    Dim EM As String
                    EM = ex.Message
                    If IsNothing(ex.InnerException) = False Then
                        EM &= vbCrLf & ex.InnerException.Message
                    End If

                    ' A message containing "auth", or "OBJEKTINSTANZ" in any case, is reported
                    ' with a hint to check the user name and password.
                    If InStr(EM, "auth") > 0 Or InStr(EM.ToUpper, "OBJEKTINSTANZ") > 0 Then
                        SendSMTPeMail = "Fehler beim Email Versand: Bitte prüfen Sie den Auth Benutzername und das Auth Passwort." & vbCrLf & EM
                    Else
                        SendSMTPeMail = "Fehler beim Email Versand: " & vbCrLf & EM
                    End If
                    SMTPMailversand_Fehler_Gefunden = True
                End Try

                Try
                    mailMessage.Dispose()
                Catch ex As Exception
                End Try

            End If

        Next

    End Function
    ''' <summary>
    ''' Schluessel must be a full key path that begins with a root name such as HKEY_CURRENT_USER. A
    ''' missing key and a missing value both return Nothing and give False. Each call shows a
    ''' message box with the result.
    ''' </summary>
    Public Function Registry_IstEintragVorhanden(Schluessel As String, EintragName As String) As Boolean

        Dim rValue As Object

        rValue = Microsoft.Win32.Registry.GetValue(Schluessel, EintragName, Nothing)
        If rValue Is Nothing Then
            MsgBox("nein")
            Return False
        Else
            MsgBox("ja")
            Return True
        End If

    End Function

    ''' <summary>
    ''' Sortiert die Knoten einer Collection nach ihrem Text, auf Wunsch auch alle untergeordneten Knoten.
    ''' </summary>
    ''' <param name="NodesCollection">TreeView oder TreeView.Node Collection</param>
    ''' <param name="Ascending">True: aufsteigend, False: absteigend</param>
    ''' <param name="SortChildNodes">True: untergeordnete Knoten werden ebenfalls sortiert</param>
    Sub SortNodes(ByVal NodesCollection As TreeNodeCollection, Optional ByVal Ascending As Boolean = True,
                  Optional ByVal SortChildNodes As Boolean = False
                  )

        If SortChildNodes = True Then
            ' Recursive call for the child nodes
            For i As Integer = 0 To NodesCollection.Count - 1
                Call SortNodes(NodesCollection.Item(i).Nodes, Ascending, SortChildNodes)
            Next
        End If

        ' This procedure will now be applied to all nodes in the collection:
        For n As Integer = 0 To NodesCollection.Count - 1

            Dim TmpCount = NodesCollection.Count

            ' Start from the last item to the current position
            While (TmpCount > n)

                ' Take one step back
                TmpCount = TmpCount - 1

                Dim First_node As TreeNode
                First_node = NodesCollection(n)
                Dim Second_node As TreeNode
                Second_node = NodesCollection(TmpCount)
                ' Compare
                Dim iDirection As Integer = First_node.Text.CompareTo(Second_node.Text)
                If (Ascending And iDirection > 0) OrElse (Not Ascending And iDirection < 0) Then

                    ' A swap removes both nodes and inserts them again. TmpCount is greater than
                    ' n, so inserting Second_node at n first and then First_node at TmpCount puts
                    ' each node in the other's place.
                    NodesCollection.Remove(First_node)  ' Removes a node from collection 
                    NodesCollection.Remove(Second_node)  ' Removes a node from collection 

                    ' Insert/Add
                    NodesCollection.Insert(n, Second_node)
                    NodesCollection.Insert(TmpCount, First_node)

                End If
            End While
        Next

    End Sub
    ''' <summary>
    ''' Returns all nodes of the tree in pre-order, each top-level node followed by its descendants.
    ''' </summary>
    Function Treeview_GetChildren(ByVal objTree As TreeView) As List(Of TreeNode)
        ' Create the collection to contain the nodes
        ' It will be the return value of the funtion
        Dim nodes As List(Of TreeNode) = New List(Of TreeNode)

        ' Iterate through each top level node in the tree
        For Each parentNode As TreeNode In objTree.Nodes
            ' Add the top level parent node
            nodes.Add(parentNode)
            ' Add the child nodes
            Treeview_GetAllChildren(parentNode, nodes)
        Next

        Return nodes

    End Function
    ''' <summary>
    ''' Appends the descendants of parentNode depth-first to the caller's list; parentNode itself is
    ''' not added.
    ''' </summary>
    Sub Treeview_GetAllChildren(ByVal parentNode As TreeNode, ByVal nodes As List(Of TreeNode))
        ' Loop through each child node

        For Each childNode As TreeNode In parentNode.Nodes
            ' Add the child node to the ColNodes collection
            nodes.Add(childNode)
            ' Call this procedure recursively on the child node
            Treeview_GetAllChildren(childNode, nodes)
        Next

    End Sub

    ''' <summary>
    ''' Streams the response into the target file in blocks of 1024 bytes; FileMode.Create replaces
    ''' an existing file. There is no error handling, so any failure throws to the caller, and the
    ''' function never returns False.
    ''' </summary>
    Public Function DownloadPicture(Quelle As String, ziel As String) As Boolean
        Dim LintBlocksize As Integer = 1024
        Dim lb_result As Boolean = False
        Dim L_WebRequest As WebRequest = Net.WebRequest.Create(Quelle)
        Dim L_WebResponse As WebResponse = L_WebRequest.GetResponse()
        Dim l_Responsestream As IO.Stream = L_WebResponse.GetResponseStream
        Dim LretCount As Integer
        Dim bytebuffer(LintBlocksize - 1) As Byte
        Dim TSR As New IO.FileStream(ziel, IO.FileMode.Create, IO.FileAccess.Write)

        Do
            LretCount = l_Responsestream.Read(bytebuffer, 0, bytebuffer.Length)
            If LretCount > 0 Then TSR.Write(bytebuffer, 0, LretCount)
        Loop While LretCount > 0
        l_Responsestream.Close()
        L_WebResponse.Close()
        TSR.Close()
        lb_result = True

        Return lb_result

    End Function
    ''' <summary>
    ''' Bitmaps of different sizes are unequal. Otherwise, copies of both are turned into bytes by
    ''' ImageConverter and their SHA-256 hashes are compared byte by byte. Any exception leaves the
    ''' result False.
    ''' </summary>
    Function BitmapsEqual(Bitmap1 As Bitmap, Bitmap2 As Bitmap) As Boolean
        BitmapsEqual = False
        Try
            If Bitmap1.Size = Bitmap2.Size Then
                Dim ImageConverterX As New ImageConverter
                Dim BitArray1(0) As Byte
                BitArray1 = ImageConverterX.ConvertTo(New Bitmap(Bitmap1), BitArray1.GetType)
                Dim BitArray2(0) As Byte
                BitArray2 = ImageConverterX.ConvertTo(New Bitmap(Bitmap2), BitArray2.GetType)
                Dim sha As New SHA256Managed()
                Dim Array1Hash() As Byte = sha.ComputeHash(BitArray1)
                Dim Array2Hash() As Byte = sha.ComputeHash(BitArray2)
                If Array1Hash.Length = Array2Hash.Length Then
                    BitmapsEqual = True
                    For i As Integer = 0 To Array1Hash.Length - 1
                        If Array1Hash(i) <> Array2Hash(i) Then
                            BitmapsEqual = False
                            Exit For
                        End If
                    Next
                End If
                ImageConverterX = Nothing
            End If
        Catch ex As Exception
        End Try

    End Function
#Region "Convert DB Null to Specific"
    ''' <summary>
    ''' Only Nothing gives the default. A DBNull value gives "", because DBNull's ToString returns
    ''' an empty string, and an exception from ToString jumps to Fehler and returns the default.
    ''' </summary>
    Public Function StringNOTDBNull(obj As Object, Optional StandardwertWennNull As String = "") As String
        If obj Is Nothing Then Return StandardwertWennNull
        On Error GoTo Fehler
        Return obj.ToString
Fehler:

        Return StandardwertWennNull

    End Function
    ''' <summary>
    ''' A conversion that fails, including one from DBNull or from text that is not numeric, jumps
    ''' to Fehler and gives the default. CInt rounds halves to even: 2.5 becomes 2 and 3.5 becomes
    ''' 4.
    ''' </summary>
    Public Function IntegerNotDBNull(obj As Object, Optional StandardwertWennNull As Integer = 0) As Integer
        If obj Is Nothing Then Return StandardwertWennNull
        On Error GoTo Fehler
        Return CInt(obj)
Fehler:
        Return StandardwertWennNull
    End Function
    ''' <summary>
    ''' Same pattern as IntegerNotDBNull, with CLng.
    ''' </summary>
    Public Function LongNotDBNull(obj As Object, Optional StandardwertWennNull As Long = 0) As Long
        If obj Is Nothing Then Return StandardwertWennNull
        On Error GoTo Fehler
        Return CLng(obj)
Fehler:
        Return StandardwertWennNull
    End Function

    ''' <summary>
    ''' CDbl reads strings by the current culture, so "1,5" and "1.5" can give different results or
    ''' the default, depending on that culture.
    ''' </summary>
    Public Function DoubleNOTDBNull(obj As Object, Optional StandardwertWennNull As Double = 0) As Double

        If obj Is Nothing Then Return StandardwertWennNull
        On Error GoTo Fehler

        Return CDbl(obj)

Fehler:
        Return StandardwertWennNull

    End Function

    ''' <summary>
    ''' DBNull, Nothing and "" give the default, and so does any value that CDate cannot convert.
    ''' </summary>
    Public Function DateNOTDBNull(obj As Object, Optional ByVal StandardwertWennNull As DateTime = #1/1/1900#) As DateTime

        Try

            If IsDBNull(obj) Or IsNothing(obj) Then Return StandardwertWennNull

            If TypeOf (obj) Is String Then
                If CStr(obj) = "" Then Return StandardwertWennNull
                Return CDate(obj)
            End If
            Return CDate(obj)


        Catch ex As Exception
            Return StandardwertWennNull
        End Try

    End Function

    ''' <summary>
    ''' "JA", "TRUE" and "1" in any case give True, and "NEIN", "FALSE" and "0" give False. DBNull,
    ''' Nothing and "" give the default. Other values go through CBool, so the string "-1" or the
    ''' number 5 gives True, while text that CBool cannot read, such as "yes", gives False instead
    ''' of the default.
    ''' </summary>
    Public Function BooleanNotDBnull(obj As Object, Optional StandardwertWennNull As Boolean = False) As Boolean

        If IsDBNull(obj) Or IsNothing(obj) Then Return StandardwertWennNull

        Try
            If obj.ToString.ToUpper = "JA" Or obj.ToString.ToUpper = "TRUE" Or obj.ToString.ToUpper = "1" Then
                Return True
            End If

        Catch ex As Exception
            Return False
        End Try


        Try
            If obj.ToString.ToUpper = "NEIN" Or obj.ToString.ToUpper = "FALSE" Or obj.ToString.ToUpper = "0" Then
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try

        Try
            If TypeOf (obj) Is String Then
                If CStr(obj) = "" Then Return StandardwertWennNull
            End If

            Return CBool(obj)
        Catch ex As Exception
        End Try


        Return False
    End Function
#End Region
    ''' <summary>
    ''' A string is returned unchanged and Nothing gives the default; any other value goes through
    ''' CStr, so 12 becomes "12".
    ''' </summary>
    Public Function StringNotNothing(obj As Object, Optional ByVal StandardwertWennNull As String = "") As String

        If TypeOf obj Is String Then
            Return CStr(obj)
        End If

        If obj Is Nothing Then Return StandardwertWennNull

        Return CStr(obj)

    End Function


#Region " Julians Date "

    ''' <summary>
    ''' Integer algorithm from Julian day number to calendar date; 0.5 is added because a Julian day
    ''' starts at noon. For 2451545.0: Z = 2451545, N = 68, I = 99, J = 11, K = 1, which gives year
    ''' 2000, month 1, day 1, with a fraction of 0.5 added as 12:00.
    ''' </summary>
    Public Function GetDatefromJulianDate(JDt As Double) As DateTime
        Dim Z As Double
        Dim L1 As Double
        Dim N As Double
        Dim L2 As Double
        Dim I As Double
        Dim L3 As Double
        Dim J As Double
        Dim Tag0 As Double
        Dim K As Double
        Dim Monat As Double
        Dim Jahr As Double
        Dim Tag As Double
        Dim Fraction As Double
        Z = Math.Floor(JDt + 0.5)
        L1 = Z + 68569
        N = Math.Floor(4 * L1 / 146097)
        L2 = L1 - Math.Floor((146097 * N + 3) / 4)
        I = Math.Floor(4000 * (L2 + 1) / 1461001)
        L3 = L2 - Math.Floor(1461 * I / 4) + 31
        J = Math.Floor(80 * L3 / 2447)
        Tag0 = L3 - Math.Floor(2447 * J / 80)
        K = Math.Floor(J / 11)
        Monat = J + 2 - 12 * K
        Jahr = 100 * (N - 49) + I + K

        Tag = Tag0 + JDt - Z + 0.5
        Fraction = Tag - Math.Floor(Tag)
        Tag -= Fraction

        GetDatefromJulianDate = DateSerial(CInt(Jahr), CInt(Monat), CInt(Tag))
        GetDatefromJulianDate = GetDatefromJulianDate.AddDays(Fraction)

    End Function
    ''' <summary>
    ''' Months 1 and 2 count as months 13 and 14 of the year before, and b is the correction for the
    ''' Gregorian calendar. Year 2000, month 1, day 1 at 12:00 gives mon 13, yr 1999 and b = -13,
    ''' and 2452653 + 428 + 1.5 - 13 - 1524.5 = 2451545. Milliseconds are ignored.
    ''' </summary>
    Public Function GetJulianDatefromDate(dt As DateTime) As Double

        Dim fracDay As Double = (dt.Hour * 60 * 60 + dt.Minute * 60 + dt.Second) / 86400
        Dim day As Double = dt.Day + fracDay

        Dim mon, yr, b, jd As Double
        ' assume all dates are of Gregorian type
        mon = dt.Month
        yr = dt.Year

        If mon < 3 Then
            mon += 12
            yr -= 1
        End If

        b = 2 - Math.Floor(yr / 100) + Math.Floor(yr / 400)
        jd = Math.Floor(1461 * (yr + 4716) / 4) + Math.Floor(153 * (mon + 1) / 5) + day + b - 1524.5
        Return jd
    End Function
#End Region


    ''' <summary>
    ''' Mit dieser Funktion wird aus HTML Text: RTF Text.
    ''' Das Control WebBrowser benötigt einen Bildschirm!
    ''' Über die Zwischenablage wird der Text in die RichtextBox eingefügt. (Nachteil, die Zwischenablage ändert sich)
    ''' </summary>
    ''' <param name="HTMLCode"></param>
    ''' <returns>RTFCode welcher in einen SQL Table mit dem Type Text aufgenommen werden kann</returns>
    Public Function GetRTF_from_HTML(HTMLCode As String) As String

        Dim WBp As New System.Windows.Forms.WebBrowser
        Dim RTBp As New System.Windows.Forms.RichTextBox
        Dim zaehler As Integer = 0

        Try

            RTBp.Clear()

            WBp.DocumentText = HTMLCode

            ' Waits for the document to load, keeping messages flowing, for at most 100 short
            ' rounds; after that the copy goes ahead anyway.
            While Not WBp.DocumentText = HTMLCode And zaehler < 100
                Application.DoEvents()
                zaehler += 1
                Threading.Thread.Sleep(1)
            End While

            WBp.Document.ExecCommand("SelectAll", False, DBNull.Value)
            WBp.Document.ExecCommand("Copy", False, DBNull.Value)

            RTBp.Paste()
            RTBp.SelectAll()
            Clipboard.SetText(RTBp.SelectedRtf, TextDataFormat.Rtf)
            Dim c = Clipboard.GetData("Rich Text Format")

            Return CStr(c)


        Catch ex As Exception

        Finally
            RTBp.Dispose()
            WBp.Dispose()
        End Try

        Return ""

    End Function
    ''' <summary>
    ''' Nothing or empty input gives "", and text without SearchStr is returned unchanged. When the
    ''' replacement is shorter than the search text, the replace repeats until no match is left:
    ''' "a___b" with "__" to "_" gives "a__b" and then "a_b". A longer replacement runs only once,
    ''' which keeps, say, "a" to "aa" from growing without end.
    ''' </summary>
    Function Replacestr(textin As String, SearchStr As String, Replacement As String) As String

        If IsNothing(textin) = True Then Return ""
        If textin.Length = 0 Then Return ""

        If InStr(textin, SearchStr) = 0 Then
            Replacestr = textin
            Exit Function
        End If

        Try
            textin = Replace(textin, SearchStr, Replacement)
        Catch ex As Exception
        End Try

        Replacestr = textin

        If Replacement.Length < SearchStr.Length Then
            If InStr(Replacestr, SearchStr) > 0 Then
                Replacestr = Replacestr(Replacestr, SearchStr, Replacement)
            End If
        End If

    End Function

    ''' <summary>
    ''' Die Ursprungsliste wird an das Ende der Zielliste kopiert, solange <b>wenn sie noch nicht in dieser Zielliste enthalten ist.</b>
    ''' </summary>
    ''' <param name="Quellliste">Die Ursprüngliche Liste</param>
    ''' <param name="Zielliste">Die ursprüngliche Liste, die an das Ende der Zielliste angeat werden soll</param>
    ''' <param name="NotwendigerTeilstring">Wenn ein String angegebn wird - werden NUR die Einträge aus der Ursprungsliste in die Zielliste aufgenommen die diesen Teilstring beinhalten</param>
    ''' <returns>Die Ursprungsliste "am Ende" der Zielliste, wenn sie noch nicht in der Zielliste enthalten sind.</returns>
    Public Function ListOfStringCombineWithoutDoubles(Quellliste As List(Of String), Zielliste As List(Of String), Optional NotwendigerTeilstring As String = "") As List(Of String)

        For Each eintrag As String In Quellliste

            If NotwendigerTeilstring = "" Then
                If Zielliste.Contains(eintrag) = False Then
                    Zielliste.Add(eintrag)
                End If
            Else
                If eintrag.Contains(NotwendigerTeilstring) = True And Zielliste.Contains(eintrag) = False Then
                    Zielliste.Add(eintrag)
                End If
            End If

        Next

        Return Zielliste
    End Function

    ''' <summary>
    ''' Hier wird ein Pfadname gedreht
    ''' </summary>
    ''' <param name="Pfad">C:\Programme\Excel\Test\Folder\</param>
    ''' <param name="UrsprünglichesTrennzeichen">\</param>
    ''' <param name="NeuesTrennzeichen">;</param>
    ''' <returns>Wert</returns>
    Public Function StringPathDrehen(Pfad As String, UrsprünglichesTrennzeichen As Char, NeuesTrennzeichen As Char) As String

        Dim Bestandteile() As String

        Bestandteile = Pfad.Split(UrsprünglichesTrennzeichen)
        StringPathDrehen = ""
        If Bestandteile.Length = 0 Then Return ""
        If Bestandteile.Length = 1 Then
            StringPathDrehen = Pfad
        Else
            For n As Integer = Bestandteile.Length - 1 To 0 Step -1

                StringPathDrehen &= Bestandteile(n) & NeuesTrennzeichen

            Next
        End If

        If StringPathDrehen.EndsWith(NeuesTrennzeichen) Then StringPathDrehen = Left(StringPathDrehen, StringPathDrehen.Length - 1)


    End Function


    ''' <summary>
    ''' Dieser Code geht von einem Dataset aus welches eine Tabelle mit dem Tabellennamen Tabellenname enthält. Die Daten dieser Tabelle werden in eine CSV Datei exportiert.
    ''' Es werden alle Spalten der Tabelle exportiert als Header - die Daten werden Zeilenweise aus der DATATable entnommen.
    ''' </summary>
    ''' <param name="DS">Das Dataset</param>
    ''' <param name="Tabellenname">Der Name der Tabelle in welcher sich die Daten befinden</param>
    ''' <param name="Trennzeichen">Trennzeichen der Spalten ({TAB} für Tabulator)</param>
    ''' <param name="Exportdateiname">Exportdateiname</param>
    ''' <param name="mitHeader">Spaltennamen als erste Zeile schreiben</param>
    ''' <returns>TRUE wenn erfolgreich, FASLE wenn abgebrochen</returns>
    Public Function ExportDataSet2CSV(DS As DataSet,
                               Tabellenname As String,
                               Trennzeichen As String,
                               Exportdateiname As String,
                               Optional mitHeader As Boolean = False) As Boolean

        Dim wieviel As Integer
        Dim S_Zeile As New Text.StringBuilder


        ' An empty separator becomes a comma, and the marker "{TAB}" becomes a tab character.
        If Trennzeichen = "" Then
            Trennzeichen = ","
        End If
        If Trennzeichen = "{TAB}" Then
            Trennzeichen = vbTab
        End If

        If IsNothing(DS.Tables(Tabellenname)) = True Then
            Meldung = "Kann die Tabelle: " & Tabellenname & " im Dataset nicht finden - hier wird abgebrochen."
            If IsNothing(Protokoll) = False Then
                Protokoll.WriteErrorEntry(Meldung)
            End If
            Return False
        End If

        wieviel = DS.Tables(Tabellenname).Rows.Count
        If wieviel = 0 Then
            MessageBox.Show("Keine Daten zu exportieren - hier wird abgebrochen")
            Return False
        End If

        SMTPProtokollParameter.EmailNotice_Hard_Error = False


        ' An existing file is deleted first because the stream below is opened with
        ' FileMode.CreateNew, which fails on an existing file.
        If File.Exists(Exportdateiname) Then
            Try
                File.Delete(Exportdateiname)

            Catch ex As Exception
                Meldung = "Kann die Datei: " & Exportdateiname & " nicht löschen. (Genaueres im Protokoll)"
                If IsNothing(Protokoll) = False Then
                    Protokoll.WriteErrorEntry(Meldung & vbCrLf & ex.Message)
                End If

                MessageBox.Show(Meldung)
                Exit Function
            End Try

        End If

        Dim FS As FileStream
        Try
            ' FileShare.Read lets other programs read the file while it is being written.
            FS = New FileStream(Exportdateiname, FileMode.CreateNew, FileAccess.Write, FileShare.Read)
        Catch ex As Exception
            Meldung = "Ein Fehler ist aufgetreten beim Versuch ein Dataset in eine CSV Datei zu exportieren - hier wird abgebrochen. (Siehe Protokoll)"
            If IsNothing(Protokoll) = False Then
                Protokoll.WriteErrorEntry(Meldung & vbCrLf & ex.Message)
            End If
            MessageBox.Show(Meldung)
            Exit Function
        End Try

        Dim SW As New StreamWriter(FS)

        ' AutoFlush writes each line to the file at once, so the file holds all rows written so
        ' far if the export stops.
        SW.AutoFlush = True
        If mitHeader = True Then

            Try
                If IsNothing(Protokoll) = False Then
                    Protokoll.WriteEntry("ExportDataSet2CSV: " & DS.Tables(Tabellenname).Rows.Count.ToString & " Datensätze mit Header in Datei: " & Exportdateiname, 999)
                End If
            Catch ex As Exception
            End Try


            Dim x As Integer
            For x = 0 To DS.Tables(Tabellenname).Columns.Count - 1
                Dim Inhalt As String = DS.Tables(Tabellenname).Columns(x).ColumnName
                Inhalt = Inhalt.Replace(vbTab, " ")
                S_Zeile.Append(Inhalt & Trennzeichen)
            Next x

            ' Removes the separator that the loop appended after the last column name.
            S_Zeile.Replace(Trennzeichen, "", S_Zeile.Length - 1, 1)

            Try
                SW.WriteLine(S_Zeile.ToString)
            Catch ex As Exception
                If IsNothing(Protokoll) = False Then
                    Protokoll.WriteErrorEntry("Fehler bei ExportData2CSV:" & vbCrLf & ex.Message)
                End If
                ' A failed write must not leave the file locked.
                Try
                    SW.Close()
                    FS.Close()
                Catch ex2 As Exception
                End Try
                Exit Function
            End Try

        Else
            Try
                If IsNothing(Protokoll) = False Then
                    Protokoll.WriteEntry("ExportDataSet2CSV: " & DS.Tables(Tabellenname).Rows.Count.ToString & " Datensätze ohne Header in Datei: " & Exportdateiname, 999)
                End If
            Catch ex As Exception
            End Try

        End If

        Dim Zaehler As Integer = 0
        For Each row As DataRow In DS.Tables(Tabellenname).Rows

            Zaehler += 1
            Dim S_String As String = ""
            ' Each value is trimmed, and any occurrence of the separator inside it is replaced
            ' with "*" (or with ";" when "*" is the separator), so values never add columns: with
            ' ";" as separator, "a;b" becomes "a*b".
            For Each Feld In row.ItemArray
                Dim WertText As String = Trim(StringNOTDBNull(Feld, ""))
                If Trennzeichen = "*" Then
                    WertText = WertText.Replace(Trennzeichen, ";")
                Else
                    WertText = WertText.Replace(Trennzeichen, "*")
                End If

                S_String &= WertText & Trennzeichen
            Next

            If Len(S_String) > 0 Then

                ' Drops the trailing separator, removes line breaks so each row stays on one line,
                ' and doubles every " and ' character.
                S_String = Left(S_String, Len(S_String) - 1)
                S_String = S_String.Replace(vbTab, " ")
                S_String = S_String.Replace(vbCr, "")
                S_String = S_String.Replace(vbLf, "")
                S_String = S_String.Replace(vbCrLf, "")
                S_String = S_String.Replace(Chr(34), Chr(34) & Chr(34))
                S_String = S_String.Replace("'", "''")
            End If


            ' A row is written only when its text is not blank.
            If S_String.Trim.Length > 0 Then
                Try
                    SW.WriteLine(S_String)
                Catch ex As Exception
                    If IsNothing(Protokoll) = False Then
                        Protokoll.WriteErrorEntry("Fehler bei ExportData2CSV:" & vbCrLf & ex.Message)
                    End If
                    ' A failed write must not leave the file locked.
                    Try
                        SW.Close()
                        FS.Close()
                    Catch ex2 As Exception
                    End Try
                    Exit Function
                End Try
            End If

            ' Writes a progress entry after every 10000 rows.
            If Zaehler Mod 10000 = 0 Then
                If IsNothing(Protokoll) = False Then
                    Protokoll.WriteEntry(Zaehler.ToString & " / " & wieviel.ToString, 999)
                End If
            End If

        Next

        Try
            If IsNothing(Protokoll) = False Then
                Protokoll.WriteEntry(Zaehler.ToString & " Datensätze bearbeitet.", 999)
            End If
        Catch ex As Exception
        End Try


        Try
            If SW IsNot Nothing Then SW.Close()
        Catch ex As Exception
        End Try
        Try
            If FS IsNot Nothing Then FS.Close()
        Catch ex As Exception
        End Try
        Return True

    End Function
    ''' <summary>
    ''' Exportiert ein DataSet in eine CSV Tabelle - semikolonsepariert inklusive Dialog
    ''' </summary>
    ''' <param name="ds"></param>
    ''' <param name="dstable"></param>
    ''' <returns></returns>
    Public Function ExportDataset2CSV_Dialog(ds As DataSet, dstable As String) As Boolean

        Dim dlg As New SaveFileDialog
        Dim Pi As New ProcessStartInfo
        ExportDataset2CSV_Dialog = True

        dlg.DefaultExt = "csv"
        Try
            dlg.InitialDirectory = "C:\Windows\Temp\"
        Catch ex As Exception
            dlg.InitialDirectory = "C:\"
        End Try
        dlg.Filter = "CSV Dateien (*.csv)|*.csv"
        dlg.Title = "Daten speichern als CSV Datei unter..."
        dlg.ShowDialog()

        If dlg.FileName.Trim <> "" Then

            If ExportDataSet2CSV(ds, dstable, ";", dlg.FileName, True) Then
                If MessageBox.Show("Datei öffnen?", "Öffnen?", MessageBoxButtons.YesNo, MessageBoxIcon.Question,
                                   MessageBoxDefaultButton.Button2,
                                   CType(0, MessageBoxOptions), False) = DialogResult.Yes Then
                    Pi.FileName = dlg.FileName
                    Pi.WindowStyle = ProcessWindowStyle.Normal
                    Process.Start(Pi)
                End If
            Else
                MessageBox.Show("Fehler beim Anlegen der Datei: " & dlg.FileName)
            End If

        End If

        Try
            dlg.Dispose()
        Catch ex As Exception
        End Try


    End Function
    ''' <summary>
    ''' Konvertiert einen Normalen String in einen Securestring für die Verwendung bei Passworten
    ''' </summary>
    ''' <param name="Eingabestring"></param>
    ''' <returns></returns>
    Public Function ConvertString2SecureString(Eingabestring As String) As System.Security.SecureString
        ConvertString2SecureString = New System.Security.SecureString
        For Each chr As Char In Eingabestring
            ConvertString2SecureString.AppendChar(chr)
        Next
    End Function
    ''' <summary>
    ''' Die Funktion gibt einen erstellten String zurück. Diese Funktion kann zur Erstellung von Zufallspasswörter verwendet werden.
    ''' 
    ''' </summary>
    ''' <param name="length">Länge des zu erstellene String in Zeichen</param>
    ''' <param name="Trennzeichen">Wenn das Trennzeichen angegeben ist, fügt die Funktion alle XX Elemente das Trennzeichen ein</param>
    ''' <param name="TrennerPosition">alle Trennzeichenposition Zeichen</param>
    ''' <returns></returns>
    Public Function RandomString(length As Integer, Optional Trennzeichen As String = "", Optional TrennerPosition As Integer = 0) As String

        Dim rngCsp As System.Security.Cryptography.RandomNumberGenerator = System.Security.Cryptography.RandomNumberGenerator.Create()
        Dim _data As String = ""
        Dim allowedChars As String = "abcdefghijklmnopqrstuvwxyzABCEDFGHIJKLMNOPQRSTUVWXYZ1234567890"
        For i As Integer = 0 To length - 1
            Dim randomNumber As Byte() = New Byte(0) {}
            rngCsp.GetBytes(randomNumber)
            Dim rand As New System.Random(CType(randomNumber(0), Integer))
            _data = _data & allowedChars(rand.Next(0, 61))

            If TrennerPosition > 0 AndAlso (i + 1) Mod TrennerPosition = 0 And i > 0 And (i + 1) <> length Then
                _data = _data & Trennzeichen
            End If

        Next

        Return _data

    End Function
    ''' <summary>
    ''' Wandelt einen Base64 String in ein Byte Array
    ''' </summary>
    ''' <param name="str"></param>
    ''' <returns></returns>
    Public Function StringToByteArray(ByRef str As String) As Byte()
        Return Convert.FromBase64String(str)
    End Function
    ''' <summary>
    ''' Wandelt ein Byte Array in einen Base64 String
    ''' </summary>
    ''' <param name="Barr"></param>
    ''' <returns></returns>
    Public Function ByteArrayToString(ByRef Barr As Byte()) As String
        Return Convert.ToBase64String(Barr)
    End Function

    ' strings are really typed byte arrays
    Public Function TextStringToByteArray(ByRef str As String) As Byte()
        ' Encoding.Default is the system ANSI code page, so characters that do not exist in that
        ' code page are replaced and do not survive a round trip.
        Return System.Text.Encoding.Default.GetBytes(str)
    End Function
    Public Function ByteArrayToTextString(ByRef Barr As Byte()) As String
        Return System.Text.Encoding.Default.GetString(Barr)
    End Function

    ''' <summary>
    ''' Converts image to base64.
    ''' </summary>
    ''' <param name="image">The image to convert to base64.</param>
    ''' <param name="format">The format used to encode the image.</param>
    ''' <returns></returns>
    Public Function ImageToBase64(image As Image, format As ImageFormat) As String
        Using ms = New MemoryStream()
            image.Save(ms, format)
            Return Convert.ToBase64String(ms.ToArray())
        End Using
    End Function
    ''' <summary>
    ''' Wandelt einen Base64 String in ein Bild
    ''' </summary>
    ''' <param name="base64String"></param>
    ''' <returns></returns>
    Public Function Base64ToImage(base64String As String) As Image

        Dim imageBytes As Byte() = Convert.FromBase64String(base64String)
        Dim W = New MemoryStream(imageBytes, 0, imageBytes.Length)
        W.Write(imageBytes, 0, imageBytes.Length)
        ' The image is read from the start of the stream.
        W.Position = 0
        Return Image.FromStream(W, True)

    End Function
    ''' <summary>
    ''' Wandelt die Datei im Pfad in eine Base64String
    ''' </summary>
    ''' <param name="fileName"></param>
    ''' <returns></returns>
    Public Function ConvertFileToBase64(fileName As String) As String
        Return Convert.ToBase64String(File.ReadAllBytes(fileName))
    End Function
    ''' <summary>
    ''' Diese Rotine konvertiert einen String in eine Folge von Binärwerten (Wird auch für Barcodes verwendet
    ''' </summary>
    ''' <param name="Text"></param>
    ''' <param name="Separator"></param>
    ''' <returns></returns>
    Public Function TextToBinary(Text As String, Optional Separator As String = " ") As String

        Dim result As New System.Text.StringBuilder()

        For Each obyte As Byte In System.Text.Encoding.ASCII.GetBytes(Text)
            result.Append(Convert.ToString(obyte, 2).PadLeft(8, "0"c))
            result.Append(Separator)
        Next

        Return result.ToString

    End Function
    ''' <summary>
    ''' Diese Routine konvertiert eine Folge von Binärwerten in Lesbaren Text
    ''' </summary>
    ''' <param name="BinaryText"></param>
    ''' <returns></returns>
    Public Function BinaryToText(BinaryText As String) As String

        ' Everything other than 0 and 1 is removed, so any separator works; "01000001 01000010"
        ' gives "AB". Each group of 8 digits is read as one byte.
        Dim cleanBinary As String = Regex.Replace(BinaryText, "[^01]", "")

        Dim output(cleanBinary.Length / 8 - 1) As Byte

        For i As Integer = 0 To output.Length - 1
            output(i) = Convert.ToByte(cleanBinary.Substring(i * 8, 8), 2)
        Next

        Return System.Text.Encoding.ASCII.GetString(output)

    End Function

    ''' <summary>
    ''' Diese Routine konviert ein Bild in ein Byte array
    ''' </summary>
    ''' <param name="filePath">Pfad zum Bild, das die Routine konvertiern muss</param>
    ''' <returns>ByteArray</returns>
    Public Function ConvertImage2ByteArray(filePath As String) As Byte()
        Try
            Dim fs As New FileStream(filePath, FileMode.Open, FileAccess.Read)
            Dim br As New BinaryReader(fs)
            Dim bytes As Byte() = br.ReadBytes(CType(fs.Length, Int32))
            Try
                br.Close()
            Catch ex As Exception
            End Try
            Try
                fs.Close()
            Catch ex As Exception
            End Try
            Return bytes
        Catch ex As Exception
            If IsNothing(Protokoll) = False Then
                Protokoll.WriteErrorEntry("Fehler bei ComvertImage2ByteArray: " & ex.Message)
            End If
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Bei einem Textfeld (txt) und den Koordinaten einer Mausposition wird die Anzahl bereits verwendeter Buchstaben zurückgegeben.
    ''' </summary>
    ''' <param name="txt">Textfeld</param>
    ''' <param name="X">Mausposition X</param>
    ''' <param name="Y">Mausposistion Y</param>
    ''' <returns>Anzahl bereits verwendeter Buchstaben bis zur Mausposition</returns>
    Public Function TextBoxCursorPos(txt As TextBox, X As Single, Y As Single) As Long

        '09.03.2011: Verführerische Methode, zuverlässig ist sie aber im Wege eines Versuchsaufbaus noch nicht getestet worden.
        Dim pt As Point
        ' X and Y are treated as screen coordinates and turned into client coordinates of the text
        ' box.
        pt = txt.PointToClient(New Point(CInt(X), CInt(Y)))
        ' lParam packs x in the low word and y in the high word (x = 10, y = 20 gives 10 + 20 *
        ' 65536 = 1310730). The low 16 bits of the answer are the character index.
        TextBoxCursorPos = SendMessageLong(txt.Handle, EM_CHARFROMPOS, 0, pt.X + pt.Y * 65536) And &HFFFFL

    End Function

    ''' <summary>
    ''' Der übergebene String wird in ein Hash konvertiert. Die Eingabe wird immer normal geladen - wobei Werttrenner und Zeilentrenner über Parameter angegeben werden können.
    ''' Anschliessend ist durch den Parameter INvers festzulegen welche Spalte als Key und welche als Option zu betrachten sind.
    ''' </summary>
    ''' <param name="Eingabe">Eingabestring</param>
    ''' <param name="Werttrenner">Trennzeichen der Werte in einer Zeile</param>
    ''' <param name="Zeilentrenner">Trennzeichen der Zeile</param>
    ''' <param name="INvers">Normal ist Key linke, Wert rechte Seite</param>
    ''' <returns>Hashtable</returns>
    Public Function String2Hash(Eingabe As String, Werttrenner As Char, Zeilentrenner As Char, Optional INvers As Boolean = False) As Hashtable

        Dim zeilen() As String = Eingabe.Split(Zeilentrenner)
        Dim einzeln() As String = Nothing
        Dim z As Integer

        Dim htErgebnis As New Hashtable(StringComparer.CurrentCulture)
        htErgebnis.Clear()

        For z = 0 To (zeilen.Length - 1)

            Try
                einzeln = zeilen(z).Split(Werttrenner)
            Catch ex As Exception
                Meldung = "In der Routine: String2Hash ist ein Fehler aufgetreten: " & vbCrLf & ex.Message & vbCrLf & Eingabe
                If IsNothing(Protokoll) = False Then
                    Protokoll.WriteErrorEntry(Meldung)
                End If
            End Try


            Try
                If INvers = False Then
                    htErgebnis.Add(einzeln(0), einzeln(1))
                Else
                    htErgebnis.Add(einzeln(1), einzeln(0))
                End If

            Catch ex As Exception
                Meldung = "In der Routine: String2Hash ist ein Fehler aufgetreten: " & vbCrLf & ex.Message & vbCrLf & Eingabe
                If IsNothing(Protokoll) = False Then
                    Protokoll.WriteErrorEntry(Meldung)
                End If
            End Try

        Next


        Return htErgebnis
    End Function

#Region "HTML to Text"


    ''' <summary>
    ''' HTML Strings in normale Textstrings konvertieren.
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    Public Function StripHTML(source As String) As String


        Try
            Dim result As String

            ' Remove carriage returns and line feeds first as they have no effect in html anyway
            result = source.Replace(vbCr, " ")
            result = result.Replace(vbLf, " ")

            ' Replace multiple tabs with a single tab as 3 tabs looks fine but 10 looks a little strange and a tab is just a margin in HTML
            result = result.Replace(vbTab, String.Empty)

            ' Replace all multiple spaces with a single space. It would look strange if you have 2 spaces because you hit the space bar twice and that is
            ' the same in html, a single space. This has to be done after the removal of returns and line feeds since they have the same effect as spaces,
            ' therefore if 2 spaces are side by side when the returns/line feeds are removed you need to treat that as well, thus remove returns/line feeds
            ' first and do it after as well.
            result = Regex.Replace(result, "( )+", " ")

            ' Head
            result = Regex.Replace(result, "<( )*head([^>])*>", "<head>", RegexOptions.IgnoreCase)
            result = Regex.Replace(result, "(<( )*(/)( )*head( )*>)", "</head>", RegexOptions.IgnoreCase)
            ' The greedy ".*" removes everything from the first opening tag to the last closing
            ' tag. Line breaks were replaced with spaces above, so "." can match across the whole
            ' text.
            result = Regex.Replace(result, "(<head>).*(</head>)", String.Empty, RegexOptions.IgnoreCase)

            ' Java Scripting
            result = Regex.Replace(result, "<( )*script([^>])*>", "<script>", RegexOptions.IgnoreCase)
            result = Regex.Replace(result, "(<( )*(/)( )*script( )*>)", "</script>", RegexOptions.IgnoreCase)
            result = Regex.Replace(result, "(<script>).*(</script>)", String.Empty, RegexOptions.IgnoreCase)

            ' CSS Styles
            result = Regex.Replace(result, "<( )*style([^>])*>", "<style>", RegexOptions.IgnoreCase)
            result = Regex.Replace(result, "(<( )*(/)( )*style( )*>)", "</style>", RegexOptions.IgnoreCase)
            result = Regex.Replace(result, "(<style>).*(</style>)", String.Empty, RegexOptions.IgnoreCase)

            ' improve td-spacing
            result = Regex.Replace(result, "<( )*td([^>])*>", vbTab, RegexOptions.IgnoreCase)

            ' newline after br
            result = Regex.Replace(result, "<( )*br( )*>", vbCr, RegexOptions.IgnoreCase)

            ' newline after Listelement li
            result = Regex.Replace(result, "<( )*li( )*>", vbCr, RegexOptions.IgnoreCase)

            ' newline after div
            result = Regex.Replace(result, "<( )*div([^>])*>", vbCr & vbCr, RegexOptions.IgnoreCase)
            ' newline after tr
            result = Regex.Replace(result, "<( )*tr([^>])*>", vbCr & vbCr, RegexOptions.IgnoreCase)
            ' newline after p
            result = Regex.Replace(result, "<( )*p([^>])*>", vbCr & vbCr, RegexOptions.IgnoreCase)

            ' Remove HTML tags
            result = Regex.Replace(result, "<[^>]*>", String.Empty, RegexOptions.IgnoreCase)

            ' replace special characters:
            result = Regex.Replace(result, "&nbsp;", " ", RegexOptions.IgnoreCase)

            result = Regex.Replace(result, "&bull;", " * ", RegexOptions.IgnoreCase)
            result = Regex.Replace(result, "&lsaquo;", "<", RegexOptions.IgnoreCase)
            result = Regex.Replace(result, "&rsaquo;", ">", RegexOptions.IgnoreCase)
            result = Regex.Replace(result, "&trade;", "(tm)", RegexOptions.IgnoreCase)
            result = Regex.Replace(result, "&frasl;", "/", RegexOptions.IgnoreCase)
            ' &lt; and &gt; are decoded before &amp;, so "&amp;lt;" ends up as the text "&lt;" and
            ' not as "<".
            result = Regex.Replace(result, "&lt;", "<", RegexOptions.IgnoreCase)
            result = Regex.Replace(result, "&gt;", ">", RegexOptions.IgnoreCase)
            result = Regex.Replace(result, "&copy;", "(c)", RegexOptions.IgnoreCase)
            result = Regex.Replace(result, "&reg;", "(r)", RegexOptions.IgnoreCase)
            ' Remove all others. More can be added
            result = Regex.Replace(result, "&amp;", "&", RegexOptions.IgnoreCase)
            ' A quotation mark entity is replaced with two acute accent characters, not with a
            ' straight quote.
            result = Regex.Replace(result, "&quot;", "´´", RegexOptions.IgnoreCase)
            result = Regex.Replace(result, "&auml;", "ä", RegexOptions.IgnoreCase)

            result = Regex.Replace(result, "&ouml;", "ö", RegexOptions.IgnoreCase)

            result = Regex.Replace(result, "&uuml;", "ü", RegexOptions.IgnoreCase)

            result = Regex.Replace(result, "&Auml;", "Ä", RegexOptions.IgnoreCase)

            result = Regex.Replace(result, "&Ouml;", "Ö", RegexOptions.IgnoreCase)

            result = Regex.Replace(result, "&Uuml;", "Ü", RegexOptions.IgnoreCase)
            result = Regex.Replace(result, "&szlig;", "ß", RegexOptions.IgnoreCase)

            result = Regex.Replace(result, "&oslash;", " Durchmesser ", RegexOptions.IgnoreCase)
            result = Regex.Replace(result, "&Oslash;", " Durchmesser ", RegexOptions.IgnoreCase)


            ' Leerzeichen und Tabs zwischen Zeilenumbrüchen entfernen
            result = result.Replace(vbLf, vbCr)
            result = Regex.Replace(result, "(\r)( )+(\r)", vbCr & vbCr, RegexOptions.IgnoreCase)
            result = Regex.Replace(result, "(\t)( )+(\t)", vbTab & vbTab, RegexOptions.IgnoreCase)
            result = Regex.Replace(result, "(\t)( )+(\r)", vbTab & vbCr, RegexOptions.IgnoreCase)
            result = Regex.Replace(result, "(\r)( )+(\t)", vbCr & vbTab, RegexOptions.IgnoreCase)
            result = Regex.Replace(result, "(\r)(\t)+(\r)", vbCr & vbCr, RegexOptions.IgnoreCase)
            result = Regex.Replace(result, "(\r)(\t)+", vbCr & vbTab, RegexOptions.IgnoreCase)

            ' Mehrfache Tabs reduzieren
            Dim break As String = vbCr & vbCr & vbCr
            Dim tabbreak As String = StrDup(5, vbTab)
            ' The loop bound is evaluated once, so this runs (original length + 1) times. Each
            ' pass replaces runs of tabs that are one longer than in the pass before, starting at
            ' five, with four tabs, and each pass scans the whole text.
            For i = 0 To result.Length
                result = result.Replace(tabbreak, StrDup(4, vbTab))
                break = break & vbCr
                tabbreak = tabbreak & vbTab
            Next


            ' A paragraph (two CR) becomes one line break, and so does a single CR left by br or li.
            result = Replacestr(result, vbCr & vbCr, Microsoft.VisualBasic.vbCrLf)
            ' Three CRs in a row first become CRLF plus a lone CR, and the lone CR then becomes
            ' CRLF as well.
            result = Regex.Replace(result, "\r(?!\n)", Microsoft.VisualBasic.vbCrLf)
            Return result
        Catch ex As Exception
            Meldung = "Fehler beim HTML zu Text konvertieren. " & ex.Message
            If IsNothing(Protokoll) = False Then
                Protokoll.WriteEntry("mdlAllgemein StripHTML: " & Meldung, 999)
            End If
            MessageBox.Show(Meldung)
            ' On any error, a message is shown and the unchanged source is returned.
            Return source
        End Try

    End Function

#End Region
    ''' <summary>
    ''' Testet ob wir Schreibrechte in einen Ordner haben.
    ''' </summary>
    ''' <param name="Ordnername"></param>
    ''' <returns></returns>
    Public Function Schreibrechte_in_Ordner(Ordnername As String) As Boolean
        If Right(Ordnername, 1) <> "\" Then Ordnername &= "\"
        Try
            Dim test As New IO.FileInfo(Ordnername & "TEST.TXT")
            ' Only a file that could be created proves the right to write.
            test.Create().Close()
            test.Delete()
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Removes all characters defined by sChar from the filename. 
    ''' </summary>
    ''' <param name="sFilename">Name of the file to be returned in a valid state.</param>
    ''' <param name="sChar">Replacement character.</param>
    ''' <returns>A valid filename.</returns>
    Public Function CleanFilename(sFilename As String, Optional sChar As String = "") As String
        ' Removes \ / : ? * ^ " < > | or replaces them with sChar: "a:b?.txt" gives "ab.txt".
        Return Regex.Replace(sFilename, "[\\/:?*^""<>|]", sChar)
    End Function
    ''' <summary>
    ''' Ersetzt alle Zeichen, die nicht in einem string stehen durch ein Replacechar
    ''' </summary>
    ''' <param name="txt">Der Eingabestring</param>
    ''' <param name="validChars">Dieser String da drin ist  "1234567&*()@" enthält alle erlaubten Zeichen</param>
    ''' <param name="ReplaceChar">Ein Zeichen das reingesetzt wird anstelle des vorigen Zeichens, wenn das vorige Zeichen nicht erlaubt ist</param>
    ''' <returns></returns>
    Public Function CheckForInvalidChars(txt As String,
                                         validChars As String,
                                         ReplaceChar As Char) As String

        Dim ResultString As String = txt

        If CStr(ReplaceChar) = vbNullChar Then ReplaceChar = " "
        'go through each character of your input
        'check to see if it's a legal
        For i As Integer = 0 To txt.Length - 1
            'not a legal character... replace it with ReplaceChar
            If Not validChars.Contains(CStr(txt.Chars(i))) Then
                ResultString = ResultString.Replace(txt.Chars(i), ReplaceChar)
            End If
        Next

        Return ResultString

    End Function
    ''' <summary>
    ''' Mit dieser Funktion kann man aus einer Quellgrafik eine Zielpicture erstellen.
    ''' </summary>
    ''' <param name="Quelldatei">Nutzergrafik</param>
    ''' <param name="Zieldatei">Kann eine andere Datei sein, dann wird die Quelldatei unverändert belassen. Die skalierenden Datei wird unter dem neuen Namen gespeichert, oder ersetzt die Datei falls schon vorhanden</param>
    ''' <param name="MaxBreite">Genereirtes Bild: Maximale Breite - aber immer die richtigen Proportionen.</param>
    ''' <param name="Maxhöhe">Genereirtes Bild: Maximale Höhe - aber immer die richtigen Proportionen.</param>
    ''' <param name="Qualität">0-100 100% beste Qualität. </param>
    ''' <param name="Upscale">Beispiel: H 300 U 200 Original h 150 u 100 - Upscale true -> Bild wird vergrößert, false -> verkleinert in die richte Proportionen.</param>
    <MethodImpl(MethodImplOptions.NoOptimization)>
    Public Sub ResizePicture(Quelldatei As String, Zieldatei As String, MaxBreite As Integer, Maxhöhe As Integer, Optional Qualität As Integer = 100, Optional Upscale As Boolean = False)

        Dim Replace As Boolean = False
        Dim fileExt As String = LCase(System.IO.Path.GetExtension(Quelldatei))
        Dim bmp As Bitmap = Nothing

        If IsNothing(Protokoll) = False Then
            Protokoll.WriteEntry("ResizePicture: aufgerufen: Quelldatei / Zieldatei: " & Quelldatei & " / " & Zieldatei, 999)
        End If

        ' LCase makes the check case-insensitive, but only these four extensions pass, so ".jpeg"
        ' or ".tif" ends the method without a change.
        If fileExt <> ".jpg" And fileExt <> ".png" And fileExt <> ".gif" And fileExt <> ".bmp" Then
            If IsNothing(Protokoll) = False Then
                Protokoll.WriteEntry("Die Dateiendung lautet: " & fileExt & " das ist kein gültiges Bildformat!", 999)
            End If
            Exit Sub
        End If

        If Zieldatei = "" Or Zieldatei = Quelldatei Then
            Zieldatei = Quelldatei & ".tmp"
            Replace = True
            If IsNothing(Protokoll) = False Then
                Protokoll.WriteEntry("ResizePicture: Zieldatei und Quelldatei sind identisch.", 999)
            End If
        End If

        If File.Exists(Zieldatei) Then
            Try
                File.Delete(Zieldatei)
            Catch ex As Exception
                If IsNothing(Protokoll) = False Then
                    Protokoll.WriteErrorEntry("Die Zieldatei: " & Zieldatei & "existiert bereits, konnte aber nicht gelöscht werden: " & ex.Message)
                End If
            End Try
        End If

        Dim info As System.Drawing.Imaging.ImageCodecInfo = GetEncoderInfo("image/jpeg")

        Dim myEncoder As System.Drawing.Imaging.Encoder
        Dim myEncoderParameter As System.Drawing.Imaging.EncoderParameter
        Dim myEncoderParameters As System.Drawing.Imaging.EncoderParameters

        myEncoderParameters = New System.Drawing.Imaging.EncoderParameters(1)
        myEncoder = System.Drawing.Imaging.Encoder.Quality
        myEncoderParameter = New System.Drawing.Imaging.EncoderParameter(myEncoder, Qualität)
        myEncoderParameters.Param(0) = myEncoderParameter

        ' Get an image from the image builder.
        Dim image As Image = System.Drawing.Bitmap.FromFile(Quelldatei, True)

        ' The smaller of the two ratios is used so that both sides fit: 1000 x 500 into 300 x 300
        ' gives ratios 0.6 and 0.3, so the factor is 0.3 and the result is 300 x 150.
        Dim hfactor As Double = Maxhöhe / image.Height
        Dim bfactor As Double = MaxBreite / image.Width

        Dim factor As Double
        If hfactor > bfactor Then
            factor = bfactor
        Else
            factor = hfactor
        End If

        Dim newWidth As Integer
        Dim newHeight As Integer

        ' Without Upscale, an image that already fits keeps its size. When the source is being
        ' replaced in place, there is then nothing to write, so the method only cleans up.
        If Not Upscale And factor >= 1 Then
            If Replace = True Then
                ' The source stays as it is; only the lock that FromFile holds on it is released.
                image.Dispose()
                GoTo Aufraeumen
            End If
            newWidth = image.Width
            newHeight = image.Height
        Else
            newWidth = CInt(image.Width * factor)
            newHeight = CInt(image.Height * factor)
        End If

        bmp = New Bitmap(newWidth, newHeight)

        Dim g As Graphics = Graphics.FromImage(bmp)
        g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        g.DrawImage(image, 0, 0, newWidth, newHeight)

        Try
            ' Disposing the source image releases the lock that FromFile holds on the file;
            ' without it, the Kill and File.Move below would fail.
            If IsNothing(image) = False Then image.Dispose()
        Catch ex As Exception
        End Try
        Try
            image = Nothing
        Catch ex As Exception
        End Try

        If fileExt = ".jpg" Then
            bmp.Save(Zieldatei, info, myEncoderParameters)
        ElseIf fileExt = ".png" Then
            bmp.Save(Zieldatei, System.Drawing.Imaging.ImageFormat.Png)
        ElseIf fileExt = ".gif" Then
            bmp.Save(Zieldatei, System.Drawing.Imaging.ImageFormat.Gif)
        ElseIf fileExt = ".bmp" Then
            bmp.Save(Zieldatei, System.Drawing.Imaging.ImageFormat.Bmp)
        End If

        Try
            If IsNothing(bmp) = False Then bmp.Dispose()
        Catch ex As Exception
        End Try

        ' The source is deleted first so that the ".tmp" file can take its name. If the delete
        ' fails, the move fails as well, and both errors are only logged.
        If Replace Then
            Try
                Kill(Quelldatei)
            Catch ex As Exception
                Meldung = "Es ist ein Fehler aufgetreten beim Versuch die Datei: " & Quelldatei & " zu löschen. Die Fehlermeldung lautet: " & vbCrLf & ex.Message
                If IsNothing(Protokoll) = False Then
                    Protokoll.WriteEntry("ResizePicture: " & Meldung, 999)
                End If
            End Try

            Try
                File.Move(Zieldatei, Quelldatei)
            Catch ex As Exception
                Meldung = "Es ist ein Fehler aufgetreten beim Versuch das Bild: " & Zieldatei & " umzubenennen in den Dateinamen: " & Quelldatei & vbCrLf & "Die Fehlermeldung lautet: " & ex.Message
                If IsNothing(Protokoll) = False Then
                    Protokoll.WriteEntry("ResizePicture:" & Meldung, 999)
                End If
            End Try
        End If


        Try
            g.Dispose()
        Catch ex As Exception
        End Try
        Try
            g = Nothing
        Catch ex As Exception
        End Try

Aufraeumen:
        Try
            If IsNothing(bmp) = False Then bmp.Dispose()
        Catch ex As Exception
        End Try
        Try
            info = Nothing
        Catch ex As Exception
        End Try
        Try

            If IsNothing(myEncoderParameters) = False Then myEncoderParameters.Dispose()
        Catch ex As Exception
        End Try

    End Sub

#Region "Form Functions"
    ''' <summary>
    ''' Testet ob ein DialogForm geöffnet ist.
    ''' </summary>
    ''' <returns></returns>
    Public Function FormIsLoaded(Formname As String) As Boolean
        FormIsLoaded = False
        Try
            For Each form As Form In Application.OpenForms
                If form.Name.ToUpper = Formname.ToUpper Then
                    Return True
                End If
            Next
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Schliesst das Dialogform, falls dieses geöffnet ist
    ''' </summary>
    ''' <param name="Formname"></param>
    ''' <returns></returns>
    Public Function FormCloseifLoaded(Formname As String) As Boolean
        FormCloseifLoaded = False
        For Each form As Form In Application.OpenForms
            If form.Name.ToUpper = Formname.ToUpper Then
                form.Close()
                Return True
            End If
        Next
    End Function
    ''' <summary>
    ''' Testet, ob die Form geöffnet UND ANGEZEIGT ist.
    ''' Bei einem Dialog, der geöffnet ist, kann gesagt werden, ob er auch wirklich angezeigt wird.
    ''' </summary>
    ''' <returns></returns>
    Public Function FormIsVisible(Formname As String) As Boolean
        FormIsVisible = False

        For Each form As Form In Application.OpenForms
            If form.Name.ToUpper = Formname.ToUpper AndAlso form.Visible Then
                Return True
            End If
        Next
    End Function
#End Region

    ''' <summary>
    ''' Diese Routine konvertiert eine Unix Timestamp in eine Datetime
    ''' </summary>
    ''' <param name="UnixInteger">Sekunden seit 01.01.1970</param>
    ''' <returns>Datetime</returns>
    Public Function Convert_UnixTimeStampToDateTime(UnixInteger As Integer) As DateTime
        Dim dtDateTime As New DateTime(1970, 1, 1, 0, 0, 0, 0, System.DateTimeKind.Utc)
        dtDateTime = dtDateTime.AddSeconds(UnixInteger).ToLocalTime()
        Return dtDateTime
    End Function


    ''' <summary>
    ''' Accepts only "yyyy-MM-ddTHH:mm:ssZ" without fractions of a second. AssumeUniversal reads the
    ''' time as UTC and returns it converted to local time. Text that does not parse gives
    ''' DateTime.MinValue.
    ''' </summary>
    Public Function ConvertZulu2LocalTime(Zuluzeit As String) As DateTime
        Dim t As DateTime
        DateTime.TryParseExact(Zuluzeit, "yyyy-MM-dd\THH:mm:ss\Z", Nothing, System.Globalization.DateTimeStyles.AssumeUniversal, t)

        Return t

    End Function
    ''' <summary>
    ''' Bei einer Dateiname wird die Dimension des Bildes zurückgegeben
    ''' </summary>
    ''' <param name="Dateiname"></param>
    ''' <param name="Bildbreite"></param>
    ''' <param name="Bildhöhe"></param>
    ''' <returns>Dateigröße in Bytes</returns>
    Function GetImageDimension(Dateiname As String, ByRef Bildbreite As Integer, ByRef Bildhöhe As Integer) As Integer

        Dim fs As FileStream
        Dim filesize As Integer

        Try
            fs = New FileStream(Dateiname, FileMode.Open, FileAccess.Read, FileShare.Read)
        Catch ex As Exception
            If IsNothing(Protokoll) = False Then
                Protokoll.WriteErrorEntry("Fehler beim Versuch auf die Datei: " & Dateiname & " zuzugreifen: " & ex.Message)
            End If

            filesize = Nothing
            Bildbreite = Nothing
            Bildhöhe = Nothing
            Return filesize
        End Try
        Dim myImage As Image = Nothing
        Try
            myImage = Image.FromStream(fs)
            filesize = CInt(fs.Length)
            Bildbreite = myImage.Width
            Bildhöhe = myImage.Height

        Catch ex As Exception
            filesize = Nothing
            Bildbreite = Nothing
            Bildhöhe = Nothing
        End Try
        If myImage IsNot Nothing Then myImage.Dispose()
        fs.Close()
        fs.Dispose()

        Return filesize

    End Function

    ''' <summary>
    ''' Getfilenames of all files in the given path according to the sPattern
    ''' </summary>
    ''' <param name="path">Path to search After a trailing slash is NOT needed.</param>
    ''' <param name="pattern">Search pattern.</param>
    ''' <param name="arr">The Ararylist containing all filenames. Muss zuvor iniitlisiert werden.</param>
    Public Function GetAllFilenamesInPath(path As String,
                                          pattern As String,
                                          ByRef arr As ArrayList,
                                          Optional Rekursiv As Boolean = True
                                          ) As Boolean
        GetAllFilenamesInPath = True
        Try
            arr.AddRange(Directory.GetFiles(path, pattern))

            If Rekursiv = True Then
                For Each d As String In Directory.GetDirectories(path)
                    GetAllFilenamesInPath(d, pattern, arr)
                    ' DoEvents keeps the UI responsive during long searches, on each folder where
                    ' the list count is not a multiple of 4.
                    If arr.Count Mod 4 <> 0 Then Windows.Forms.Application.DoEvents()

                Next
            End If

        Catch ex As Exception
            GetAllFilenamesInPath = False
            If Err.LastDllError = 53 Then
                Meldung = "Die Verbindung zu dem Ordner " & vbCrLf & path & vbCrLf & " kann nicht hergestellt werden." & vbCrLf
                Meldung &= "Die Routine wird abgebrochen."
                If IsNothing(Protokoll) = False Then
                    Protokoll.WriteEntry("mdlAllgemein GetAllFilenamesinPath: " & Meldung, 999)
                End If
                MessageBox.Show(Meldung, "Keine Verbindung")
            End If


        End Try
    End Function

    ''' <summary>
    ''' Es wird der Explorer geöffnet und angezeigt :%CommonAppdata & "\Protokoll"
    ''' </summary>
    Public Sub Protokollordneröffnen()
        ' Starting the folder path through the shell opens it in the file manager; every error is
        ' ignored.
        Dim Pi As New ProcessStartInfo

        Try
            Pi.FileName = CommonAppDataFolder & "\Protokoll"
            Pi.WindowStyle = ProcessWindowStyle.Normal
            Process.Start(Pi)


        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Prints through the "PrintTo" shell verb of the program associated with the file, passing the
    ''' quoted printer name. An empty name means the default printer. It waits up to Timeout
    ''' seconds, polling once per second, kills the process if it is still running and always
    ''' returns 0.
    ''' </summary>
    Public Function PrintPDF(PDFFile As String, Printername As String, Timeout As Integer) As Integer

        If Printername.Trim.Length = 0 Then
            Dim AktDrucker As New Printing.PrinterSettings
            Printername = AktDrucker.PrinterName
        End If


        Dim proc As New Process
        proc.EnableRaisingEvents = True
        proc.StartInfo.FileName = PDFFile
        proc.StartInfo.Arguments = """" & Printername & """"
        proc.StartInfo.Verb = "PrintTo"
        proc.StartInfo.WindowStyle = ProcessWindowStyle.Minimized
        proc.StartInfo.CreateNoWindow = True

        proc.Start()

        'waiting for the acrobat to process the document and exit
        While (Timeout > 0) AndAlso Not proc.HasExited
            Threading.Thread.Sleep(1000)
            Timeout -= 1
        End While

        'if we are still waiting for it to finish
        If Not proc.HasExited Then proc.Kill()

        proc.Close()

        Return 0
    End Function
    ''' <summary>
    ''' Default printer with a timeout of 60 seconds.
    ''' </summary>
    Public Function PrintPDF(PDFFile As String) As Integer
        Return PrintPDF(PDFFile, "", 60)
    End Function
    Public Function PrintPDF(PDFFile As String, Timeout As Integer) As Integer
        Return PrintPDF(PDFFile, "", Timeout)
    End Function
    ''' <summary>
    ''' Percent-encodes text for a mail link. "%" is replaced first so that later escapes are not
    ''' encoded again, and CRLF is replaced before CR so that a line break becomes a single %0A.
    ''' Each replacement is longer than its search text, so Replacestr makes a single pass: "a b!"
    ''' gives "a%20b%21".
    ''' </summary>
    Public Function SetEmailSyntax(str1 As String) As String

        str1 = Replacestr(str1, "%", "%25")
        str1 = Replacestr(str1, vbCrLf, "%0A")
        str1 = Replacestr(str1, vbCr, "%0A")
        str1 = Replacestr(str1, " ", "%20")
        str1 = Replacestr(str1, "!", "%21")
        str1 = Replacestr(str1, "#", "%23")
        str1 = Replacestr(str1, "*", "%2A")
        str1 = Replacestr(str1, "/", "%2F")
        str1 = Replacestr(str1, "?", "%3F")
        str1 = Replacestr(str1, "Ä", "%C4")
        str1 = Replacestr(str1, "Ö", "%D6")
        str1 = Replacestr(str1, "Ü", "%DC")
        str1 = Replacestr(str1, "ß", "%DF")
        str1 = Replacestr(str1, "ä", "%E4")
        str1 = Replacestr(str1, "ö", "%F6")
        str1 = Replacestr(str1, "ü", "%FC")

        Return str1

    End Function
    ''' <summary>
    ''' Holt den Inahlt einer Textdatei
    ''' </summary>
    ''' <param name="TExtdateiname">Dateiname</param>
    ''' <returns>"" wenn Fehler oder Datei nicht vorhanden - ansonsten Wert der Datei</returns>
    Function ReadTextFiletoString(TExtdateiname As String) As String

        ReadTextFiletoString = ""

        If CheckFileinUse((TExtdateiname)) = False Then

            Dim sr As New StreamReader(TExtdateiname)
            ReadTextFiletoString = sr.ReadToEnd()
            sr.Close()

        End If
    End Function
    ''' <summary>
    ''' Wird bei Lokalen Dateien verwendet (NICHT in Netzwerken)
    ''' Prüft ob das File bereits von einem anderen Programm usw geöffnet ist!
    ''' </summary>
    ''' <param name="Dateiname"></param>
    ''' <returns></returns>
    <MethodImpl(MethodImplOptions.NoOptimization)>
    Function CheckFileinUse(Dateiname As String) As Boolean

        Dim hdl As Integer
        CheckFileinUse = False
        hdl = FreeFile()

        If File.Exists(Dateiname) = True Then
            ' Versuche Exklusives Dateizugriff
            Try
                FileOpen(hdl, Dateiname, OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.LockReadWrite)

            Catch ex As Exception

                CheckFileinUse = True
            Finally
                FileClose(hdl)
            End Try
        End If

    End Function

    ''' <summary>
    ''' Prüft über die Registry, ob die Access Connectivity Engine 16.0 installiert ist.
    ''' </summary>
    ''' <returns></returns>
    Public Function DataAccessConnectivityIsInstalled() As Boolean


        '15.0 = 2013
        '16.0 = 2016
        Dim _Path As String = "SOFTWARE\Microsoft\Office\16.0\Access Connectivity Engine\Engines\ACE"

        Dim AceSchluessel As Microsoft.Win32.RegistryKey

        Try
            AceSchluessel = My.Computer.Registry.LocalMachine.OpenSubKey(_Path)
        Catch ex As Exception
            AceSchluessel = Nothing
        End Try

        If IsNothing(AceSchluessel) Then

            _Path = "SOFTWARE\Wow6432Node\Microsoft\Office\16.0\Access Connectivity Engine\Engines\ACE"
            Try
                AceSchluessel = My.Computer.Registry.LocalMachine.OpenSubKey(_Path)
            Catch ex As Exception
                AceSchluessel = Nothing
            End Try
            If IsNothing(AceSchluessel) Then
                Return False
            End If

        End If


        Return True

    End Function


    ''' <summary>
    ''' True when the COM object for the ProgID can be created. Creating it may start that
    ''' application, and here it is only released by setting the variable to Nothing.
    ''' </summary>
    Public Function CheckIfAccessIsInstalled() As Boolean

        Dim cl As Object

        Try
            cl = CreateObject("Access.Application")
        Catch ex As Exception
            cl = Nothing
        End Try

        Dim value As Boolean = (Not (cl Is Nothing))

        Try
            cl = Nothing
        Catch ex As Exception
        End Try

        Return value

    End Function

    ''' <summary>
    ''' Joins the items and puts the separator only between them, using a counter instead of the
    ''' values, so repeated values are handled correctly: ["a","b","c"] with "," gives "a,b,c".
    ''' </summary>
    Public Function ListOf2String(Liste As List(Of String), Trenner As Char) As String

        Dim wert As New Text.StringBuilder
        Dim i As Integer = 0
        For Each x As String In Liste
            wert.Append(x)
            i = i + 1
            If i <> Liste.Count And Trenner <> "" Then wert.Append(Trenner)
        Next

        Return wert.ToString

    End Function
    ''' <summary>
    ''' Konvertiert eine Liste von Zahlen, die durch ein Trennzeichen getrennt sind, in eine Liste von Long
    ''' </summary>
    ''' <param name="Eingabestring"></param>
    ''' <param name="Trenner"></param>
    ''' <returns></returns>
    Public Function String2LongList(Eingabestring As String, Trenner As Char) As List(Of Long)
        Dim zeile() As String = Eingabestring.Split(Trenner)
        String2LongList = New List(Of Long)
        For Each Wert As String In zeile
            If String2LongList.Contains(CLng(Wert)) = False Then String2LongList.Add(CLng(Wert))
        Next

    End Function
    ''' <summary>
    ''' String nach Hashset(Of Integer) konvertieren 
    ''' </summary>
    ''' <param name="Stringwert"></param>
    ''' <returns></returns>
    Public Function String2HashsetOfInteger(Stringwert As String) As HashSet(Of Integer)

        Dim Menge As New HashSet(Of Integer)

        If Stringwert.Trim = "" Then
            Menge.Clear()
            Return Menge
        End If

        Stringwert = Stringwert.Trim

        Dim Eintraege() As String = Stringwert.Split(CChar(","))
        For Each Eintrag As String In Eintraege

            If Eintrag.Trim = "" Then Continue For
            Eintrag = Eintrag.Trim
            Try
                Menge.Add(CInt(Eintrag))
            Catch ex As Exception
                Meldung = "Es gabe einen Fehler: " & ex.Message & " beim Versuch aus dem String: " & Eintrag & " eine Zahl zu bekommen."
                If IsNothing(Protokoll) = False Then
                    Protokoll.WriteErrorEntry(Meldung)
                End If
            End Try

        Next

        Return Menge

    End Function
    ''' <summary>
    ''' Stores "DisplayIndex/Width$" for each column in Columns order and, when the grid is sorted,
    ''' appends "|column name|sort order", with the order as the number of the SortOrder value:
    ''' "0/100$1/80$|Name|1". DGV_LoadColumnLayoutOrder reads this format.
    ''' </summary>
    Public Function DGV_SaveColumnLayoutOrder(dgv As DataGridView) As String

        Dim Daten As String = String.Empty

        For i As Integer = 0 To dgv.Columns.Count - 1
            Daten &= dgv.Columns(i).DisplayIndex.ToString
            Daten &= "/"
            Daten &= dgv.Columns(i).Width.ToString
            Daten &= "$"
        Next

        If IsNothing(dgv.SortedColumn) = False Then
            Try
                Daten &= "|" & dgv.SortedColumn.Name & "|" & dgv.SortOrder
            Catch ex As Exception
            End Try
        End If

        Return Daten

    End Function

    ''' <summary>
    ''' Stores "Name/DisplayIndex/Width$" for each column, so DGV_LoadColumnLayoutOrder_Columnname
    ''' can restore the columns by name instead of by position.
    ''' </summary>
    Public Function DGV_SaveColumnLayoutOrder_ColumnName(dgv As DataGridView) As String

        Dim Daten As String = String.Empty
        For i As Integer = 0 To dgv.Columns.Count - 1
            Daten &= dgv.Columns(i).Name
            Daten &= "/"
            Daten &= dgv.Columns(i).DisplayIndex.ToString
            Daten &= "/"
            Daten &= dgv.Columns(i).Width.ToString
            Daten &= "$"
        Next
        Return Daten
    End Function

    ''' <summary>
    ''' Each stored part names its column, so the layout reaches the right column even when the
    ''' column order has changed. A missing part or an unknown name only skips that column.
    ''' </summary>
    Public Function DGV_LoadColumnLayoutOrder_Columnname(dgv As DataGridView, Eingabestring As String) As String

        If InStr(Eingabestring, "|") > 0 Then

            Dim SortID As String = Mid(Eingabestring, InStr(Eingabestring, "|") + 1)
            Eingabestring = Left(Eingabestring, InStr(Eingabestring, "|"))
            Dim sortparts() As String = SortID.Split(CType("|", Char))

        End If

        Dim parts() As String = Eingabestring.Split(CType("$", Char))

        For i As Integer = 0 To dgv.Columns.Count - 1

            Dim Spaltenteile() As String = Nothing
            Try
                Spaltenteile = parts(i).Split(CType("/", Char))
            Catch ex As Exception
            End Try

            Try
                dgv.Columns(Spaltenteile(0)).DisplayIndex = CInt(Spaltenteile(1))
            Catch ex As Exception
            End Try
            Try
                dgv.Columns(Spaltenteile(0)).Width = CInt(Spaltenteile(2))
            Catch ex As Exception
            End Try
        Next

        Return ""
    End Function
    ''' <summary>
    ''' In Daten wird der Sort gespeichert
    ''' </summary>
    ''' <param name="dgv"></param>
    ''' <param name="Eingabestring"></param>
    ''' <returns></returns>
    Public Function DGV_LoadColumnLayoutOrder(dgv As DataGridView, Eingabestring As String) As String

        Dim Daten As String = ""
        Dim sortparts() As String = Nothing
        If InStr(Eingabestring, "|") > 0 Then
            Daten = Mid(Eingabestring, InStr(Eingabestring, "|") + 1)
            Eingabestring = Left(Eingabestring, InStr(Eingabestring, "|") - 1)
            sortparts = Daten.Split(CType("|", Char))
        End If

        Dim parts() As String = Eingabestring.Split(CType("$", Char))

        For i As Integer = 0 To dgv.Columns.Count - 1

            Dim Spaltenteile() As String = Nothing
            Try
                Spaltenteile = parts(i).Split(CType("/", Char))
            Catch ex As Exception
            End Try

            Try
                If IsNothing(Spaltenteile) = False Then
                    dgv.Columns(i).DisplayIndex = CInt(Spaltenteile(0))
                End If
            Catch ex As Exception
            End Try

            Try
                If IsNothing(Spaltenteile) = False Then
                    dgv.Columns(i).Width = CInt(Spaltenteile(1))
                End If
            Catch ex As Exception
            End Try

        Next

        If Daten <> "" Then
            Try

                ' "1" sorts ascending and "2" descending by the stored column name, matching the
                ' numbers that the save function writes; any other value leaves the grid unsorted.
                Select Case sortparts(1)
                    Case "1"
                        dgv.Sort(dgv.Columns(sortparts(0)), System.ComponentModel.ListSortDirection.Ascending)
                    Case "2"
                        dgv.Sort(dgv.Columns(sortparts(0)), System.ComponentModel.ListSortDirection.Descending)
                End Select
            Catch ex As Exception
            End Try
        End If
        Return ""
    End Function

    Public Function ComputeMD5Hash_of_file(fileName As String, Optional bitbase64 As Boolean = False) As String

        Return ComputeHash_of_File(fileName, New MD5CryptoServiceProvider, bitbase64)

    End Function

    Public Function ComputeSHA1Hash_of_File(fileName As String, Optional bitbase64 As Boolean = False) As String

        Return ComputeHash_of_File(fileName, New SHA1CryptoServiceProvider, bitbase64)

    End Function
    ''' <param name="fileName">Dateiname vollständig</param>
    ''' <param name="hashAlgorithm">Kann z.B. als New MD5CryptoServiceProvider kommen</param>
    ''' <param name="bitbase64">Kann als Base64 codierte Zeile zurückgegeben werden</param>
    ''' <returns>String</returns>
    Public Function ComputeHash_of_File(fileName As String, hashAlgorithm As HashAlgorithm, bitbase64 As Boolean) As String

        Dim fs As FileStream = File.OpenRead(fileName)
        Try
            Dim hash As Byte() = hashAlgorithm.ComputeHash(fs)
            If bitbase64 Then
                Return Convert.ToBase64String(hash).Replace("-", "")
            Else
                Return BitConverter.ToString(hash).Replace("-", "")
            End If
        Finally
            fs.Close()
        End Try

    End Function

    ''' <summary>
    ''' Gibt die Nummer des Wochentags ab Montag (1) bis Sonntag (7) zurück
    ''' </summary>
    Public Function GetDayCountFromMonday(dow As DayOfWeek) As Integer

        Select Case dow
            Case DayOfWeek.Monday
                Return 1
            Case DayOfWeek.Tuesday
                Return 2
            Case DayOfWeek.Wednesday
                Return 3
            Case DayOfWeek.Thursday
                Return 4
            Case DayOfWeek.Friday
                Return 5
            Case DayOfWeek.Saturday
                Return 6
            Case Else
                Return 7
        End Select

    End Function

    ''' <summary>
    ''' Gibt den Dateinamen zurück, in welchem alle Sonderzeichen oder eventuell gefährlichen Zeichen ersetzt oder entfernt sind
    ''' </summary>
    ''' <param name="Dateiname"></param>
    ''' <returns></returns>
    Public Function DateinameKorrektur(Dateiname As String) As String

        Dim Erweiterung As String = ""

        If Dateiname.Contains(".") Then
            Erweiterung = Mid(Dateiname, InStrRev(Dateiname, ".", -1))
            Dateiname = Left(Dateiname, Len(Dateiname) - Len(Erweiterung))
        End If

        Dateiname = Dateiname.Replace("/", "")
        Dateiname = Dateiname.Replace("\", "")
        Dateiname = Dateiname.Replace(":", "")
        Dateiname = Dateiname.Replace("*", "")
        Dateiname = Dateiname.Replace("?", "")
        Dateiname = Dateiname.Replace(Chr(34), "")
        Dateiname = Dateiname.Replace("<", "")
        Dateiname = Dateiname.Replace(">", "")
        Dateiname = Dateiname.Replace("|", "")
        Dateiname = Dateiname.Replace("(", "")
        Dateiname = Dateiname.Replace(")", "")
        Dateiname = Dateiname.Replace(",", "")
        Dateiname = Dateiname.Replace("+", "")
        Dateiname = Dateiname.Replace("&", "")
        Dateiname = Dateiname.Replace(vbCr, "")
        Dateiname = Dateiname.Replace(vbLf, "")
        Dateiname = Dateiname.Replace("ü", "ue")
        Dateiname = Dateiname.Replace("ö", "oe")
        Dateiname = Dateiname.Replace("ä", "ae")
        Dateiname = Dateiname.Replace("Ü", "UE")
        Dateiname = Dateiname.Replace("Ö", "OE")
        Dateiname = Dateiname.Replace("Ä", "AE")
        Dateiname = Dateiname.Replace("ß", "ss")
        Dateiname = Dateiname.Replace("²", "2")
        Dateiname = Dateiname.Replace("³", "3")
        Dateiname = Dateiname.Replace("µ", "micro")
        Dateiname = Dateiname.Replace("'", "")
        Dateiname = Dateiname.Replace(".", "_")
        Dateiname = Dateiname.Replace(" ", "_")
        Dateiname = Replacestr(Dateiname, "__", "_")

        Dim Text, [char] As String
        Dim i As Integer

        Text = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz_.-"

        ' Each replacement swaps one character for one, so the length stays the same and the
        ' position index stays valid while the name is rewritten.
        For i = 1 To Len(Dateiname)
            [char] = Mid(Dateiname, i, 1)
            If InStr(Text, [char]) = 0 Then
                Dateiname = Dateiname.Replace([char], "-")
            End If
        Next

        ' Trailing "-" characters are removed; a name that would shrink to a single "-" is
        ' replaced with "zukurz" plus 10 random characters.
        If Dateiname.EndsWith("-") Then
            While Dateiname.EndsWith("-")
                If Dateiname.Length > 1 Then
                    Dateiname = Left(Dateiname, Dateiname.Length - 1)
                Else
                    Dateiname = "zukurz" & RandomString(10)
                End If
            End While
        End If

        Dateiname &= Erweiterung
        Return Dateiname

    End Function
    ''' <summary>
    ''' Module-level array that SplitEvery fills and returns on each call.
    ''' </summary>
    Private Bloecke() As String
    ''' <summary>
    ''' Teilt einen String in Blöcke von je einer bestimmten Anzahl von Zeichen auf
    ''' </summary>
    ''' <param name="Text">The String to split</param>
    ''' <param name="NumChars">The number of characters per block</param>
    ''' <returns>The contents of each block in the original order</returns>
    ''' <remarks></remarks>
    Public Function SplitEvery(ByRef Text As String, ByVal NumChars As Integer) As String()

        If NumChars <= 0 Then NumChars = 1
        Dim LenText = Len(Text)
        If LenText > NumChars Then
            ReDim Preserve Bloecke((LenText - 1) \ NumChars)

            Dim Pos As Integer
            Dim Count As Integer

            Count = 0
            For Pos = 1 To LenText Step NumChars
                Bloecke(Count) = Mid$(Text, Pos, NumChars)
                Count = Count + 1
            Next Pos

        ElseIf LenText > 0 Then
            ReDim Bloecke(0)
            Bloecke(0) = Text
        Else
            Bloecke = Split(Nothing)
        End If

        Return Bloecke

    End Function
    ''' <summary>
    ''' Kehrt die Reihenfolge der Einträge einer kompletten ListBox um
    ''' </summary>
    ''' <param name="listBox"></param>
    Public Sub ReverseSortList(listBox As ListBox)
        ' Sorted is switched off first; otherwise the ListBox would sort the items again as they
        ' are added back.
        listBox.Sorted = False
        Dim itemsInReverse = New List(Of Object)()
        For Each o As Object In listBox.Items
            itemsInReverse.Add(o)
        Next
        itemsInReverse.Reverse()
        listBox.Items.Clear()
        For Each o As Object In itemsInReverse
            listBox.Items.Add(o)
        Next
    End Sub
    ''' <summary>
    ''' Aus einem Hex-String die Bytewerte erstellen.
    ''' </summary>
    ''' <param name="Eingabestring">Hex-String</param>
    ''' <returns>Die Bytewerte (im Fehlerfall der Wert von "0")</returns>
    Public Function String2BinaryHex(Eingabestring As String) As Byte()

        Dim value As System.Runtime.Remoting.Metadata.W3cXsd2001.SoapHexBinary

        Try
            value = Runtime.Remoting.Metadata.W3cXsd2001.SoapHexBinary.Parse(Eingabestring)
        Catch ex As Exception
            If IsNothing(Protokoll) = False Then
                Protokoll.WriteErrorEntry("Ein Fehler ist aufgetreten beim Versuch den Binarywert aus dem String zu erhalten: " & Eingabestring & vbCrLf & ex.Message)
            End If
            value = Runtime.Remoting.Metadata.W3cXsd2001.SoapHexBinary.Parse("0")
        End Try

        Return value.Value

    End Function

    ''' <summary>
    ''' Formats the bytes as hex text with two digits per byte: 10 and 27 give "0A1B". The
    ''' constructor throwing is logged and gives "".
    ''' </summary>
    Public Function GetBytesToString(byteArray As Byte()) As String

        Dim value As System.Runtime.Remoting.Metadata.W3cXsd2001.SoapHexBinary

        Try
            value = New System.Runtime.Remoting.Metadata.W3cXsd2001.SoapHexBinary(byteArray)
        Catch ex As Exception
            If IsNothing(Protokoll) = False Then
                Protokoll.WriteErrorEntry("Ein Fehler ist aufgetreten beim Versuch den Stringwert aus dem Binary zu erhalten: " & vbCrLf & ex.Message)
            End If
            Return ""
        End Try

        Return value.ToString

    End Function

    ''' <summary>
    ''' Analysiert den angegebenen Link über die URI-Klasse und gibt den Hostnamen zurück.
    ''' </summary>
    ''' <param name="URL">Die URL</param>
    ''' <returns>Nur die Domain</returns>
    Public Function ExtractDomainfromURL(ByRef URL As String) As String

        Dim URI As New System.Uri(URL)
        Return URI.Host

    End Function


    ''' <summary>
    ''' Gibt den absoluten Pfad der URL ohne abschließenden Schrägstrich zurück.
    ''' </summary>
    ''' <param name="url">Die URL</param>
    ''' <returns>Dateiname mit Erweiterung</returns>

    Public Function ExtractAbsolutePathfromURL(ByRef url As String) As String

        If url.Trim = "" Then Return ""
        Dim URI As New System.Uri(url)
        ExtractAbsolutePathfromURL = URI.AbsolutePath()

        Try
            If ExtractAbsolutePathfromURL.Trim.EndsWith("/") Then ExtractAbsolutePathfromURL = Left(ExtractAbsolutePathfromURL, ExtractAbsolutePathfromURL.Length - 1)
        Catch ex As Exception
            If IsNothing(Protokoll) = False Then
                Protokoll.WriteErrorEntry("Ein Fehler ist aufgetreten beim Versuch den absoluten Pfadnamen aus der URL zu bekommen." & vbCrLf & ex.Message & vbCrLf & "Rückgabewert: " & ExtractAbsolutePathfromURL)
            End If
        End Try

    End Function

    ''' <summary>
    ''' Writes the tree as text, one node per line, indented by four spaces per level. The file is
    ''' created or overwritten.
    ''' </summary>
    Public Sub CS_ExportTreeViewToTextFile(ByVal treeView As TreeView, ByVal filePath As String)
        Using writer As StreamWriter = New StreamWriter(filePath)
            CS_Treeview_WriteNode(treeView.Nodes, writer, 0)
        End Using
    End Sub

    ''' <summary>
    ''' Pre-order walk: each node's line is written before the lines of its children.
    ''' </summary>
    Private Sub CS_Treeview_WriteNode(ByVal nodes As TreeNodeCollection, ByVal writer As StreamWriter, ByVal indentLevel As Integer)
        For Each node As TreeNode In nodes
            writer.WriteLine(New String(" "c, indentLevel * 4) & node.Text)
            If node.Nodes.Count > 0 Then
                CS_Treeview_WriteNode(node.Nodes, writer, indentLevel + 1)
            End If
        Next
    End Sub
End Module

End Namespace
