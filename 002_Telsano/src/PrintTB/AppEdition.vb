' Groups the three edition names as string constants on a value type, imported by the main form.
Namespace PrintTB
Public Structure AppEdition
    Private dummy As String
    Public Const LightEdition As String = "Light Edition"
    Public Const StandardEdition As String = "Standard Edition"
    Public Const ProfessionalEdition As String = "Professional Edition"
End Structure

End Namespace
