' Converts an HTML string to an RTF file by saving it as a temporary HTML file and running Pandoc
' as a hidden process. Missing paths default to fixed names under
' mdlAllgemein.CommonAppDataFolder. The function runs in order: delete old output, check for the
' executable, write the input, run Pandoc, then check the result. The return value is an empty
' string on success; otherwise it is the error text, which in most cases is also written to
' mdlAllgemein.Protokoll. The RTF stays at RTFDatei for the caller to read.
Option Explicit On
Option Infer On
Option Strict Off

Namespace BPCOMCheck

Module MdlPandocConvert

    ' - Eingabe EIN HTML Text der in die RTF Datei gewandelt werden soll
    ' - Feste Datei Namen für html Text und rtf Text
    ' - Das Pandoc EXE im Programmdatenverzeichnis
    '   Feste Datei-Names RTFTEMP.RTF und HTMLTEXT.HTML
    Public Function Pandoc_HTML2RTF(ByVal HTMLQuellText As String,
                                    Optional ByVal HTMLDatei As String = "",
                                    Optional ByVal RTFDatei As String = "",
                                    Optional ByVal PandocPfad As String = "") As String
        Dim Befehlszeile As String
        Dim tmpMeldung As String

        If RTFDatei = "" Then
            RTFDatei = mdlAllgemein.CommonAppDataFolder & "\RTFTEMP.RTF"
        End If
        If HTMLDatei = "" Then
            HTMLDatei = mdlAllgemein.CommonAppDataFolder & "\HTMLTEXT.HTML"
        End If
        If PandocPfad = "" Then
            PandocPfad = mdlAllgemein.CommonAppDataFolder & "\Pandoc\Pandoc.exe"
        End If

        ' A leftover RTF is removed first, so the final existence check can only succeed with a
        ' file this run produced.
        If System.IO.File.Exists(RTFDatei) Then
            Try
                System.IO.File.Delete(RTFDatei)
            Catch ex As System.Exception
                tmpMeldung =
                "Pandoc_HTML2RTF: Ein Fehler (1) ist aufgetreten beim Versuch die temporäre RTF Datei: " & RTFDatei & " zu löschen: " & vbCrLf &
                ex.Message

                If Not IsNothing(mdlAllgemein.Protokoll) Then mdlAllgemein.Protokoll.WriteErrorEntry(tmpMeldung)
                Return tmpMeldung
            End Try
        End If
        If System.IO.File.Exists(HTMLDatei) Then
            Try
                System.IO.File.Delete(HTMLDatei)
            Catch ex As System.Exception
                tmpMeldung =
                "Pandoc_HTML2RTF: Ein Fehler (1) ist aufgetreten beim Versuch die temporäre HTML Datei: " & HTMLDatei & " zu löschen: " & vbCrLf &
                ex.Message

                If Not IsNothing(mdlAllgemein.Protokoll) Then mdlAllgemein.Protokoll.WriteErrorEntry(tmpMeldung)
                Return tmpMeldung
            End Try
        End If

        ' This is checked before any input is written, so a missing executable leaves no new HTML
        ' file behind.
        If Not System.IO.File.Exists(PandocPfad) Then
            tmpMeldung = "Pandoc_HTML2RT: Die Pandoc EXE Datei kann nicht gefunden werden: " & PandocPfad
            If Not IsNothing(mdlAllgemein.Protokoll) Then mdlAllgemein.Protokoll.WriteErrorEntry(tmpMeldung)
            Return tmpMeldung
        End If

        Try
            ' False overwrites rather than appends.
            My.Computer.FileSystem.WriteAllText(HTMLDatei, HTMLQuellText, False)
        Catch ex As System.Exception
            tmpMeldung =
            "Pandoc_HTML2RTF: Beim Versuch den übergebenen HTML Code als Datei zu speichern ist ein Fehler aufgetreten: " & ex.Message

            If Not IsNothing(mdlAllgemein.Protokoll) Then mdlAllgemein.Protokoll.WriteErrorEntry(tmpMeldung)
            Return tmpMeldung
        End Try

        ' pandoc Shell ausführen - um HTML in RTF umzuwandeln
        ' ""d:\simplehtml.html"" -f html -t rtf -s -o ""d:\simplertf""
        Befehlszeile = Chr(34) & PandocPfad & Chr(34) & " " & Chr(34) & HTMLDatei & Chr(34) & " -f html -t rtf -s -o " & Chr(34) & RTFDatei & Chr(34)

        Dim ProzessID As Integer
        Try
            ' Shell waits at most 5000 ms and returns 0 only when Pandoc has finished by then.
            ProzessID = Shell(Befehlszeile, AppWinStyle.Hide, True, 5000)
        Catch ex As System.Exception
            tmpMeldung =
            "Pandoc_HTML2RTF: Beim Ausführen des Pandoc Umwandeln-Befehls ist ein Fehler aufgetreten: " & ex.Message
            Return tmpMeldung
        End Try

        If ProzessID <> 0 Then
            ' Still running: it is ended, so that it cannot write RTFDatei later.
            Try
                ' A failure here, for example because the process has already exited, is ignored
                ' and the timeout message is still returned.
                Process.GetProcessById(ProzessID).Kill()
            Catch ex As System.Exception
            End Try
            tmpMeldung = "Pandoc_HTML2RTF: Pandoc ist nach 5 Sekunden nicht fertig geworden und wurde beendet."
            If Not IsNothing(mdlAllgemein.Protokoll) Then mdlAllgemein.Protokoll.WriteErrorEntry(tmpMeldung)
            Return tmpMeldung
        End If
        ' Pandoc can end within the time limit and still write nothing, for example when the
        ' conversion fails.
        If Not System.IO.File.Exists(RTFDatei) Then
            tmpMeldung = "Pandoc_HTML2RTF: Pandoc hat die RTF Datei nicht erstellt: " & RTFDatei
            If Not IsNothing(mdlAllgemein.Protokoll) Then mdlAllgemein.Protokoll.WriteErrorEntry(tmpMeldung)
            Return tmpMeldung
        End If

        Pandoc_HTML2RTF = ""
    End Function

End Module
End Namespace
