Imports Telsano.PrintPreview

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

    End Class

End Namespace
