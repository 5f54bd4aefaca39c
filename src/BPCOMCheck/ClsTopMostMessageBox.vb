Imports System.Windows.Forms
Namespace BPCOMCheck
Public Class ClsTopMostMessageBox

    ''' <summary>
    ''' Blocks until the box is closed and returns the button the user chose.
    ''' </summary>
    Public Shared Function Show(ByVal message As String, ByVal title As String, ByVal buttons As MessageBoxButtons, ByVal icons As MessageBoxIcon) As DialogResult


        ' Create a host form that is a TopMost window which will be the
        ' parent of the MessageBox.
        Dim topmostForm As New Form()
        ' Make this form 1 x 1 pixels in size and put it outside
        ' the visible screen area
        topmostForm.Size = New System.Drawing.Size(1, 1)

        topmostForm.StartPosition = FormStartPosition.Manual
        Dim rect As Rectangle = SystemInformation.VirtualScreen
        topmostForm.Location = New System.Drawing.Point(rect.Bottom + 10, rect.Right + 10)

        topmostForm.Show()

        ' Make This form the active form and make it TopMost
        topmostForm.Focus()
        topmostForm.BringToFront()
        topmostForm.TopMost = True

        ' Finally show the MessageBox with the form just created 
        ' as its owner
        Dim result As DialogResult = MessageBox.Show(topmostForm, message, title, buttons, icons)

        ' MessageBox is closed so we can get rid of the formjust created.
        Try
            ' A failed Dispose is ignored so the user's choice is still returned.
            topmostForm.Dispose()
        Catch ex As Exception

        End Try

        Return result
    End Function

End Class
End Namespace
