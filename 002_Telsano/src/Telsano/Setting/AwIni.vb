' Reads and writes string values in an INI file through the Windows profile-string functions,
' addressed by section and key. Each instance is bound to one file path at construction. That path
' is either passed in or built in the executable's folder from the product name.
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports System.Text

Namespace Telsano.Setting
    Public Class AwIni
        <DllImport("kernel32.dll", EntryPoint:="GetPrivateProfileString", CharSet:=CharSet.Ansi)> _
        Private Shared Function apiGetPrivateProfileString( _
                ByVal lpAppName As String, _
                ByVal lpKeyName As String, _
                ByVal lpDefault As String, _
                ByVal lpReturnedString As StringBuilder, _
                ByVal nSize As Integer, _
                ByVal lpFileName As String) As Integer
        End Function

        <DllImport("kernel32.dll", EntryPoint:="WritePrivateProfileString", CharSet:=CharSet.Ansi)> _
        Private Shared Function apiWritePrivateProfileString( _
                ByVal lpAppName As String, _
                ByVal lpKeyName As String, _
                ByVal lpString As String, _
                ByVal lpFileName As String) As Integer
        End Function

        Private _fileName As String

        Public Sub New(ByVal fileName As String)
            _fileName = fileName
        End Sub

        Public Sub New()
            ' Builds the path from the startup folder and product name, so product X started from
            ' C:\App uses C:\App\X.ini.
            _fileName = Application.StartupPath & "\" & Application.ProductName & ".ini"
        End Sub

        Public Function GetValue(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
            ' The buffer holds 256 characters including the terminator, so at most 255 characters
            ' come back. When the key or file is absent, the API copies defaultValue into the
            ' buffer instead.
            Dim lpReturnedString As New StringBuilder(256)
            apiGetPrivateProfileString(section, key, defaultValue, lpReturnedString, 256, _fileName)
            Return lpReturnedString.ToString()
        End Function

        Public Sub WriteValue(ByVal section As String, ByVal key As String, ByVal value As String)
            ' This test is also true for Nothing, so a missing value writes an empty string; the
            ' key stays in the file with no value rather than being deleted.
            If value = "" Then
                apiWritePrivateProfileString(section, key, "", _fileName)
            Else
                ' Trimming happens before writing, so " abc " is stored as "abc", and a string of
                ' only spaces is stored as empty.
                value = value.Trim()
                apiWritePrivateProfileString(section, key, value, _fileName)
            End If
        End Sub
    End Class
End Namespace
