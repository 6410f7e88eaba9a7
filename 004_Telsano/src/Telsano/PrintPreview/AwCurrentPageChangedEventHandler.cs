/*
 * Declares the handler signature for page-change events carrying AwGraphicsEventArgs.
 */
namespace Telsano.PrintPreview
{
	public delegate void AwCurrentPageChangedEventHandler(object sender, AwGraphicsEventArgs e);
}
