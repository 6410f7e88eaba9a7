Imports System.ComponentModel


Namespace Telsano.PrintPreview

#Region " Class AwPaperSizeF "
    ''' <summary>
    ''' Paper size that the Windows Forms designer writes to code only when it differs from the
    ''' stored defaults.
    ''' </summary>
    <Serializable()> Public Class AwPaperSizeF

        Private _sizeF As SizeF
        Private _defaultWidth As Single
        Private _defaultHeight As Single

        ' The size given here is also the default that ShouldSerialize*() and Reset*() compare with.
        Public Sub New(ByVal width As Single, ByVal height As Single)
            _sizeF = New SizeF(width, height)
            _defaultWidth = width
            _defaultHeight = height
        End Sub

#Region " Set / Get "
        ''' <summary>
        ''' Repaint makes the property grid redraw after an edit.
        ''' </summary>
        <RefreshProperties(RefreshProperties.Repaint)> Public Property Width() As Single
            Get
                Return _sizeF.Width
            End Get
            Set(ByVal value As Single)
                _sizeF.Width = value
            End Set
        End Property '[/prop Width]

        <RefreshProperties(RefreshProperties.Repaint)> Public Property Height() As Single
            Get
                Return _sizeF.Height
            End Get
            Set(ByVal value As Single)
                _sizeF.Height = value
            End Set
        End Property '[/prop Height]

        ' If NOT ShouldSerialize*() is defined, the value of the property is written to designer code always.
        Private Function ShouldSerializeWidth() As Boolean
            ' Width and Height share this test, so changing either one makes the designer write
            ' both.
            Return (_sizeF.Width <> _defaultWidth Or _sizeF.Height <> _defaultHeight)
        End Function

        ' ResetWidth() is called to reset to the default value if specified on the ShouldSerialize*().
        Private Sub ResetWidth()
            ' Only the width returns to its default; the current height is kept.
            _sizeF = New SizeF(_defaultWidth, _sizeF.Height)
        End Sub

        ' If NOT ShouldSerialize*() is defined, the value of the property is written to designer code always.
        Private Function ShouldSerializeHeight() As Boolean
            Return (_sizeF.Width <> _defaultWidth Or _sizeF.Height <> _defaultHeight)
        End Function

        ' ResetHeight() is called to reset to the default value if specified on the ShouldSerialize*().
        Private Sub ResetHeight()
            _sizeF = New SizeF(_sizeF.Width, _defaultHeight)
        End Sub
#End Region '[/Set / Get]

    End Class

#End Region

End Namespace '[Telsano.PrintPreview]
