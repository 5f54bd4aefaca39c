Imports System.Runtime.InteropServices

Namespace BPCOMCheck
''' <summary>
''' The start of the program, and the types and settings that the rest of mdlAllgemein uses.
''' </summary>
Partial Module mdlAllgemein

    ''' <summary>
    ''' Sets the program's folder under the common application data folder and starts a new log
    ''' file in its Protokoll folder, the one that Protokollordneröffnen shows.
    ''' </summary>
    Public Sub Programmstart()
        CommonAppDataFolder = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "BPCOMCheck")
        Dim Protokollordner As String = CommonAppDataFolder & "\Protokoll"
        IO.Directory.CreateDirectory(Protokollordner)
        Protokoll = New Protokolldatei(IO.Path.Combine(Protokollordner, "BPCOMCheck_" & Now.ToString("yyyyMMdd_HHmmss") & ".log"))
    End Sub

    ''' <summary>
    ''' Mail settings for WriteErrorEntry. Mails go out only while EmailNotice_Hard_Error is set,
    ''' and nothing sets it by default.
    ''' </summary>
    Public Class SMTPParameter
        Public EmailNotice_Hard_Error As Boolean = False
        Public EmailNotice_10Plus As Boolean = False
        Public Mailto As String = ""
        Public Mailfrom As String = ""
        Public SMTPServer As String = ""
        Public Prio As Integer = 1
        Public AuthUser As String = ""
        Public AuthPassword As String = ""
        Public SMTPPort As Integer = 25
        Public EnableSSL As Boolean = False
    End Class
    Public SMTPProtokollParameter As New SMTPParameter

    ''' <summary>
    ''' The buffer that NetRemoteTOD fills (Win32 TIME_OF_DAY_INFO).
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Public Structure TIME_OF_DAY_INFO
        Public tod_elapsedt As Integer
        Public tod_msecs As Integer
        Public tod_hours As Integer
        Public tod_mins As Integer
        Public tod_secs As Integer
        Public tod_hunds As Integer
        Public tod_timezone As Integer
        Public tod_tinterval As Integer
        Public tod_day As Integer
        Public tod_month As Integer
        Public tod_year As Integer
        Public tod_weekday As Integer
    End Structure

    ''' <summary>
    ''' The program's background colour, set on a form when it loads.
    ''' </summary>
    Public Class MyBackGroundColors
        Public Sub DoSet(ByVal frm As Form)
            frm.BackColor = Color.LightSteelBlue
        End Sub
    End Class

    ''' <summary>
    ''' What a background worker reports with ReportProgress: a message, a progress step or an
    ''' error.
    ''' </summary>
    Public Enum BGWProgressArt
        MELDUNG
        FORTSCHRITTSANZEIGE
        FEHLER
    End Enum

    Public Structure BGWProgress
        Public Art As BGWProgressArt
        Public Meldung As String
        Public Counter As Integer
        Public Rekordanzahl As Integer
    End Structure

End Module
End Namespace
