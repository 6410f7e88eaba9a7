Imports System.Windows.Forms

Namespace Telsano.IO
''' <summary>
''' Shared helpers that configure, show and dispose a standard open or save dialog, and return the
''' chosen path or paths without exposing the dialog object.
''' </summary>
Public Class AwFileDialog

    ''' <summary>
    ''' Passes Nothing as the owner, so the full overload shows the dialog without a parent window.
    ''' </summary>
    Public Shared Function GetOpenFileName( _
        ByVal title As String, _
        ByVal initialDirectory As String, _
        ByVal filter As String _
        ) As String

        Return GetOpenFileName(Nothing, title, initialDirectory, filter)

    End Function

    Public Shared Function GetOpenFileName( _
        ByVal owner As IWin32Window, _
        ByVal title As String, _
        ByVal initialDirectory As String, _
        ByVal filter As String _
        ) As String

        Dim result As System.Windows.Forms.DialogResult
        Dim dlgFile As New System.Windows.Forms.OpenFileDialog()
        Dim strFileName As String = ""

        ' VB string equality treats Nothing the same as "", so a title of Nothing or "" leaves the
        ' dialog's default title in place; the same holds for the other text arguments below.
        If Not title = "" Then
            dlgFile.Title = title
        End If

        If Not initialDirectory = "" Then
            dlgFile.InitialDirectory = initialDirectory
        End If

        ' An empty or Nothing filter falls back to a single "All files" entry, so the dialog
        ' always has a filter.
        If Not filter = "" Then
            dlgFile.Filter = filter
        Else
            dlgFile.Filter = "All files (*.*)|*.*"
        End If

        ' With an owner, the dialog is shown modal to that window; otherwise it is shown without a
        ' parent.
        If Not owner Is Nothing Then
            result = dlgFile.ShowDialog(owner)
        Else
            result = dlgFile.ShowDialog()
        End If

        ' Cancel or any result other than OK leaves the empty string, so callers detect
        ' cancellation by testing for "".
        If result = DialogResult.OK Then
            strFileName = dlgFile.FileName
        End If

        dlgFile.Dispose()
        Return strFileName

    End Function

    Public Shared Function GetOpenFileNames( _
        ByVal title As String, _
        ByVal initialDirectory As String, _
        ByVal filter As String _
        ) As String()

        Return GetOpenFileNames(Nothing, title, initialDirectory, filter)

    End Function

    Public Shared Function GetOpenFileNames( _
        ByVal owner As IWin32Window, _
        ByVal title As String, _
        ByVal initialDirectory As String, _
        ByVal filter As String _
        ) As String()

        Dim result As System.Windows.Forms.DialogResult
        Dim dlgFile As New System.Windows.Forms.OpenFileDialog()
        ' Unlike the single-file version, this stays Nothing on cancel or error rather than
        ' becoming an empty array.
        Dim strFileNames As String() = Nothing

        If Not title = "" Then
            dlgFile.Title = title
        End If

        If Not initialDirectory = "" Then
            dlgFile.InitialDirectory = initialDirectory
        End If

        If Not filter = "" Then
            dlgFile.Filter = filter
        Else
            dlgFile.Filter = "All files (*.*)|*.*"
        End If

        ' Multiselect makes FileNames hold every selected path, in the order the dialog reports
        ' them.
        dlgFile.Multiselect = True

        Try
            If Not owner Is Nothing Then
                result = dlgFile.ShowDialog(owner)
            Else
                result = dlgFile.ShowDialog()
            End If

            If result = DialogResult.OK Then
                strFileNames = dlgFile.FileNames
            End If

        Catch e As System.Exception
            ' Any exception raised while showing the dialog is reported in an information box
            ' titled "Confirmation" and then swallowed, so the caller receives Nothing, exactly as
            ' for a cancel.
            Dim msg As String
            msg = e.Message + "    "
            MessageBox.Show(msg, "Confirmation", _
              MessageBoxButtons.OK, _
              MessageBoxIcon.Information)

        End Try

        dlgFile.Dispose()
        Return strFileNames

    End Function

    Public Shared Function GetSaveFileName( _
        ByVal title As String, _
        ByVal initialDirectory As String, _
        ByVal fileName As String, _
        ByVal filter As String _
        ) As String

        Return GetSaveFileName(Nothing, title, initialDirectory, fileName, filter)

    End Function

    Public Shared Function GetSaveFileName( _
        ByVal owner As IWin32Window, _
        ByVal title As String, _
        ByVal initialDirectory As String, _
        ByVal fileName As String, _
        ByVal filter As String _
        ) As String

        Dim result As System.Windows.Forms.DialogResult
        Dim dlgFile As New System.Windows.Forms.SaveFileDialog()
        Dim strFileName As String = ""

        If Not title = "" Then
            dlgFile.Title = title
        End If

        If Not initialDirectory = "" Then
            dlgFile.InitialDirectory = initialDirectory
        End If

        ' A non-empty name is pre-filled in the dialog's file name box.
        If Not fileName = "" Then
            dlgFile.FileName = fileName
        End If

        If Not filter = "" Then
            dlgFile.Filter = filter
        Else
            dlgFile.Filter = "All files (*.*)|*.*"
        End If

        If Not owner Is Nothing Then
            result = dlgFile.ShowDialog(owner)
        Else
            result = dlgFile.ShowDialog()
        End If

        ' Only OK yields a path; on cancel the result is "".
        If result = DialogResult.OK Then
            strFileName = dlgFile.FileName
        End If

        dlgFile.Dispose()
        Return strFileName

    End Function

    ''' <summary>
    ''' The private constructor prevents instances, so the class is used only through its shared
    ''' functions.
    ''' </summary>
    Private Sub New()
    End Sub

End Class

End Namespace
