' Gathers facts about the machine from Environment, My.Computer and WMI queries via
' System.Management. SysInfo_in_Protokoll writes them line by line to mdlAllgemein.Protokoll, each
' with the value 999, and pulls drive C data through the helper functions below. Most drive
' helpers fetch the Win32_LogicalDisk object whose DeviceID is the letter plus a colon, then
' return a labelled text. When the lookup fails they return an empty string instead of throwing.
' The physical-disk details come from Win32_DiskDrive, directly or through the partition
' associations.
Option Infer On
Option Strict On

Imports System.Management             ' Um die HDD Seriennummer zu finden


Namespace BPCOMCheck

Module mdlSystemInfo

  ''' <summary>
  ''' DriveInfo accepts "C", "C:" or "C:\". AvailableFreeSpace counts the bytes usable by the
  ''' current user, and an invalid or unready drive throws to the caller.
  ''' </summary>
  Public Function FreeDiskSpace(ByVal LW As String) As ULong
    Dim di As New IO.DriveInfo(LW)
    FreeDiskSpace = CType(di.AvailableFreeSpace, ULong)
  End Function

  ' Gibt die eingebettete Versionsnummer zurück und optional Datum/Uhrzeit
  ' Die eingebettete Version nach buildnummer umstellen
  '   also Projekt>Eigenschaften>Version>Assemblyversion>Tages-/ZeitStempel
  Public Function GetProgrammversion(Optional ByVal MitUhrzeit As Boolean = False) As String
    Dim tmp As String

    ' The date shown is the last-write time of the running executable, formatted dd.MM.yyyy, with
    ' HH:mm:ss appended only when MitUhrzeit is True.
    If MitUhrzeit Then
      tmp = String.Format("V: {0}", My.Application.Info.Version.ToString) & " - " &
                      Format(FileDateTime(Application.ExecutablePath), "dd.MM.yyyy - HH:mm:ss")
    Else
      tmp = String.Format("V: {0}", My.Application.Info.Version.ToString) & " - " &
                      Format(FileDateTime(Application.ExecutablePath), "dd.MM.yyyy")
    End If

    GetProgrammversion = tmp
  End Function

  ' Sammelt die Systeminformationen und gibt sie mit Protokoll.WriteEntry aus
  Public Sub SysInfo_in_Protokoll()
    Dim tmp As String = ""
    Dim HDD As String = ""
    Dim HDDfreierPlatz As String = ""

    ' Each section has its own Try, so one failing query only drops its own entry and the rest are
    ' still written. Every write is skipped when Protokoll is Nothing.
    Try
      ' Betriebsystem Informationen
      If Not IsNothing(mdlAllgemein.Protokoll) Then _
        mdlAllgemein.Protokoll.WriteEntry("SysInfo: Betriebssystem: " & Environment.OSVersion.VersionString & " - " & My.Computer.Info.OSFullName, 999)
      If mdlAllgemein.IsIde() Then
        If Environment.OSVersion.VersionString.Contains("6200") Then
          MessageBox.Show("STOP - Die richtige Version des Betriebssystems kann nicht ausgelesen werden. Schau im Modul mdlSystemInfo ganz oben - da steht was zu tun ist.")
        End If
      End If
    Catch ex As Exception
    End Try

    Try
      ' 32/64 Bit System?
      If Not IsNothing(mdlAllgemein.Protokoll) Then _
        mdlAllgemein.Protokoll.WriteEntry("SysInfo: Plattform: " & GETOSVersion32or64bit(), 999)
    Catch ex As Exception
    End Try

    Try
      ' Welcher PC?
      If Not IsNothing(mdlAllgemein.Protokoll) Then _
        mdlAllgemein.Protokoll.WriteEntry("SysInfo: Rechnername: " & Environment.MachineName, 999)
    Catch ex As Exception
    End Try

    Try
      ' Anzahl CPU Core
      If Not IsNothing(mdlAllgemein.Protokoll) Then _
        mdlAllgemein.Protokoll.WriteEntry("SysInfo: Anzahl Core: " & CStr(Environment.ProcessorCount), 999)
    Catch ex As Exception
    End Try

    Try
      Dim MgmtObjCollection As ManagementObjectCollection

      Dim oPC As Management.ManagementObjectSearcher = New ManagementObjectSearcher("Select * from  Win32_Processor")
      MgmtObjCollection = oPC.Get

      ' Win32_Processor returns one object per processor, so a machine with two sockets writes two
      ' CPU entries. The text "Name - CurrentClockSpeed" is passed through mdlAllgemein.Replacestr
      ' with a double and a single space.
      For Each oReturn As Management.ManagementObject In MgmtObjCollection       ' Jeden PC Prozzi durchgehen
        tmp = String.Format("{0} - {1}", oReturn("Name"), oReturn("CurrentClockSpeed"))
        If Not IsNothing(mdlAllgemein.Protokoll) Then _
          mdlAllgemein.Protokoll.WriteEntry("SysInfo: CPU: " & mdlAllgemein.Replacestr(tmp, "  ", " "), 999)
      Next
    Catch ex As Exception
    End Try

    ' TickCount is in milliseconds. Dividing by 1000 gives a Double, and CLng rounds half to even,
    ' so 90500 ms becomes 90.5 and then 90 seconds before SekundenInZeit formats it.
    Try
      ' Zeit seit letztem Rechnerstart
      ' Number of milliseconds since the system was started.
      ' VB.NET: Environment.TickCount
      ' Ermitteln wie lange der Computer seit dem letzten Start bereits aktiv ist
      If Not IsNothing(mdlAllgemein.Protokoll) Then _
        mdlAllgemein.Protokoll.WriteEntry("SysInfo: Zeit seit letztem Rechnerstart: " & SekundenInZeit(CLng(Environment.TickCount / 1000)), 999)
    Catch ex As Exception
    End Try

    Try
      ' Arbeitsspeicher gesamt
      If Not IsNothing(mdlAllgemein.Protokoll) Then _
        mdlAllgemein.Protokoll.WriteEntry("SysInfo: Arbeitsspeicher gesamt: " & CStr(BytesToMegabytes(My.Computer.Info.TotalPhysicalMemory)) & " MB", 999)
    Catch ex As Exception
    End Try

    Try
      ' Arbeitsspeicher verfügbar 
      If Not IsNothing(mdlAllgemein.Protokoll) Then _
        mdlAllgemein.Protokoll.WriteEntry("SysInfo: Arbeitsspeicher verfügbar: " & CStr(BytesToMegabytes(My.Computer.Info.AvailablePhysicalMemory)) & " MB", 999)
    Catch ex As Exception
    End Try

    ' Both values are ULong bytes and the difference is widened to Double. For example, 8589934592
    ' total minus 4294967296 available gives 4294967296 bytes in use.
    Try
      ' Arbeitsspeicher in Benutzung
      Dim InUse As Double = My.Computer.Info.TotalPhysicalMemory - My.Computer.Info.AvailablePhysicalMemory
      If Not IsNothing(mdlAllgemein.Protokoll) Then _
        mdlAllgemein.Protokoll.WriteEntry("SysInfo: Arbeitsspeicher in Benutzung: " & CStr(BytesToMegabytes(InUse)) & " MB", 999)
    Catch ex As Exception
    End Try

    ' HDD Size vom Laufwerk C
    HDD = GetHDDSize("C")
    ' There is no Try here because both helpers catch their own errors. The entry reads like "HDD
    ' (C:\) Größe: 477GB/HDD (C:\) freier Platz: 120GB", or just "/" when both lookups fail.
    HDDfreierPlatz = GetHDDFreeSpace("C")
    If Not IsNothing(mdlAllgemein.Protokoll) Then _
      mdlAllgemein.Protokoll.WriteEntry(HDD & "/" & HDDfreierPlatz, 999)

    ' HDD Modell 
    HDD = GetHDDModel("C")
    ' GetHDDModel returns one line per physical disk, so this entry can span several lines. It is
    ' skipped when no model was read.
    If HDD <> "" Then
      If Not IsNothing(mdlAllgemein.Protokoll) Then _
        mdlAllgemein.Protokoll.WriteEntry(HDD, 999)
    End If

  End Sub

  ' 32/64 Bit OS ermitteln auch in der ISE anwendbar
  ' System.Management.ManagementScope 
  ' System.Management.ManagementObjectCollection 
  Public Function GETOSVersion32or64bit() As String
    Dim scope As ManagementScope
    Dim query As SelectQuery
    Dim search As ManagementObjectSearcher
    Dim info As ManagementObject
    Dim Properties As PropertyDataCollection
    Dim [Property] As PropertyData

    Try
      ' The scope names the local machine explicitly. AddressWidth on Win32_Processor gives the
      ' width in bits, for example 64, which produces "64 Bit Betriebssystem".
      scope = New ManagementScope("\\" & Environment.MachineName & "\root\cimv2")
      query = New SelectQuery("SELECT * FROM Win32_Processor")  ' AddressWidth in der Win32_Processor Klasse)
      search = New ManagementObjectSearcher(scope, query)
      ' Meldung is cleared here because the loop only appends to it.
      Meldung = ""

      For Each info In search.[Get]()
        Properties = info.Properties
        For Each [Property] In Properties
          Try
            ' Exit For leaves only the property loop; every processor object appends its own line,
            ' and the last line break is removed below.
            If [Property].Name.Contains("AddressWidth") Then
              Meldung += CStr([Property].Value) & " Bit Betriebssystem" & vbCrLf  ' xxx Bit
              Exit For
            End If
          Catch ex As Exception
          End Try
        Next
      Next
    Catch ex2 As Exception
      ' On a query error, any lines gathered so far are replaced by the error text.
      Meldung = "Ein Fehler ist aufgetreten: " & ex2.Message
    End Try

    ' With two processors the result is the same text twice, separated by one line break. The
    ' trailing break is cut here.
    If Right(Meldung, 2) = vbCrLf Then Meldung = Left(Meldung, Len(Meldung) - 2)
    GETOSVersion32or64bit = Meldung
  End Function

' Ermittelt die HDD Seriennummer, nur bei geändertem Inhalt 
' 20.07.2015 Neu: Modell, Hersteller, Größe, freier Platz
Public Function GetHDDSerialNo(Optional ByVal LWBuchstabe As String = "C") As String
  ' Every step is inside the Try and strHDD is only assigned at the end. Any failure, including
  ' one in FestplattenHersteller or a null property, therefore returns an empty string.
  ' VolumeSerialNumber belongs to the volume, not to the physical disk.
  Dim strHDD As String = ""

  Try
    ' Festlegen, welches Laufwerk abgefragt werden soll
    If LWBuchstabe = "" Or LWBuchstabe Is Nothing Then LWBuchstabe = "C"
    Dim oMgmt As New Management.ManagementObject("Win32_LogicalDisk.DeviceID=" & Chr(34) & LWBuchstabe & ":" & Chr(34))

    ' Infos abrufen
    oMgmt.Get()

    ' Hier die Seriennummer auslesen!
    ' Leider muss das Laufwerk angegeben werden. Wenn bei einem Rechner C: die SN 600006 aufweist,
    ' hat ein anderer mit gleicher C-SN oder gleichen SN für C und D eine andere!
    strHDD = "HDD (" & LWBuchstabe & ":\) SerNr: " & oMgmt("VolumeSerialNumber").ToString & " " &
                      "Hersteller: " & FestplattenHersteller(LWBuchstabe) & " " &
                      "Name: " & oMgmt("Name").ToString & " " &
                      "SystemName: " & oMgmt("SystemName").ToString
  Catch ex As Exception
  End Try
  Return strHDD
End Function

' Ermitteln Modellbeschreibung, alle aufgelisteten
Public Function GetHDDModel(Optional ByVal LWBuchstabe As String = "C") As String
    Dim tmp As String = ""
    Dim oMgmt2 As New ManagementObjectSearcher("SELECT * FROM Win32_DiskDrive")   ' Alle Festplatten abfragen
    Dim row As Management.ManagementObject

    Try
      ' If the loop throws midway, the models already gathered are kept.
      For Each row In oMgmt2.Get
        tmp &= "HDD Modell: " & row("Model").ToString & vbCrLf
      Next
    Catch ex As Exception
    End Try

  If tmp.EndsWith(vbCrLf) Then tmp = Left(tmp, tmp.Length - vbCrLf.Length)
    GetHDDModel = tmp
  End Function

  Public Function GetHDDManufacturer(Optional ByVal LWBuchstabe As String = "C") As String
    Dim tmp As String = ""
    If LWBuchstabe = "" Or LWBuchstabe Is Nothing Then LWBuchstabe = "C"
    ' Unlike the other helpers, this lookup and its Get run outside any Try, so a bad drive letter
    ' throws to the caller. The three text parts after it are guarded separately, and a failing
    ' part is simply left out.
    Dim oMgmt As New ManagementObject("Win32_LogicalDisk.DeviceID=" & Chr(34) & LWBuchstabe & ":" & Chr(34))
    oMgmt.Get()

    Try
      tmp = "HDD (" & LWBuchstabe & ":\) Hersteller: " & FestplattenHersteller(LWBuchstabe)
    Catch ex As Exception
    End Try

    Try
      tmp &= " Name: " & oMgmt("Name").ToString
    Catch ex As Exception
    End Try

    Try
      tmp &= " SystemName: " & oMgmt("SystemName").ToString
    Catch ex As Exception
    End Try

  GetHDDManufacturer = tmp
  End Function

  ' Logical disks have no manufacturer: it is read from the physical disk that holds the drive's
  ' partition. Empty when no disk is found.
  Private Function FestplattenHersteller(ByVal LWBuchstabe As String) As String
    ' The lookup goes from the logical disk to its partitions and then to the physical drives
    ' holding them. The first drive found wins, and query errors propagate to the caller.
    Dim Partitionen As New ManagementObjectSearcher("ASSOCIATORS OF {Win32_LogicalDisk.DeviceID='" & LWBuchstabe & ":'} WHERE AssocClass = Win32_LogicalDiskToPartition")
    For Each Partition As ManagementObject In Partitionen.Get()
      Dim Platten As New ManagementObjectSearcher("ASSOCIATORS OF {Win32_DiskPartition.DeviceID='" & Partition("DeviceID").ToString & "'} WHERE AssocClass = Win32_DiskDriveToDiskPartition")
      For Each Platte As ManagementObject In Platten.Get()
        Return Platte("Manufacturer").ToString
      Next
    Next
    Return ""
  End Function

  ' HDD Gesamtgröße
  Public Function GetHDDSize(Optional ByVal LWBuchstabe As String = "C") As String
    Dim tmp As String = ""
    Dim GB As Double

    Try
      If LWBuchstabe = "" Or LWBuchstabe Is Nothing Then LWBuchstabe = "C"
      Dim oMgmt As New ManagementObject("Win32_LogicalDisk.DeviceID=" & Chr(34) & LWBuchstabe & ":" & Chr(34))
      oMgmt.Get()
      ' Size arrives in bytes and is divided by 1024 three times. For example, 512110190592 bytes
      ' is about 476.94 and is rounded to 477, with halves rounded to even.
      GB = CDbl(oMgmt("Size")) / 1024 / 1024 / 1024
      GB = Math.Round(GB)
      tmp = "HDD (" & LWBuchstabe & ":\) Größe: " & GB.ToString & "GB"
    Catch ex As Exception
    End Try

  GetHDDSize = tmp
  End Function

  ' HDD freier Platz
  Public Function GetHDDFreeSpace(Optional ByVal LWBuchstabe As String = "C") As String
    Dim tmp As String = ""
    Dim GB As Double

    Try
      If LWBuchstabe = "" Or LWBuchstabe Is Nothing Then LWBuchstabe = "C"
      Dim oMgmt As New ManagementObject("Win32_LogicalDisk.DeviceID=" & Chr(34) & LWBuchstabe & ":" & Chr(34))
      oMgmt.Get()
      ' WMI FreeSpace is the volume's free space without regard to user quotas, so it can differ
      ' from FreeDiskSpace above.
      GB = CDbl(oMgmt("FreeSpace")) / 1024 / 1024 / 1024
      GB = Math.Round(GB)
      tmp = "HDD (" & LWBuchstabe & ":\) freier Platz: " & GB.ToString & "GB"
    Catch ex As Exception
    End Try

  GetHDDFreeSpace = tmp
  End Function

  ' Beschreibung der HDD
  Public Function GetHDDDescription(Optional ByVal LWBuchstabe As String = "C") As String
    Dim tmp As String = ""

    Try
      If LWBuchstabe = "" Or LWBuchstabe Is Nothing Then LWBuchstabe = "C"
      Dim oMgmt As New ManagementObject("Win32_LogicalDisk.DeviceID=" & Chr(34) & LWBuchstabe & ":" & Chr(34))
      oMgmt.Get()
      tmp = "HDD (" & LWBuchstabe & ":\) Beschreibung: " & oMgmt("Description").ToString
    Catch ex As Exception
    End Try

  GetHDDDescription = tmp
  End Function

  ' Caption der HDD
  Public Function GetHDDCaption(Optional ByVal LWBuchstabe As String = "C") As String
    Dim tmp As String = ""

    Try
      If LWBuchstabe = "" Or LWBuchstabe Is Nothing Then LWBuchstabe = "C"
      Dim oMgmt As New ManagementObject("Win32_LogicalDisk.DeviceID=" & Chr(34) & LWBuchstabe & ":" & Chr(34))
      oMgmt.Get()
      ' For a logical disk the Caption is typically the drive name, such as "C:".
      tmp = "HDD (" & LWBuchstabe & ":\) Beschreibung: " & oMgmt("Caption").ToString
    Catch ex As Exception
    End Try

  GetHDDCaption = tmp
  End Function

  ' HDD Drive Typ
  Public Function GetHDDDriveType(Optional ByVal LWBuchstabe As String = "C") As String

    Dim tmp As String = ""

    Try
      If LWBuchstabe = "" Or LWBuchstabe Is Nothing Then LWBuchstabe = "C"
      Dim oMgmt As New ManagementObject("Win32_LogicalDisk.DeviceID=" & Chr(34) & LWBuchstabe & ":" & Chr(34))
      oMgmt.Get()
      tmp = "HDD (" & LWBuchstabe & ":\) Typ: "
      ' DriveType is a numeric WMI code compared as text. A mapped network share gives "4", which
      ' becomes "Netzlaufwerk", and 0 or any value outside 1 to 6 becomes "unbekannt".
      Select Case oMgmt("DriveType").ToString
        Case "1"
          tmp &= "no root directory"
        Case "2"
          tmp &= "Removable Disk"
        Case "3"
          tmp &= "lokale Festplatte"
        Case "4"
          tmp &= "Netzlaufwerk"
        Case "5"
          tmp &= "CD-ROM"
        Case "6"
          tmp &= "RAM Disk"
        Case Else
          tmp &= "unbekannt"
      End Select
    Catch ex As Exception
    End Try

    GetHDDDriveType = tmp
  End Function

  ' Stand 16.03.2019

End Module
End Namespace
