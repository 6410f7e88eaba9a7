' Groups three edition label strings as shared constants that callers reference by name.
Namespace PrintTB
Public structure AppEdition
	public const LightEdition As String = "Light Edition"
	public const StandardEdition As String = "Standard Edition"
	public const ProfessionalEdition As String = "Professional Edition"
	Private dummy As String
End structure
End Namespace
