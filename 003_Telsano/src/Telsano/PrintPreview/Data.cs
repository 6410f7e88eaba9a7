using System;
using System.Runtime.InteropServices;

namespace Telsano.PrintPreview
{
	/// <summary>
	/// Conversion of scale
	/// </summary>
	internal class AwConvertScale
	{
		/// <summary>GetDeviceCapas constant. Pixles/logical inch along width</summary>
		private const int LOGPIXELSX = 88;
		/// <summary>GetDeviceCapas constant. Pixles/logical inch along height</summary>
		private const int LOGPIXELSY = 90;
		/// <summary>constant that expressed one inch in millimeters</summary>
		private const float MMINCH = 25.4f;

		/// <summary>Pixels/logical inch along width</summary>
		private int _pixelX;

		[DllImport("gdi32.dll", EntryPoint="GetDeviceCaps", CharSet=CharSet.Ansi)]
		private static extern int apiGetDeviceCaps(IntPtr hdc, int nIndex);

		[DllImport("user32.dll", EntryPoint="GetDC", CharSet=CharSet.Ansi)]
		private static extern IntPtr apiGetDC(IntPtr hWnd);

		[DllImport("user32.dll", EntryPoint="ReleaseDC", CharSet=CharSet.Ansi)]
		private static extern int apiReleaseDC(IntPtr hWnd, IntPtr hDC);

		/// <summary>
		/// AwConvertScale constructor
		/// </summary>
		public AwConvertScale()
		{
			IntPtr hdc = apiGetDC(IntPtr.Zero);
			_pixelX = apiGetDeviceCaps(hdc, LOGPIXELSX);
			apiReleaseDC(IntPtr.Zero, hdc);
		}

		/// <summary>
		/// Convert Millimeter from specified scale value.
		/// </summary>
		/// <param name="srcScale">specified scale</param>
		/// <param name="srcValue">specified value</param>
		/// <returns>Value in millimer</returns>
		public float ToMillimeter(AwScale srcScale, float srcValue)
		{
			switch(srcScale)
			{
				case AwScale.Inch:
					return srcValue * MMINCH;
				case AwScale.Millimeter:
					return srcValue;
				case AwScale.Pixel:
					return (srcValue / _pixelX) * MMINCH;
				default:
					return srcValue;
			}
		}

		/// <summary>
		/// Convert Inch from specified scale value
		/// </summary>
		/// <param name="srcScale">specified scale</param>
		/// <param name="srcValue">specified value</param>
		/// <returns>Value in inch</returns>
		public float ToInch(AwScale srcScale, float srcValue)
		{
			switch(srcScale)
			{
				case AwScale.Inch:
					return srcValue;
				case AwScale.Millimeter:
					return srcValue / MMINCH;
				case AwScale.Pixel:
					return srcValue / _pixelX;
				default:
					return srcValue;
			}
		}

		/// <summary>
		/// Convert Pixel from specified scale value.
		/// </summary>
		/// <param name="srcScale">specified scale</param>
		/// <param name="srcValue">specified value</param>
		/// <returns>Value in pixel</returns>
		public int ToPixel(AwScale srcScale, float srcValue)
		{
			switch(srcScale)
			{
				case AwScale.Inch:
					return (int)(srcValue * _pixelX);
				case AwScale.Millimeter:
					return (int)(srcValue * (_pixelX / MMINCH));
				case AwScale.Pixel:
					return (int)srcValue;
				default:
					return (int)srcValue;
			}
		}
	}

	/// <summary>
	/// The data of Printer
	/// </summary>
	internal class AwPrinterData
	{
		/// <summary>GetDeviceCapas constant. Pixles/logical inch along width</summary>
		private const int LOGPIXELSX = 88;
		/// <summary>GetDeviceCapas constant. Pixles/logical inch along height</summary>
		private const int LOGPIXELSY = 90;
		/// <summary>GetDeviceCapas constant. Physical Pixels along width</summary>
		private const int PHYSICALWIDTH = 110;
		/// <summary>GetDeviceCapas constant. Physical Pixels along height</summary>
		private const int PHYSICALHEIGHT = 111;
		/// <summary>GetDeviceCapas constant. Physical Width of leftmost edge of imageable area in device units</summary>
		private const int PHYSICALOFFSETX = 112;
		/// <summary>GetDeviceCapas constant. Physical Height of uppermost edge of imageable area in device units</summary>
		private const int PHYSICALOFFSETY = 113;

		/// <summary>Printer Name</summary>
		private string _printerName;

		[DllImport("gdi32.dll", EntryPoint="GetDeviceCaps", CharSet=CharSet.Ansi)]
		private static extern int apiGetDeviceCaps(IntPtr hdc, int nIndex);
		
		[DllImport("gdi32.dll", EntryPoint="CreateDC", CharSet=CharSet.Ansi)]
		private static extern IntPtr apiCreateDC(string lpszDriver, string lpszDevice,
									string lpszOutput, int lpInitData);
		
		[DllImport("gdi32.dll", EntryPoint="DeleteDC", CharSet=CharSet.Ansi)]
		private static extern int apiDeleteDC(IntPtr hdc);

		private enum PrinterDataType
		{
			PageWidth = 0,
			PageHeight = 1,
			PageOffsetX = 2,
			PageOffsetY = 3,
		}

		/// <summary>
		/// AwPrinterData constructor
		/// </summary>
		/// <param name="printerName">Printer Name</param>
		public AwPrinterData(string printerName)
		{
			_printerName = printerName;
		}

		/// <summary>
		/// The width of page of printer value
		/// </summary>
		internal float Width
		{
			get
			{
				return getPrinterData(PrinterDataType.PageWidth);
			}
		}

		/// <summary>
		/// The height of page of printer value
		/// </summary>
		internal float Height
		{
			get
			{
				return getPrinterData(PrinterDataType.PageHeight);
			}
		}

		/// <summary>
		/// The left of printable area of printer value
		/// </summary>
		internal float OffsetX
		{
			get
			{
				return getPrinterData(PrinterDataType.PageOffsetX);
			}
		}

		/// <summary>
		/// The top of printable area of printer value
		/// </summary>
		internal float OffsetY
		{
			get
			{
				return getPrinterData(PrinterDataType.PageOffsetY);
			}
		}

		/// <summary>
		/// Get the printer data according to specified data type.
		/// </summary>
		/// <param name="dataType">specified data type</param>
		/// <returns>The printer data according to specified data type</returns>
		private float getPrinterData(PrinterDataType dataType)
		{
			IntPtr hdc = apiCreateDC("", _printerName, "", 0);

			int pixelX = apiGetDeviceCaps(hdc, LOGPIXELSX);
			int pixelY = apiGetDeviceCaps(hdc, LOGPIXELSY);
			int width = apiGetDeviceCaps(hdc, PHYSICALWIDTH);
			int height = apiGetDeviceCaps(hdc, PHYSICALHEIGHT);
			int offsetX = apiGetDeviceCaps(hdc, PHYSICALOFFSETX);
			int offsetY = apiGetDeviceCaps(hdc, PHYSICALOFFSETY);

			apiDeleteDC(hdc);

			switch(dataType)
			{
				case PrinterDataType.PageWidth:
					return width * (25.4f / pixelX);
				case PrinterDataType.PageHeight:
					return height * (25.4f / pixelY);
				case PrinterDataType.PageOffsetX:
					return offsetX * (25.4f / pixelX);
				case PrinterDataType.PageOffsetY:
					return offsetY * (25.4f / pixelY);
				default:
					return -1;
			}
		}
	}
}
