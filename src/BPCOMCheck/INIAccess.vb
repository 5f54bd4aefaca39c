' Wraps the Win32 profile-string functions so callers can read, write and delete INI values by
' path, section and key, and can clear a file's read-only attribute. Every INIRead overload
' funnels into the four-argument form, passing Nothing for key or section to get name lists
' instead of single values. INIDelete reuses the write call, with Nothing arguments meaning
' removal.
Imports System.Runtime.InteropServices

Namespace BPCOMCheck
Public Class INIAccess
    ' Deklaration der API-Funktionen
    Private Declare Unicode Function WritePrivateProfileString Lib _
    "kernel32" Alias "WritePrivateProfileStringW" (
    ByVal lpApplicationName As String,
    ByVal lpKeyName As String,
    ByVal lpString As String,
    ByVal lpFileName As String) As Integer

    Private Declare Unicode Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringW" (
    ByVal lpApplicationName As String,
    ByVal lpKeyName As String,
    ByVal lpDefault As String,
    ByVal lpReturnedString As String,
    ByVal nSize As Integer,
    ByVal lpFileName As String) As Integer

    Public Function INIRead(ByVal INIPath As String, ByVal SectionName As String, ByVal KeyName As String, ByVal DefaultValue As String) As String

        ' The API copies at most 1023 characters plus a terminating null into this 1024-character
        ' buffer, so longer values come back truncated.
        Dim Buffer As String = Space(1024)
        Dim ln As Integer

        Try
            ln = GetPrivateProfileString(SectionName, KeyName, DefaultValue, Buffer, Buffer.Length, INIPath)
        Catch ex As System.SystemException
            Console.WriteLine(ex.Message)
        End Try

        ' ln stays 0 when the call threw, so a failure yields an empty string. A stored "abc"
        ' gives ln = 3 and returns "abc".
        If ln > 0 Then
            Return Buffer.Substring(0, ln)
        Else
            Return ""
        End If

    End Function
    Public Function INIRead(ByVal INIPath As String, ByVal SectionName As String, ByVal KeyName As String) As String
        Return INIRead(INIPath, SectionName, KeyName, "")
    End Function
    ''' <summary>
    ''' With a Nothing key the API returns all key names of the section in one string, each ended by
    ''' a null character.
    ''' </summary>
    Public Function INIRead(ByVal INIPath As String, ByVal SectionName As String) As String
        Return INIRead(INIPath, SectionName, Nothing, "")
    End Function
    ''' <summary>
    ''' With a Nothing section the API returns all section names in the same null-separated form.
    ''' </summary>
    Public Function INIRead(ByVal INIPath As String) As String
        Return INIRead(INIPath, Nothing, Nothing, "")
    End Function

    Public Sub INIWrite(ByVal INIPath As String, ByVal SectionName As String, ByVal KeyName As String, ByVal TheValue As String)
        WritePrivateProfileString(SectionName, KeyName, TheValue, INIPath)
    End Sub

    Public Sub INIDelete(ByVal INIPath As String, ByVal SectionName As String, ByVal KeyName As String)
        ' A Nothing value makes the API remove this key.
        WritePrivateProfileString(SectionName, KeyName, Nothing, INIPath)
    End Sub

    Public Sub INIDelete(ByVal INIPath As String, ByVal SectionName As String)
        ' A Nothing key makes the API remove the whole section.
        WritePrivateProfileString(SectionName, Nothing, Nothing, INIPath)
    End Sub

    ''' <summary>
    ''' Returns False when the file is missing or the attribute change throws, and True otherwise,
    ''' including when the file was not read-only.
    ''' </summary>
    Public Function RemoveWriteProtection(ByVal sFile As String) As Boolean
        Dim fi As System.IO.FileInfo
        Dim Erfolg As Boolean


        Erfolg = True

        If Not IO.File.Exists(sFile) Then
            'Keine Datei vorhanden
            Erfolg = False
            Return Erfolg
        End If

        fi = New System.IO.FileInfo(sFile)

        Try
            If (fi.Attributes And IO.FileAttributes.ReadOnly) <> 0 Then
                ' Xor clears the flag only because the check above proved it set.
                fi.Attributes = fi.Attributes Xor IO.FileAttributes.ReadOnly
                If Not IsNothing(Protokoll) Then
                    Protokoll.WriteEntry("Schreibschutz wurde von der Datei: " & sFile & " entfernt.")
                End If
            End If
        Catch ex As Exception
            If Not IsNothing(Protokoll) Then
                Protokoll.WriteEntry("Schreibschutz konnte von der Datei: " & sFile & " nicht entfernt werden.")
            End If
            Erfolg = False
        End Try

        fi = Nothing

        Return Erfolg

    End Function

End Class
End Namespace
