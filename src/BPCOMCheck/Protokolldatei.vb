' Keeps one log file open for the run and writes timestamped lines filtered by a numeric level
' against the global Protokoll_Protokollierstufe. Each line is skipped if it equals the previous
' one, which WriteEntry and WriteEntryProcedure track in the shared global
' Protokoll_LetzterEintrag. WriteErrorEntry bypasses both checks and can also mail the error,
' numbering mails with SMTPProtokollParameter_EmailNoticeCounter. With an empty path, or after
' Close, nothing more reaches the file.
Imports System.IO

Namespace BPCOMCheck
Public Class Protokolldatei

    Private ReadOnly ProtokollFilestream As IO.FileStream
    Private ReadOnly ProtokollStreamWriter As IO.StreamWriter
    Public Sub New(ByVal Pfad As String)

        ' An empty path leaves both streams Nothing, which the writer methods check for.
        If Not Pfad = "" Then
            Try
                ' Deleting any earlier log gives each run a fresh file. If the delete fails, End
                ' stops the whole process after the message box.
                If IO.File.Exists(Pfad) Then IO.File.Delete(Pfad)
            Catch ex As Exception
                MsgBox("Die Protokolldatei ist durch ein anderes Programm gesperrt und kann nicht überschrieben werden. Das Programm wird beendet.", MsgBoxStyle.Critical, "Protokolldatei kann nicht erstellt werden.")
                End
            End Try

            ' Error mails are switched off whenever a log file is opened.
            SMTPProtokollParameter.EmailNotice_Hard_Error = False

            ' FileShare.Read lets other programs read the log while it is open, and AutoFlush puts
            ' each line on disk at once.
            ProtokollFilestream = New FileStream(Pfad, FileMode.OpenOrCreate, FileAccess.Write, FileShare.Read)
            ProtokollStreamWriter = New StreamWriter(ProtokollFilestream)
            ProtokollStreamWriter.AutoFlush = True

            Protokoll_AktuellerProtokollDateiname = Pfad

        End If
    End Sub

    Public Sub WriteEntry(ByVal message As String, Optional ByVal Protokollstufe As Integer = 999)

        If Not Protokollfunktion Then Exit Sub

        ' A closed StreamWriter reports Nothing as BaseStream, so this also stops writes after
        ' Close.
        If IsNothing(ProtokollStreamWriter) OrElse IsNothing(ProtokollStreamWriter.BaseStream) Then Exit Sub

        'Protokollstufe = 999, wenn keine Protokollstufe übergeben wurde, weil die Protokollkiste nicht befüllt wurde.
        If Not (Protokollstufe = 999 Or Protokollstufe = 987) AndAlso (Protokollstufe = 0 OrElse Protokollstufe > Protokoll_Protokollierstufe) Then Exit Sub

        ' Continuation lines are indented by 22 spaces.
        message = message.Replace(vbNewLine, vbNewLine & Space(22))

        Dim Logeintrag As String

        ' Level 987 is written without a timestamp.
        If Protokollstufe = 987 Then
            Logeintrag = message

        Else
            Logeintrag = Now.ToString & " - " & message
        End If

        ' Because the timestamp is part of the entry, only repeats with identical timestamp text
        ' are dropped.
        If Not Protokoll_LetzterEintrag = Logeintrag Then

            Try
                Protokoll_LetzterEintrag = Logeintrag
                ProtokollStreamWriter.WriteLine(Logeintrag)
            Catch ex As Exception

            End Try

        End If

    End Sub
    Public Sub WriteEntryProcedure(ByVal message As String, Optional ByVal Protokollstufe As Integer = 999)

        If Not Protokollfunktion Then Exit Sub

        If IsNothing(ProtokollStreamWriter) OrElse IsNothing(ProtokollStreamWriter.BaseStream) Then Exit Sub

        If IsDBNull(message) OrElse IsNothing(message) Then
            message = ""
        End If

        'Protokollstufe = 999, wenn keine Protokollstufe übergeben wurde, weil die Protokollkiste nicht befüllt wurde.
        If Not Protokollstufe = 999 AndAlso (Protokollstufe = 0 OrElse Protokollstufe > Protokoll_Protokollierstufe) Then Exit Sub

        message = message.Replace(vbNewLine, vbNewLine & Space(22))

        Try
            ' If the caller lookup fails, the message is written without that prefix.
            message = GetCallingProcedure() & ":" & message
        Catch ex As Exception

        End Try

        Dim Logeintrag As String = Now.ToString & " - " & message

        If Not Protokoll_LetzterEintrag = Logeintrag Then
            Try
                Protokoll_LetzterEintrag = Logeintrag
                ProtokollStreamWriter.WriteLine(Logeintrag)

            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Written regardless of level and never deduplicated. The mail is sent even when
    ''' Protokollfunktion is off or the log was built without a file.
    ''' </summary>
    Public Sub WriteErrorEntry(ByVal message As String)

        ' Only a closed log stops this method. With no writer at all it still reaches the mail
        ' step.
        If Not IsNothing(ProtokollStreamWriter) AndAlso IsNothing(ProtokollStreamWriter.BaseStream) Then Exit Sub

        message = message.Replace(vbNewLine, vbNewLine & Space(22))
        message = Now.ToString & " - !!! AUSNAHMEFEHLER - " & GetCallingProcedure() & ":" & message

        If Protokollfunktion AndAlso Not IsNothing(ProtokollStreamWriter) Then

            Try
                ProtokollStreamWriter.WriteLine(message)
            Catch ex As Exception

            End Try

        End If

        'E-Mail Versand
        If Not IsNothing(SMTPProtokollParameter) AndAlso SMTPProtokollParameter.EmailNotice_Hard_Error Then

            SMTPProtokollParameter_EmailNoticeCounter += 1      'Pro Ausführungszyklus 1 Mail, max. 10 Mails.

            Dim mailtext As String = message
            Dim emailversand As String

            If SMTPProtokollParameter.EmailNotice_10Plus Then
                'Ab der 11. Mail nicht mehr abbrechen
                emailversand = SendSMTPeMail(SMTPProtokollParameter.Mailto, SMTPProtokollParameter.Mailfrom, SMTPProtokollParameter_EmailNoticeCounter.ToString & ". Ausnahmefehler im " & Reflection.Assembly.GetExecutingAssembly.GetName.Name, mailtext, SMTPProtokollParameter.SMTPServer, SMTPProtokollParameter.Prio, Nothing, SMTPProtokollParameter.AuthUser, SMTPProtokollParameter.AuthPassword, SMTPProtokollParameter.SMTPPort, "", SMTPProtokollParameter.EnableSSL)
            Else
                ' Errors 1 to 9 are mailed, and the 10th is mailed with a closing note. From the
                ' 11th on no mail is sent, and the success text is assigned so nothing is logged
                ' below.
                Select Case SMTPProtokollParameter_EmailNoticeCounter
                    Case Is < 10
                        emailversand = SendSMTPeMail(SMTPProtokollParameter.Mailto, SMTPProtokollParameter.Mailfrom, SMTPProtokollParameter_EmailNoticeCounter.ToString & ". Ausnahmefehler im " & Reflection.Assembly.GetExecutingAssembly.GetName.Name, mailtext, SMTPProtokollParameter.SMTPServer, SMTPProtokollParameter.Prio, Nothing, SMTPProtokollParameter.AuthUser, SMTPProtokollParameter.AuthPassword, SMTPProtokollParameter.SMTPPort, "", SMTPProtokollParameter.EnableSSL)

                    Case 10
                        mailtext &= vbNewLine & vbNewLine & "Es wurden nun 10 Mails bzgl. Ausnahmefehler verschickt - es werden bis zum Neustart der Anwendung keine weiteren Mails verschickt - im Protokoll werden die Fehler aber wie gewohnt protokolliert."
                        emailversand = SendSMTPeMail(SMTPProtokollParameter.Mailto, SMTPProtokollParameter.Mailfrom, SMTPProtokollParameter_EmailNoticeCounter.ToString & ". Ausnahmefehler im " & Reflection.Assembly.GetExecutingAssembly.GetName.Name, mailtext, SMTPProtokollParameter.SMTPServer, SMTPProtokollParameter.Prio, Nothing, SMTPProtokollParameter.AuthUser, SMTPProtokollParameter.AuthPassword, SMTPProtokollParameter.SMTPPort, "", SMTPProtokollParameter.EnableSSL)

                    Case Else
                        emailversand = "Mail wurde verschickt."
                End Select
            End If

            ' Any other text from SendSMTPeMail counts as failure and is logged at the default
            ' level 999.
            If Not emailversand = "Mail wurde verschickt." AndAlso Not IsNothing(Protokoll) Then
                Protokoll.WriteEntry("Ausnahmefehler - Protokoll Emailversand: " & emailversand)
            End If
        End If

    End Sub

    Public Sub Close()
        ' The writer is closed before its stream so buffered text reaches the file first.
        If Not ProtokollStreamWriter Is Nothing Then ProtokollStreamWriter.Close()
        If Not ProtokollFilestream Is Nothing Then ProtokollFilestream.Close()
    End Sub

End Class
End Namespace
