' Main window of a diagnostic tool for the BpNT COM interface: it restores and saves the firm
' name, user name and client between runs, runs a step-by-step connection test and opens the
' follow-up tool forms. The check button handler builds a German report string stage by stage and
' copies it into txtBPPruefung after each stage, so partial progress stays visible when a later
' stage fails. Every failure jumps to one shared exit block that releases the COM object, colours
' the report pink and copies it to the clipboard. Within that handler, only a full pass re-enables
' the tool buttons that open the other forms. The service and process helpers at the end feed the
' first stages of the test.
Imports System.Text
Imports BpNT
Imports System.ServiceProcess
Imports System.Windows.Forms

Namespace BPCOMCheck
''' <summary>
''' This is the main form. It collects the firm name, client, user name and password, runs the COM
''' test and opens the further tools. Everything except the password is kept under
''' HKCU\Software\Allerex\BPCOMCheck.
''' </summary>
Public Class FrmHauptform
    ''' <summary>
    ''' Saves only fields that are not blank after trimming, so clearing a field keeps its
    ''' previously stored value; the password is never written. The COM object is then released and
    ''' the splash form closed.
    ''' </summary>
    Private Sub FrmHauptform_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Not txtBPFirmenname.Text.Trim = "" Then
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Allerex\BPCOMCheck\", "BPFIRMENNAME", txtBPFirmenname.Text)
        End If

        If Not txtBPAnmeldename.Text.Trim = "" Then
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Allerex\BPCOMCheck\", "BPANMELDENAME", txtBPAnmeldename.Text)
        End If

        If Not txtBPMandant.Text.Trim = "" Then
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Allerex\BPCOMCheck\", "BPMANDANT", txtBPMandant.Text)
        End If
        BPAPP_ComObject_loeschen()
        FrmSplashscreen.Close()
    End Sub

    ''' <summary>
    ''' Makes sure the settings key exists, then fills the three text fields from it, using an empty
    ''' default for any value not yet stored.
    ''' </summary>
    Private Sub FrmHauptform_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim SchluesselVorhanden As Boolean = False
        Try
            If My.Computer.Registry.CurrentUser.OpenSubKey("Software\Allerex\BPCOMCheck") IsNot Nothing Then
                SchluesselVorhanden = True
            End If
        Finally
            My.Computer.Registry.CurrentUser.Close()
        End Try

        If SchluesselVorhanden = False Then
            My.Computer.Registry.CurrentUser.CreateSubKey("Software\Allerex\BPCOMCheck")
        End If

        txtBPFirmenname.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Allerex\BPCOMCheck\", "BPFIRMENNAME", "")
        txtBPAnmeldename.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Allerex\BPCOMCheck\", "BPANMELDENAME", "")
        txtBPMandant.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Allerex\BPCOMCheck\", "BPMANDANT", "")
        ' Collapses the selection so the restored firm name is not shown highlighted.
        txtBPFirmenname.SelectionStart = 0
        txtBPFirmenname.SelectionLength = 0
        Dim BackColors As New MyBackGroundColors()
        BackColors.DoSet(Me)
        ' Every session starts with Protokollfunktion switched off.
        Protokollfunktion = False
    End Sub

    ''' <summary>
    ''' Runs the connection test as a chain of stages; each stage appends its result line to
    ''' AbschnText. A hard failure jumps to ExitSub, and a full pass leaves through the Exit Sub
    ''' near the end, so exactly one of the two endings runs.
    ''' </summary>
    Private Sub CmdPrüfen_Click(sender As Object, e As EventArgs) Handles cmdprüfen.Click
        Dim AbschnText As String = ""
        Dim SchluesselGefunden As Boolean = False
        Dim checkfehler2 As Boolean = False
        RTFHilfe.Visible = False
        ' The tool buttons stay disabled until this run passes every stage; they are re-enabled
        ' only on the success path.
        cmdTabellenundFelder.Enabled = False
        cmdSpeedtest.Enabled = False
        cmdAuslesen.Enabled = False
        CmdHtml2RTFConvert.Enabled = False
        CmdSonderfunktion.Enabled = False
        CmdAdrUmsMail.Visible = False
        Cursor.Current = Cursors.WaitCursor
        ' Unlike FormClosing, this stores the fields even when they are empty, overwriting any
        ' saved value.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Allerex\BPCOMCheck\", "BPFIRMENNAME", txtBPFirmenname.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Allerex\BPCOMCheck\", "BPANMELDENAME", txtBPAnmeldename.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Allerex\BPCOMCheck\", "BPMANDANT", txtBPMandant.Text)
        ' Both the existence and the running state of the DCOM launch service are hard
        ' preconditions; either miss ends the test before anything else is checked.
        If ServiceExists("DCOMLAUNCH") Then
            AbschnText = "* Dienst 'DCOM-Server-Prozessstart' existiert."
            txtBPPruefung.Text = AbschnText
            txtBPPruefung.BackColor = Color.LightGreen
        Else
            AbschnText = "der Dienst 'DCOM-Server-Prozessstart' existiert nicht" & vbNewLine
            AbschnText = AbschnText & "die COM Verbindung kann nicht funktionieren - keine weitere Prüfung."
            GoTo ExitSub
        End If
        If ServiceRunning("DCOMLAUNCH") Then
            AbschnText = AbschnText & vbNewLine & "* Dienst 'DCOM-Server-Prozessstart' ist gestartet."
            txtBPPruefung.Text = AbschnText
            txtBPPruefung.BackColor = Color.LightGreen
        Else
            AbschnText = AbschnText & vbNewLine & "* der Dienst 'DCOM-Server-Prozessstart' ist nicht gestartet" & vbNewLine
            AbschnText = AbschnText & "  die COM Verbindung kann nicht funktionieren - keine weitere Prüfung."
            GoTo ExitSub
        End If

        ' The server service and the two process checks below only add report lines; every outcome
        ' continues to the registry checks.
        If ServiceExists("BueroPlusServer") Then
            AbschnText = AbschnText & vbNewLine & "* Dienst 'Büro+ Server' existiert."

            If ServiceRunning("BueroPlusServer") Then
                AbschnText = AbschnText & vbNewLine & "* Dienst 'Büro+ Server' läuft hier auf diesem Rechner."
            Else
                AbschnText = AbschnText & vbNewLine & "* Dienst 'Büro+ Server' ist auf diesem Rechner nicht gestartet."
            End If
        Else
            AbschnText = AbschnText & vbNewLine & "* Dienst 'Büro+ Server' wurde auf diesem Rechner nicht gefunden."
        End If
        txtBPPruefung.Text = AbschnText
        ' ProzessGestartet compares process names, which carry no file extension, ignoring case.
        If ProzessGestartet("BPSERVER") Then
            AbschnText = AbschnText & vbNewLine & "* büro+ Server läuft als Prozess auf diesem Rechner."
        Else
            AbschnText = AbschnText & vbNewLine & "* büro+ Server läuft nicht als Prozess auf diesem Rechner."
        End If

        txtBPPruefung.Text = AbschnText
        If ProzessGestartet("BPNEXT") Then
            AbschnText = AbschnText & vbNewLine & "* büro+ als Anwendung läuft aktuell auf diesem Rechner."
        Else
            AbschnText = AbschnText & vbNewLine & "* büro+ als Anwendung ist aktuell nicht gestartet."
        End If
        txtBPPruefung.Text = AbschnText

        ' The three registry checks form a chain: each one runs only when the previous key was
        ' found. A miss writes the missing key path and falls through the closing End Ifs into
        ' ExitSub.
        SchluesselGefunden = False
        ' Each opened key is closed again in the Finally of its check.
        Dim Schluessel As Microsoft.Win32.RegistryKey = Nothing

        'Windows Registry Abfrage erfogt über: My.Computer.Registry.ClassesRoot
        Try
            Schluessel = My.Computer.Registry.ClassesRoot.OpenSubKey("BpNT.Application")
            If Schluessel IsNot Nothing Then
                SchluesselGefunden = True
            End If
        Catch ex As Exception
            ' An exception while opening the key, such as denied access, is treated the same as a
            ' missing key.
            SchluesselGefunden = False
        Finally
            If Schluessel IsNot Nothing Then Schluessel.Close()
        End Try

        If SchluesselGefunden Then
            AbschnText = AbschnText & vbNewLine & "* Windows Registry CLSID für COM Anwendung vorhanden. (ClassesRoot)"
        Else
            AbschnText = AbschnText & vbNewLine & "* Windows Registry CLSID für COM Anwendung NICHT vorhanden."
            AbschnText = AbschnText & vbNewLine & "  HKEY_CLASSES_ROOT\BpNT.Application"
            AbschnText = AbschnText & vbNewLine & "  weitere Prüfungen nicht möglich. Büro+ neu installieren!"
        End If
        txtBPPruefung.Text = AbschnText

        If SchluesselGefunden Then
            'Windows Registry Abfrage erfogt über: My.Computer.Registry.LocalMachine
            SchluesselGefunden = False
            Try
                Schluessel = My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Classes\BpNT.Application\Clsid")
                If Schluessel IsNot Nothing Then
                    SchluesselGefunden = True
                End If
            Catch ex As Exception
                SchluesselGefunden = False
            Finally
                If Schluessel IsNot Nothing Then Schluessel.Close()
            End Try

            If SchluesselGefunden Then
                AbschnText = AbschnText & vbNewLine & "* Windows Registry CLSID für COM Anwendung vorhanden. (HKEY_LOCAL_MACHINE)"
            Else
                AbschnText = AbschnText & vbNewLine & "* Windows Registry CLSID für COM Anwendung NICHT vorhanden."
                AbschnText = AbschnText & vbNewLine & "  SOFTWARE\Classes\BpNT.Application\Clsid"
                AbschnText = AbschnText & vbNewLine & "  weitere Prüfungen nicht möglich. Büro+ neu installieren!"

            End If
            txtBPPruefung.Text = AbschnText
            If SchluesselGefunden Then
                SchluesselGefunden = False
                Try
                    Schluessel = My.Computer.Registry.ClassesRoot.OpenSubKey("TypeLib\{C74FB8F0-A6EF-11D2-B95E-004005232B30}\1.0\0\win32")
                    If Schluessel IsNot Nothing Then
                        SchluesselGefunden = True
                    End If
                Catch ex As Exception
                    SchluesselGefunden = False
                Finally
                    If Schluessel IsNot Nothing Then Schluessel.Close()
                End Try

                If SchluesselGefunden Then
                    AbschnText = AbschnText & vbNewLine & "* Windows Registry CLSID für COM Anwendung vorhanden. (TypeLib)"
                Else
                    AbschnText = AbschnText & vbNewLine & "* Windows Registry CLSID für COM Anwendung NICHT vorhanden."
                    AbschnText = AbschnText & vbNewLine & "  HKEY_CLASSES_ROOT\TypeLib\{C74FB8F0-A6EF-11D2-B95E-004005232B30}\1.0\0\win32"
                    AbschnText = AbschnText & vbNewLine & "  weitere Prüfungen nicht möglich. Büro+ neu installieren!"

                End If
                txtBPPruefung.Text = AbschnText

                If SchluesselGefunden Then
                    ' BPVersion_Registry runs before BPProgrammversion and the two number fields
                    ' are printed and compared.
                    BPVersion_Registry()
                    AbschnText = AbschnText & vbNewLine & "* Programmversion: " & BPProgrammversion
                    ' Printed as main number and build joined by a dot; for example, main number
                    ' 18 and build 4123 give "18.4123".
                    AbschnText = AbschnText & vbNewLine & "  Build: " & BPProgrammversionHauptnummer.ToString & "." & BPProgrammversionBuildNummer.ToString
                    txtBPPruefung.Text = AbschnText

                    AbschnText = AbschnText & vbNewLine & "* Datenpfad für COM Anwendung:" & vbNewLine
                    ' Reads the default (unnamed) value of the type library key, falling back to
                    ' an empty string when it is absent.
                    AbschnText = AbschnText & "  " & My.Computer.Registry.GetValue("HKEY_CLASSES_ROOT\TypeLib\{C74FB8F0-A6EF-11D2-B95E-004005232B30}\1.0\0\win32", "", "") & vbNewLine
                    AbschnText = AbschnText & "  (HKEY_CLASSES_ROOT\TypeLib\{C74FB8F0-A6EF-11D2-B95E-004005232B30}\1.0\0\win32)"
                    txtBPPruefung.Text = AbschnText

                    Try
                        ' Builds below BPMindestversion end the test. An exception from the comparison is only
                        ' reported, and the checks go on.
                        If BPProgrammversionBuildNummer < BPMindestversion Then
                            AbschnText = AbschnText & vbNewLine & "Die gefundene Version von büro+ ist für den Test mit dieser Software zu alt. Es wird mind. Version " & BPMindestversion.ToString() & " benötigt."
                            txtBPPruefung.Text = AbschnText
                            GoTo ExitSub
                        End If
                    Catch ex As Exception
                        AbschnText = AbschnText & vbNewLine & "Es gab den Fehler: " & ex.Message & " beim Versuch die Programmversion vom büro+ zu erkennen."
                        txtBPPruefung.Text = AbschnText
                    End Try
                    Try
                        ' Creating ApplicationClass is the first real COM call; failure here means
                        ' the interface cannot be started, so the test stops.
                        BPapp = New ApplicationClass()
                        AbschnText = AbschnText & vbNewLine & "* Die COM Schnittstelle konnte korrekt geöffnet werden."
                        txtBPPruefung.Text = AbschnText
                    Catch ex As Exception
                        AbschnText = AbschnText & vbNewLine & "* Die COM Schnittstelle scheint nicht richtig installiert zu sein - kein Fortsetzen möglich."
                        txtBPPruefung.Text = AbschnText
                        GoTo ExitSub
                    End Try
                    Try
                        ' A False result and an exception both end the test, each with its own
                        ' report line.
                        If BPgetKundendaten() = False Then
                            AbschnText = AbschnText & vbNewLine & "* Fehler beim Versuch die Kundendaten aus büro+ auszulesen - es kann nicht fortgesetzt werden."
                            txtBPPruefung.Text = AbschnText
                            GoTo ExitSub
                        End If
                    Catch ex As Exception
                        AbschnText = AbschnText & vbNewLine & "Es gab einen Fehler: " & ex.Message & " beim Versuch die Kundendaten aus büro+ auszulesen - es kann nicht fortgesetzt werden."
                        txtBPPruefung.Text = AbschnText
                        GoTo ExitSub
                    End Try
                    AbschnText = AbschnText & vbNewLine & "* ausgelesene Kundendaten: " & vbNewLine
                    ' Each field is read in its own Try, so a failure on the firm name still lets
                    ' the customer number and postal code be reported.
                    Try
                        AbschnText = AbschnText & "  Firmenname: " & BPKundendaten.Firmenname.ToString & vbNewLine
                    Catch ex As Exception
                        AbschnText = AbschnText & "  Firmenname: <konnte nicht ausgelesen werden>" & ex.Message & vbNewLine
                    End Try
                    Try
                        AbschnText = AbschnText & "  Kundennummer / PLZ: " & BPKundendaten.Kundennummer.ToString & " / " & BPKundendaten.Postleitzahl.ToString
                    Catch ex As Exception
                        AbschnText = AbschnText & "  Kundennummer / PLZ: <konnte nicht ausgelesen werden> " & ex.Message
                    End Try
                    txtBPPruefung.Text = AbschnText

                    Try
                        ' The object used for the interface test is released before a fresh one is
                        ' created for the login; the empty Catch keeps a failed release from
                        ' stopping the test.
                        BPAPP_ComObject_loeschen()
                    Catch ex As Exception
                    End Try

                    BPapp = New ApplicationClass()
                    checkfehler2 = False
                    Try
                        ' Logs in with the firm name, an empty second argument, the user name and
                        ' the password. The password is passed only here and in the retry below,
                        ' and is never saved.
                        BPapp.Init(txtBPFirmenname.Text, "", txtBPAnmeldename.Text, txtBPKennwort.Text)
                    Catch ex As Exception
                        AbschnText = AbschnText & vbNewLine & "* Die Anmeldung ist ungültig - Fehlermeldung" & vbNewLine
                        AbschnText = AbschnText & "  " & ex.Message
                        AbschnText = AbschnText & vbNewLine & "Prinzipiell sollte es funktionieren, wenn gültige Zugangsdaten hinterlegt werden und büro+ korrekt aktiviert ist."
                        checkfehler2 = True
                    End Try
                    If checkfehler2 Then
                        ' On a failed first login the user chooses: No ends the test, Yes retries
                        ' with alternative access data.
                        If MessageBox.Show("Mit den obigen Zugangsdaten hat der Zugriff nicht funktioniert - soll mit alternativen Zugangsdaten versucht werden die COM Anwendung zu starten?", "Neuer Versuch?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, 0, False) = Windows.Forms.DialogResult.No Then
                            GoTo ExitSub
                        End If
                        checkfehler2 = False
                        Try
                            ' The retry replaces the firm name and second argument with fixed
                            ' values but keeps the entered user name and password; a second
                            ' failure ends the test.
                            BPapp.Init("Blue:solution", "XXXXX-XXXXX-XXXXX-XXXXX-XXXXX-XXXXX", txtBPAnmeldename.Text, txtBPKennwort.Text)
                        Catch ex As Exception
                            AbschnText = AbschnText & vbNewLine & "* Auch die zweite Anmeldung hat nicht funktioniert" & vbNewLine
                            AbschnText = AbschnText & "  " & ex.Message
                            AbschnText = AbschnText & vbNewLine & "Prinzipiell sollte es funktionieren, wenn gültige Zugangsdaten hinterlegt werden."
                            checkfehler2 = True
                            GoTo ExitSub

                        End Try
                    End If
                    ' Reached when either the first login or the retry succeeded.
                    AbschnText = AbschnText & vbNewLine & "* Die Anmeldung an büro+ mit den Benutzerdaten hat funktioniert."
                    txtBPPruefung.Text = AbschnText
                    Try
                        ' Selects the entered client; failure ends the test with the error
                        ' message.
                        BPapp.SelectMand(txtBPMandant.Text)
                    Catch ex As Exception
                        AbschnText = AbschnText & vbNewLine & "* Die Anmeldung an den Mandanten ist ungültig." & vbNewLine
                        AbschnText = AbschnText & "  " & ex.Message
                        GoTo ExitSub
                    End Try
                    AbschnText = AbschnText & vbNewLine & "* Die Anmeldung an den Mandanten hat funktioniert."
                    txtBPPruefung.Text = AbschnText
                    Try
                        ' Opening a data set on the "Artikel" table proves real data access after
                        ' login and client selection.
                        BPDataset = BPapp.DataSetInfos("Artikel").CreateDataSet()
                    Catch ex As Exception
                        AbschnText = AbschnText & vbNewLine & "* Fehler beim Versuch auf die Artikel-Tabelle zuzugreifen." & vbNewLine
                        AbschnText = AbschnText & "  " & ex.Message
                        GoTo ExitSub
                    End Try
                    Try
                        ' A failure to read RecordCount is ignored, so the test still counts as
                        ' passed once the data set was created.
                        AbschnText = AbschnText & vbNewLine & "* Zugriff auf Artikeltabelle vorhanden (" & BPDataset.RecordCount.ToString & " Artikeldatensätze gefunden)"
                    Catch ex As Exception

                    End Try

                    AbschnText = AbschnText & vbNewLine & "***   Alle Prüfungen beendet   ***"
                    txtBPPruefung.Text = AbschnText
                    ' The extra mail tool button appears only when the firm name contains a
                    ' particular substring, compared in lower case.
                    If txtBPFirmenname.Text.ToLower.Contains("allerex") Then
                        CmdAdrUmsMail.Visible = True
                    Else
                        CmdAdrUmsMail.Visible = False
                    End If

                    ' The cursor is reset here because the Exit Sub below skips the reset in the
                    ' ExitSub block.
                    Cursor.Current = Cursors.Default

                    ' The finished report is copied to the clipboard on success as well as on
                    ' failure.
                    My.Computer.Clipboard.SetText(txtBPPruefung.Text)
                    cmdTabellenundFelder.Enabled = True
                    cmdSpeedtest.Enabled = True
                    cmdAuslesen.Enabled = True
                    CmdHtml2RTFConvert.Enabled = True
                    CmdSonderfunktion.Enabled = True
                    Exit Sub

                End If
            End If
        End If
' Shared failure ending: releases the COM object, shows the report so far on a pink background and
' copies it to the clipboard; the tool buttons stay disabled.
ExitSub:
        BPAPP_ComObject_loeschen()

        Cursor.Current = Cursors.Default
        txtBPPruefung.Text = AbschnText
        txtBPPruefung.BackColor = Color.LightPink
        My.Computer.Clipboard.SetText(txtBPPruefung.Text)
    End Sub

    ''' <summary>
    ''' Returns True only when the service status is Running; any exception while reading the
    ''' status, including one for an unknown service name, gives False.
    ''' </summary>
    Public Function ServiceRunning(ByVal Dienst As String) As Boolean
        Dim sc As ServiceController = New ServiceController(Dienst)
        Try
            ServiceRunning = (sc.Status = ServiceControllerStatus.Running)
        Catch ex As Exception
            ServiceRunning = False
        End Try
        sc.Close()
    End Function
    ''' <summary>
    ''' Existence is judged by whether reading the status succeeds: a name the service controller
    ''' cannot find makes Status throw, which gives False, while any readable status, running or
    ''' not, gives True.
    ''' </summary>
    Public Function ServiceExists(ByVal Dienst As String) As Boolean
        Dim sc As ServiceController = New ServiceController(Dienst)
        Try
            ServiceExists = (sc.Status = ServiceControllerStatus.Running)
            ServiceExists = True
        Catch ex As Exception
            ServiceExists = False

        End Try

        sc.Close()
    End Function
    ''' <summary>
    ''' Scans all current processes and stops at the first whose name matches Dienst ignoring case;
    ''' for example "bpserver" matches a process named "BPSERVER". With no match it stays False.
    ''' </summary>
    Public Function ProzessGestartet(ByVal Dienst As String) As Boolean
        ProzessGestartet = False
        For Each prozess As Process In System.Diagnostics.Process.GetProcesses()
            If prozess.ProcessName.ToUpper = Dienst.ToUpper Then
                ProzessGestartet = True
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' The main form is hidden, not closed, so its fields and test result remain when it is shown
    ''' again.
    ''' </summary>
    Private Sub CmdTabellenundFelder_Click(sender As Object, e As EventArgs) Handles cmdTabellenundFelder.Click
        FrmTabellenundFelder.Show()
        Me.Hide()
        FrmTabellenundFelder.BringToFront()
    End Sub

    ''' <summary>
    ''' Reuses the splash form as an info window, with the OK button enabled and an empty caption.
    ''' </summary>
    Private Sub CmdInfo_Click(sender As Object, e As EventArgs) Handles cmdInfo.Click
        FrmSplashscreen.Show()
        FrmSplashscreen.cmdOK.Enabled = True
        FrmSplashscreen.cmdOK.Text = "OK"
        FrmSplashscreen.Text = ""

    End Sub

    ''' <summary>
    ''' Lays a rich text help panel over the report box and fills it with RTF describing the four
    ''' input fields.
    ''' </summary>
    Private Sub CmdHilfe_Click(sender As Object, e As EventArgs) Handles cmdHilfe.Click
        Dim sbAbschnitttext As New StringBuilder()
        ' The panel is inset inside the report box by 20 pixels left and right and 10 pixels top
        ' and bottom; for example, a box at Left 10 and Width 400 gives a panel at Left 30 and
        ' Width 360.
        RTFHilfe.Left = txtBPPruefung.Left + 20
        RTFHilfe.Width = txtBPPruefung.Width - 40
        RTFHilfe.Top = txtBPPruefung.Top + 10
        RTFHilfe.Height = txtBPPruefung.Height - 20
        RTFHilfe.Text = ""
        RTFHilfe.Multiline = True
        ' \b and \b0 switch bold on and off around each field name, and \par ends a line.
        sbAbschnitttext.Append("{\rtf1\ansi ")
        sbAbschnitttext.Append("\b Firmenname\b0 ")
        sbAbschnitttext.Append(" im büro+: Menüpunkt Datei --> Hilfe --> Support & Hotline\par ")
        sbAbschnitttext.Append("     'Ihre Kundendaten bei Microtech' --> Der angezeigte Firmenname\par")
        sbAbschnitttext.Append("\b Mandant\b0 ")
        sbAbschnitttext.Append(" Der Mandant an den Sie sich anmelden wollen.\par")
        sbAbschnitttext.Append("\b Anmeldename\b0 ")
        sbAbschnitttext.Append(" ein gültiger Benutzername, der Administrator-Rechte im büro+ hat\par")
        sbAbschnitttext.Append("\b Kennwort\b0 ")
        sbAbschnitttext.Append(" das Kennwort des entsprechendenBenutzers\par\par")
        sbAbschnitttext.Append("\b Bitte beachten Sie die Groß- und Kleinschreibung - die ist für ALLE Werte notwendig.\b0 \par\par\par")
        sbAbschnitttext.Append(" Mausklick im grünen Feld schließt die Hilfe")
        ' Shown before the text is set: Mono's RichTextBox throws while it lays out this text on
        ' becoming visible.
        RTFHilfe.Visible = True
        RTFHilfe.Rtf = sbAbschnitttext.ToString
    End Sub

    ''' <summary>
    ''' A click on the help panel hides it, matching the last line of the help text.
    ''' </summary>
    Private Sub RTFHilfe_Click(sender As Object, e As EventArgs) Handles RTFHilfe.Click
        RTFHilfe.Visible = False
    End Sub

    ''' <summary>
    ''' Focusing any of the four input fields also hides the help panel, so it never covers the form
    ''' while data is entered.
    ''' </summary>
    Private Sub TxtBPFirmenname_GotFocus(sender As Object, e As EventArgs) Handles txtBPFirmenname.GotFocus
        RTFHilfe.Visible = False
    End Sub

    Private Sub TxtBPAnmeldename_GotFocus(sender As Object, e As EventArgs) Handles txtBPAnmeldename.GotFocus
        RTFHilfe.Visible = False
    End Sub

    Private Sub TxtBPKennwort_GotFocus(sender As Object, e As EventArgs) Handles txtBPKennwort.GotFocus
        RTFHilfe.Visible = False
    End Sub

    Private Sub TxtBPMandant_GotFocus(sender As Object, e As EventArgs) Handles txtBPMandant.GotFocus
        RTFHilfe.Visible = False
    End Sub

    Private Sub CmdSpeedtest_Click(sender As Object, e As EventArgs) Handles cmdSpeedtest.Click
        FrmBPSpeedtest.Show()
        Me.Hide()
        FrmBPSpeedtest.BringToFront()
    End Sub

    ''' <summary>
    ''' Fetches the customer data and puts its firm name into the firm name field; if the fetch
    ''' fails, only the cursor is restored and the field is left unchanged.
    ''' </summary>
    Private Sub CmdFirmendaten_Click(sender As Object, e As EventArgs) Handles cmdFirmendaten.Click
        Me.Cursor = Cursors.WaitCursor
        If Not BPgetKundendaten() Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' The field is enabled only while its text is set and is left disabled afterwards, so the
        ' fetched name cannot be edited. StringNOTDBNull receives an empty fallback.
        txtBPFirmenname.Enabled = True
        txtBPFirmenname.Text = StringNOTDBNull(BPKundendaten.Firmenname, "")
        txtBPFirmenname.Enabled = False
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub CmdAuslesen_Click(sender As Object, e As EventArgs) Handles cmdAuslesen.Click
        FrmBPAuslesen.Show()
        Me.Hide()
        FrmBPAuslesen.BringToFront()
    End Sub
    Private Sub CmdHtml2RTFConvert_Click(sender As Object, e As EventArgs) Handles CmdHtml2RTFConvert.Click
        FrmHTML2RTFConvert.Show()
        Me.Hide()
        FrmHTML2RTFConvert.BringToFront()
    End Sub
    Private Sub CmdAdrUmsMail_Click(sender As Object, e As EventArgs) Handles CmdAdrUmsMail.Click
        FrmAdressenUmsatzMail.Show()
        Me.Hide()
        FrmAdressenUmsatzMail.BringToFront()
    End Sub

    Private Sub CmdSonderfunktion_Click(sender As Object, e As EventArgs) Handles CmdSonderfunktion.Click
        ' InputBox returns an empty string on Cancel, so Cancel and empty input both do nothing.
        ' The keyword is compared after trimming and upper-casing, so " varianten " also opens the
        ' form. A blank input of spaces only is not empty and gets the not-recognised message.
        Dim Funktionsname As String = InputBox("Bitte geben Sie den Funktionsnamen ein.", "Funktion =?")
        If Funktionsname.ToUpper.Trim = "VARIANTEN" Then
            FrmChangeVariantenNr.Show()
            Me.Hide()
            FrmChangeVariantenNr.BringToFront()
        ElseIf Funktionsname = "" Then

        Else
            MessageBox.Show("Das eingegebene Schlüsselwort wurde leider nicht erkannt.")

        End If
    End Sub
End Class
End Namespace
