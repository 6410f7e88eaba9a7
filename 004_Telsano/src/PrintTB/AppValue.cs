namespace PrintTB
{
	/// <summary>
	/// Summary description for AppValue.
	/// </summary>
	public class AppValue
	{
		/// <summary>
		/// Light Edition / Standard Edition / Professional Edition
		/// </summary>
		static public string EditionName = AppEdition.StandardEdition;

		public AppValue()
		{
		}

	}
}
