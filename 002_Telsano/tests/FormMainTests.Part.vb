Imports Telsano.PrintPreview
Imports Xunit

Namespace PrintTB.Tests

    ''' <summary>
    ''' How this part's toolbar buttons and menu items are clicked: a ToolStrip and a MenuStrip.
    ''' </summary>
    Partial Public Class FormMainTests
        Private Const Language As String = "Visual Basic 2005"

        Private Shared Sub Click(ByVal preview As AwPrintPreview, ByVal button As String)
            Ui.Get(Of ToolStripButton)(preview, "toolStripButton" & button).PerformClick()
        End Sub

        Private Shared Sub ClickMenu(ByVal form As FormMain, ByVal item As String)
            Ui.Get(Of ToolStripMenuItem)(form, item).PerformClick()
        End Sub

        Private Shared Function MenuChecked(ByVal form As FormMain, ByVal item As String) As Boolean
            Return Ui.Get(Of ToolStripMenuItem)(form, item).Checked
        End Function

        <Fact>
        Public Sub PrintingMovesTheOriginByThePrinterOffsets()
            Using form As FormMain = Open()
                Dim pv As AwPrintPreview = Preview(form)
                Dim origins As New List(Of Single)
                AddHandler pv.CurrentPageChanged, Sub(sender As Object, e As AwGraphicsEventArgs)
                                                      If e.IsPrinter Then origins.Add(e.Graphics.Transform.OffsetX)
                                                      If e.IsPrinter Then origins.Add(e.Graphics.Transform.OffsetY)
                                                  End Sub
                PrintWith(pv, Sub(dialog) Range(dialog, "1", "1", 1, False))
                ' the stand-in printer has a 50 dot margin at 300 dpi: 4.23 mm
                Assert.Equal(2, origins.Count)
                Assert.Equal(-4.233F, origins(0), 2)
                Assert.Equal(-4.233F, origins(1), 2)
            End Using
        End Sub

    End Class

End Namespace
