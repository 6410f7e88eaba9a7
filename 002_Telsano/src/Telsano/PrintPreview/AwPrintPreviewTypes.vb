' Declares shared preview types: the delegate that page-change handlers must match, taking a
' sender and AwGraphicsEventArgs, and integer enums for paper size and measurement unit.
Namespace Telsano.PrintPreview

    Public Delegate Sub AwCurrentPageChangedEventHandler(ByVal sender As Object, ByVal e As AwGraphicsEventArgs)

    Public Enum AwPaperKind As Integer
        A3 = 0
        A4 = 1
        A5 = 2
        A6 = 3
        B3 = 4
        B4 = 5
        B5 = 6
        B6 = 7
        Letter = 8
        Legal = 9
        Postcard = 10
        Custom = 11
    End Enum

    Public Enum AwScale As Integer
        Millimeter = 0
        Inch = 1
        Pixel = 2
    End Enum

End Namespace
