' Holds a shared, reassignable edition name string for the PrintTB namespace.
Namespace PrintTB
    Public Class AppValue
        Public Shared EditionName As String = "Standard Edition"
    End Class
End Namespace
