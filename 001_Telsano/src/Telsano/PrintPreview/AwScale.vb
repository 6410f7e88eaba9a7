Namespace Telsano.PrintPreview

    ''' <summary>
    ''' Indicates scale.
    ''' </summary>
    Public Enum AwScale
        ''' <summary>
        ''' Values follow declaration order: Millimeter is 0, Pixel is 2.
        ''' </summary>
        Millimeter
        Inch
        Pixel
    End Enum

End Namespace
