' Holds a paper width and height as a serializable pair that a property grid can edit. It
' remembers the values it was created with as defaults, and the designer serialization checks
' compare against those defaults.
Imports System.Drawing
Imports System.ComponentModel


Namespace Telsano.PrintPreview
    <Serializable()> _
    Public Class AwPaperSizeF
        Private _sizeF As SizeF
        Private _defaultWidth As Single
        Private _defaultHeight As Single

        ' The size given here is also the default that ShouldSerializeWidth/Height compare with.
        Public Sub New(ByVal width As Single, ByVal height As Single)
            _sizeF = New SizeF(width, height)
            _defaultWidth = width
            _defaultHeight = height
        End Sub

        ''' <summary>
        ''' Repaint makes a property grid redraw its display after this value changes.
        ''' </summary>
        <RefreshProperties(RefreshProperties.Repaint)> _
        Public Property Width() As Single
            Get
                Return _sizeF.Width
            End Get
            Set(ByVal value As Single)
                _sizeF.Width = value
            End Set
        End Property

        <RefreshProperties(RefreshProperties.Repaint)> _
        Public Property Height() As Single
            Get
                Return _sizeF.Height
            End Get
            Set(ByVal value As Single)
                _sizeF.Height = value
            End Set
        End Property


        ''' <summary>
        ''' The ShouldSerialize naming convention of System.ComponentModel makes the designer
        ''' persist the property only when this returns True. Because both dimensions are tested,
        ''' width and height are always written together. For example, with defaults 210 by 297,
        ''' changing only the height to 300 makes both checks return True.
        ''' </summary>
        Private Function ShouldSerializeWidth() As Boolean
            If _sizeF.Width = _defaultWidth AndAlso _sizeF.Height = _defaultHeight Then
                Return False
            Else
                Return True
            End If
        End Function

        Private Function ShouldSerializeHeight() As Boolean
            If _sizeF.Width = _defaultWidth AndAlso _sizeF.Height = _defaultHeight Then
                Return False
            Else
                Return True
            End If
        End Function
    End Class
End Namespace
