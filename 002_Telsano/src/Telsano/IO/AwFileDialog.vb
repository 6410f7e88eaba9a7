' Shared helper functions show the WinForms open and save file dialogs and return the chosen path
' or paths. Each pair has an ownerless overload that passes Nothing as the owner to the full
' version. Every call builds its own dialog and copies in only the arguments that are not empty,
' with an all-files filter as the fallback. It then shows the dialog modally, reads the selection
' only when the result is OK, and disposes the dialog. The helpers keep no state between calls.
Imports System.Windows.Forms


Namespace Telsano.IO
Public Class AwFileDialog
    Public Shared Function GetOpenFileName(ByVal title As String, _
            ByVal initialDirectory As String, ByVal filter As String) As String
        Return GetOpenFileName(Nothing, title, initialDirectory, filter)
    End Function   'GetOpenFileName

    Public Shared Function GetOpenFileName( _
            ByVal owner As System.Windows.Forms.IWin32Window, _
            ByVal title As String, ByVal initialDirectory As String, _
            ByVal filter As String) As String

        ' The result stays "" when the user cancels or closes the dialog, so callers test for an
        ' empty string rather than Nothing.
        Dim str As String = ""
        Dim openFileDialog1 As New OpenFileDialog()

        ' VB string equality treats Nothing as equal to "", so a Nothing argument skips the
        ' assignment and the dialog keeps its default, just as an empty one does.
        If Not (title = "") Then
            openFileDialog1.Title = title
        End If
        If Not (initialDirectory = "") Then
            openFileDialog1.InitialDirectory = initialDirectory
        End If
        If Not (filter = "") Then
            openFileDialog1.Filter = filter
        Else
            ' The filter text is a series of description|pattern pairs; this fallback is a single
            ' pair that lists every file.
            openFileDialog1.Filter = _
                "All files (*.*)|*.*"
        End If

        Dim dr As DialogResult
        ' Giving an owner makes the dialog modal to that window; otherwise the parameterless
        ' ShowDialog is used.
        If Not (owner Is Nothing) Then
            dr = openFileDialog1.ShowDialog(owner)
        Else
            dr = openFileDialog1.ShowDialog()
        End If

        If dr = System.Windows.Forms.DialogResult.OK Then
            str = openFileDialog1.FileName
        End If

        openFileDialog1.Dispose()
        Return str
    End Function   'GetOpenFileName


    Public Shared Function GetOpenFileNames( _
            ByVal title As String, _
            ByVal initialDirectory As String, _
            ByVal filter As String) As String()
        Return GetOpenFileNames(Nothing, title, initialDirectory, filter)
    End Function  'GetOpenFileNames

    Public Shared Function GetOpenFileNames( _
            ByVal owner As System.Windows.Forms.IWin32Window, _
            ByVal title As String, ByVal initialDirectory As String, _
            ByVal filter As String) As String()

        Dim openFileDialog1 As New OpenFileDialog()
        ' This stays Nothing on cancel or when showing the dialog throws, so callers must check
        ' for Nothing, not for an empty array.
        Dim fileNames() As String = Nothing

        If Not (title = "") Then
            openFileDialog1.Title = title
        End If
        If Not (initialDirectory = "") Then
            openFileDialog1.InitialDirectory = initialDirectory
        End If
        If Not (filter = "") Then
            openFileDialog1.Filter = filter
        Else
            openFileDialog1.Filter = "All files (*.*)|*.*"
        End If
        ' With Multiselect on, FileNames can hold several full paths, for example two selected
        ' files give a two-element array.
        openFileDialog1.Multiselect = True

        Try
            Dim dr As DialogResult

            If Not (owner Is Nothing) Then
                dr = openFileDialog1.ShowDialog(owner)
            Else
                dr = openFileDialog1.ShowDialog()
            End If

            If dr = System.Windows.Forms.DialogResult.OK Then
                fileNames = openFileDialog1.FileNames()
            End If
        Catch ex As Exception
            ' The exception is shown to the user in a message box instead of being rethrown;
            ' execution then continues to Dispose and returns Nothing.
            Dim s As String = ex.Message + "    "
            MessageBox.Show(s, "Confirmation", _
                MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        openFileDialog1.Dispose()
        Return fileNames
    End Function  'GetOpenFileNames


    Public Shared Function GetSaveFileName(ByVal title As String, _
            ByVal initialDirectory As String, _
            ByVal fileName As String, _
            ByVal filter As String) As String
        Return GetSaveFileName(Nothing, title, initialDirectory, _
                               fileName, filter)
    End Function   'GetSaveFileName

    Public Shared Function GetSaveFileName( _
            ByVal owner As System.Windows.Forms.IWin32Window, _
            ByVal title As String, ByVal initialDirectory As String, _
            ByVal fileName As String, _
            ByVal filter As String) As String

        Dim str As String = ""
        Dim saveFileDialog1 As New SaveFileDialog()

        If Not (title = "") Then
            saveFileDialog1.Title = title
        End If
        If Not (initialDirectory = "") Then
            saveFileDialog1.InitialDirectory = initialDirectory
        End If
        ' A non-empty fileName pre-fills the name box, so the user can accept a suggested name.
        If Not (fileName = "") Then
            saveFileDialog1.FileName = fileName
        End If
        If Not (filter = "") Then
            saveFileDialog1.Filter = filter
        Else
            saveFileDialog1.Filter = _
                "All files (*.*)|*.*"
        End If

        Dim dr As DialogResult
        If Not (owner Is Nothing) Then
            dr = saveFileDialog1.ShowDialog(owner)
        Else
            dr = saveFileDialog1.ShowDialog()
        End If

        If dr = System.Windows.Forms.DialogResult.OK Then
            str = saveFileDialog1.FileName
        End If

        saveFileDialog1.Dispose()
        Return str
    End Function   'GetSaveFileName
    ''' <summary>
    ''' The private constructor stops instances from being created, so the class is used only
    ''' through its shared functions.
    ''' </summary>
    Private Sub New()
    End Sub

End Class
End Namespace
