/*
 * Read-only event data that carries a Graphics surface, a printer flag and a page number. The
 * constructor sets all three fields, and the properties only return them, so the values never
 * change after construction.
 */
using System;
using System.Drawing;

namespace Telsano.PrintPreview
{
	/// <summary>
	/// Summary description for AwGraphicsEventArgs.
	/// </summary>
	public class AwGraphicsEventArgs : EventArgs
	{
		private Graphics _graphics;
		private bool _isPrinter;
		private int _pageNumber;

		public AwGraphicsEventArgs(Graphics graphics, bool isPrinter, int pageNumber)
		{
			_graphics = graphics;
			_isPrinter = isPrinter;
			_pageNumber = pageNumber;
		}

		public Graphics Graphics
		{
			get {return _graphics;}
		}

		public bool IsPrinter
		{
			get {return _isPrinter;}
		}
		
		public int PageNumber
		{
			get {return _pageNumber;}
		}
	}
}
