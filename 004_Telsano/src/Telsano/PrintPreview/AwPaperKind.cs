/*
 * Enumerates paper kinds: A3–A6, B3–B6, Letter, Legal, Postcard and Custom.
 */
namespace Telsano.PrintPreview
{
	public enum AwPaperKind
	{
		A3,
		A4,
		A5,
		A6,
		B3,
		B4,
		B5,
		B6,
		Letter,
		Legal,
		Postcard,
		Custom
	}
}
