' Holds the shared edition name shown in the about dialog.
Namespace PrintTB

Public Class AppValue
#Region "Application Value"
    Public Shared EditionName As String = "Standard Edition"
#End Region

End Class

End Namespace 'PrintTB
