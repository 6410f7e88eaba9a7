namespace Telsano.PrintPreview
{
	/// <summary>
	/// Alternative type to Size that uses float instead of int.
	/// </summary>
	public class AwPaperSizeF
	{
		/// <summary>
		/// It initializes new instance of AwPaperSizeF class
		/// </summary>
		/// <param name="width">width</param>
		/// <param name="height">height</param>
		public AwPaperSizeF(float width, float height)
		{
			this._width = width;
			this._height = height;
		}

		/// <summary>
		/// Duplicates the value of the specified instance of AwPaperSizeF class.
		/// </summary>
	    /// <param name="paperSizeF">paperSizeF</param>
		/// <returns>Instance of AwPaperSizeF class</returns>
		public static AwPaperSizeF op_Implicit(AwPaperSizeF paperSizeF)
		{
			AwPaperSizeF size = new AwPaperSizeF(0f, 0f);
			size._width = paperSizeF.Width;
			size._height = paperSizeF.Height;

			return size;
		}

		private float _width;
		/// <summary>
		/// Gets/Sets the width value
		/// </summary>
		public float Width
		{
			get
			{
				return _width;
			}
			set
			{
				_width = value;
			}
		}

		private float _height;
		/// <summary>
		/// Gets/Sets the height value
		/// </summary>
		public float Height
		{
			get
			{
				return _height;
			}
			set
			{
				_height = value;
			}
		}
	}
}
