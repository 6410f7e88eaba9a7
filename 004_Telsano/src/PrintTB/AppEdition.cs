/*
 * Defines string constants naming the Light, Standard and Professional editions.
 */
namespace PrintTB
{
	public struct AppEdition
	{
		public const string LightEdition = "Light Edition";
		public const string StandardEdition = "Standard Edition";
		public const string ProfessionalEdition = "Professional Edition";
	}
}
