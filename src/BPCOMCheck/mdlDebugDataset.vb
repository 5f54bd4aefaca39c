' Writes one table of a DataSet to the clipboard as tab-separated text for debugging. The first
' line holds column names with their type names, and each following line holds one row.
Option Explicit On
Option Infer Off
Option Strict On

Namespace BPCOMCheck

Module mdlDebugDataset

  ' Exportiert den Inhalt einer Tabelle (ein DataSet)
  ' Ins Clipboard
  Public Sub CopyDSToClipboard(ds As DataSet, Optional sTable As String = "", Optional Anzahl As Integer = 100)
    Dim Text As String = ""
    Dim tTable As DataTable

    Dim row As DataRow
    Dim col As DataColumn

    Dim tmp As String = ""

    ' Begin der Funktion
    Try
      ' An empty table name selects the first table. Otherwise the table is looked up by name, and
      ' an unknown name yields Nothing, which the check below catches. A DataSet with no tables
      ' throws here and the error is shown in a message box.
      If sTable = "" Then
        tTable = ds.Tables(0)
      Else
        tTable = ds.Tables(sTable)
      End If
    Catch ex As Exception
      MessageBox.Show("Fehler: " & ex.Message)
      Exit Sub
    End Try

    If IsNothing(tTable) Then Exit Sub
    ' Tabelle durchgehen
    Dim KopfzeileSchreiben As Boolean = True
    Dim iZahl As Integer = 0
    ' The header is written inside the row loop, so an empty table leaves Text empty.
    For Each row In tTable.Rows
      ' Keys und Spaltentitel
      If KopfzeileSchreiben Then
        For Each col In tTable.Columns
          ' Byte[] columns are skipped in both the header and the rows, so every data cell stays
          ' under its own title.
          If col.DataType.Name <> "Byte[]" Then
            Try
              tmp = col.ColumnName & "(" & col.DataType.Name & ")" & vbTab
            Catch ex As Exception
            End Try
            Text &= tmp
          End If
        Next
        Text &= vbCrLf

        KopfzeileSchreiben = False
      End If

      For Each col In tTable.Columns
        If col.DataType.Name <> "Byte[]" Then
          Try
            tmp = mdlAllgemein.StringNOTDBNull(row(col), "DBNULL") & vbTab
          Catch ex As Exception
          End Try
          Text &= tmp
        End If
      Next
      Text &= vbCrLf
      iZahl += 1
      ' Anzahl 0 means no limit. With the default 100, the loop stops after the 100th row.
      If (Anzahl <> 0) And (iZahl = Anzahl) Then
        Exit For
      End If

    Next

    Try
      My.Computer.Clipboard.SetText(Text)
    Catch ex As Exception
    End Try
  End Sub

End Module
End Namespace
