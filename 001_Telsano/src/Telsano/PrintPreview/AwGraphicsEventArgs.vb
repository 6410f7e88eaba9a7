' Carries to an event handler the Graphics surface for one page, a flag telling whether that
' surface belongs to the printer, and the page number; all three are fixed at construction and
' read-only afterwards.
Imports System.ComponentModel
Imports System.Security.Permissions
Imports System.ComponentModel.Design
Imports System.Drawing.Design
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D


Namespace Telsano.PrintPreview
    Public Class AwGraphicsEventArgs
        Inherits EventArgs

#Region " Create "
        ''' <summary>
        ''' The Graphics is stored by reference, so the handler draws straight onto the surface the
        ''' raiser passed in.
        ''' </summary>
        Public Sub New(ByVal graphics As Graphics, ByVal isPrinter As Boolean, ByVal pageNumber As Integer)
            _graphics = graphics
            _isPrinter = isPrinter
            _pageNumber = pageNumber
        End Sub
#End Region

#Region " Property Graphics "
        Private _graphics As Graphics

        Public ReadOnly Property Graphics() As Graphics
            Get
                Return _graphics
            End Get
        End Property '[/Property Graphics]
#End Region

#Region " Property IsPrinter "
        Private _isPrinter As Boolean

        Public ReadOnly Property IsPrinter() As Boolean
            Get
                Return _isPrinter
            End Get
        End Property '[/Property IsPrinter]
#End Region

#Region " Property PageNumber "

        ''' <summary>
        ''' Stored as given with no range check, so whether pages count from zero or one is decided
        ''' by whoever raises the event.
        ''' </summary>
        Private _pageNumber As Integer

        Public ReadOnly Property PageNumber() As Integer
            Get
                Return _pageNumber
            End Get
        End Property '[/Property PageNumber]
#End Region

    End Class '[/AwGraphicsEventArgs]

End Namespace '[Telsano.PrintPreview]
