/*
 * Enumerates the measurement units: millimeters, inches and pixels.
 */
namespace Telsano.PrintPreview
{
	public enum AwScale
	{
		Millimeter,
		Inch,
		Pixel
	}
}
