' Carries what a page-drawing handler needs: the Graphics to draw on, whether output goes to a
' printer rather than the screen, and the page number. All three are fixed at construction and
' exposed only through read-only properties, so a handler cannot replace them.
Imports System.Drawing

Namespace Telsano.PrintPreview
    Public Class AwGraphicsEventArgs
        Inherits EventArgs

        Private _graphics As Graphics
        Private _isPrinter As Boolean
        Private _pageNumber As Integer


        Public Sub New( _
                ByVal graphics As Graphics, _
                ByVal isPrinter As Boolean, _
                ByVal pageNumber As Integer)

            _graphics = graphics
            _isPrinter = isPrinter
            _pageNumber = pageNumber
        End Sub


        Public ReadOnly Property Graphics() As Graphics
            Get
                Return _graphics
            End Get
        End Property

        Public ReadOnly Property IsPrinter() As Boolean
            Get
                Return _isPrinter
            End Get
        End Property

        Public ReadOnly Property PageNumber() As Integer
            Get
                Return _pageNumber
            End Get
        End Property
    End Class
End Namespace
