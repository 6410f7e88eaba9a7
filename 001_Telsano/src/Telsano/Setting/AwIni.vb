' Reads and writes string values in an INI file through the Windows profile-string functions. The
' path is fixed when an instance is made, and every call goes straight to that file with no
' caching.
Imports System
Imports System.Text
Imports System.Runtime.InteropServices

Namespace Telsano.Setting

    Public Class AwIni

#Region " Member - API "
        <DllImport("kernel32.dll", CharSet:=CharSet.Ansi)> _
        Private Shared Function GetPrivateProfileString(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        End Function

        <DllImport("kernel32.dll", CharSet:=CharSet.Ansi)> _
        Private Shared Function WritePrivateProfileString(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
        End Function
#End Region

#Region " Member - Variable "
        Private _fileName As String

#End Region


        Public Sub New(ByVal fileName As String)
            ' setting file name
            _fileName = fileName
        End Sub

        Public Sub New()
            ' setting file name
            _fileName = Application.StartupPath + "\" + Application.ProductName + ".ini"
        End Sub

        ' Get Value
        Public Function GetValue(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
            Dim retValue As New StringBuilder(256)

            ' The buffer holds 256 characters, so longer values come back truncated; a missing
            ' file, section or key yields defaultValue.
            GetPrivateProfileString(section, key, defaultValue, retValue, 256, _fileName)

            Return retValue.ToString()
        End Function

        ' Set Value
        Public Sub WriteValue(ByVal section As String, ByVal key As String, ByVal value As String)

            ' Nothing also compares equal to "" here, so a null value takes this branch and never
            ' reaches Trim.
            If value = "" Then
                WritePrivateProfileString(section, key, "", _fileName)
            Else
                ' Surrounding spaces are dropped before writing, so "  a b " is stored as "a b".
                value = value.Trim
                WritePrivateProfileString(section, key, value, _fileName)
            End If

        End Sub

    End Class

End Namespace
