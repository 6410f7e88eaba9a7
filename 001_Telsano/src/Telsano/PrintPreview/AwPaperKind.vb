Namespace Telsano.PrintPreview

    ''' <summary>
    ''' Specifies the standard paper size.
    ''' </summary>
    Public Enum AwPaperKind
        ''' <summary>
        ''' The named sizes take 0 through 10 in order; Custom is 11.
        ''' </summary>
        A3
        A4
        A5
        A6
        B3
        B4
        B5
        B6
        Letter
        Legal
        Postcard
        Custom
    End Enum
End Namespace
