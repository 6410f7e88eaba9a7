Namespace Telsano.PrintPreview

    ''' <summary>
    ''' Represents delegate of CurrentPageChanged.
    ''' </summary>
    ''' <param name="sender">An object that raised this event.</param>
    ''' <param name="e">Data of event.</param>
    Public Delegate Sub AwCurrentPageChangedEventHandler( _
        ByVal sender As Object, ByVal e As AwGraphicsEventArgs)

End Namespace
