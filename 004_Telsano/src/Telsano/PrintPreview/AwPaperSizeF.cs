/*
 * Holds a paper width and height as floats in a SizeF and keeps the constructor values as
 * defaults. The private ShouldSerialize and Reset methods follow the System.ComponentModel naming
 * pattern. A dimension is serialized when either value differs from its default, and each Reset
 * restores only its own dimension.
 */
using System;
using System.Drawing;
using System.ComponentModel;

namespace Telsano.PrintPreview
{
	/// <summary>
	/// 用紙サイズを構造体で定義したもの。
	/// ユーザーコントロールなどで SizeF型の値を指定するさいに、float値で指定できるスタイルにした。
	/// </summary>
	[Serializable()]
	public class AwPaperSizeF
	{
		private float _defaultWidth;
		private float _defaultHeight;
		private SizeF _sizeF = new SizeF(0, 0);

		public AwPaperSizeF(float width, float height)
		{
			_sizeF.Width = width;
			_sizeF.Height = height;
			_defaultWidth = width;
			_defaultHeight = height;
		}

		[RefreshProperties(RefreshProperties.Repaint)]
		public float Width
		{
			get {return _sizeF.Width;}
			set {_sizeF.Width = value;}
		}

		[RefreshProperties(RefreshProperties.Repaint)]
		public float Height
		{
			get {return _sizeF.Height;}
			set {_sizeF.Height = value;}
		}

		private bool ShouldSerializeWidth()
		{
			// Both checks test both dimensions, so changing only Height (for example 210x297 to
			// 210x148) also makes Width serializable.
			if (_sizeF.Width != _defaultWidth || _sizeF.Height != _defaultHeight)
				return true;

			return false;
		}

		private void ResetWidth()
		{
			this._sizeF = new SizeF(this._defaultWidth, this._sizeF.Height);
		}

		private bool ShouldSerializeHeight()
		{
			if (_sizeF.Width != _defaultWidth || _sizeF.Height != _defaultHeight)
				return true;

			return false;
		}

		private void ResetHeight()
		{
			this._sizeF = new SizeF(this._sizeF.Width, this._defaultHeight);
		}
	}
}
