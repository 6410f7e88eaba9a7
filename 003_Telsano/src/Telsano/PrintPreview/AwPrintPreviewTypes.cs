/*
 * Enumerations and the page-drawing delegate shared by the preview control for paper size, unit
 * conversion and per-page drawing.
 */
using System.Drawing.Imaging;
using System.Windows.Forms;
using System.Drawing.Printing;
using System.Drawing.Drawing2D;

namespace Telsano.PrintPreview
{
	#region Public enumerator定数
	public enum	AwPaperKind
	{
		A3		= 0,
		A4		= 1,
		A5		= 2,
		A6		= 3,
		B3		= 4,
		B4		= 5,
		B5		= 6,
		B6		= 7,
		Letter	= 8,
		Legal	= 9,
		Postcard= 10,
		/// <summary>
		/// Custom keeps the PaperSize values as set; every other kind overwrites them with fixed
		/// millimeter sizes.
		/// </summary>
		Custom	= 11,
	}
	public enum	AwScale
	{
		Millimeter	= 0,
		Inch		= 1,
		Pixel		= 2,
	}
	#endregion
	#region Public delegate
	public delegate void AwCurrentPageChangedEventHandler(object sender, AwGraphicsEventArgs e);	// 現在ページの描画通知イベント委任
	#endregion
}
