Imports System.ComponentModel
Imports Telsano.PrintPreview
Imports Xunit

Namespace PrintTB.Tests

    ''' <summary>
    ''' How this part's toolbar buttons and menu items are clicked: three ToolBars and a MainMenu.
    ''' </summary>
    Partial Public Class FormMainTests
        ''' <summary>
        ''' The expected text of the About box's language label, which
        ''' AboutShowsTheProductAndItsMaker compares against in the other part of this class.
        ''' </summary>
        Private Const Language As String = "Visual Basic .NET"

        ''' <summary>
        ''' ToolBar buttons have no PerformClick, so a click is simulated by calling the bar's
        ''' private ButtonClick handler through reflection, with event args that name the button.
        ''' </summary>
        Private Shared Sub Click(ByVal preview As AwPrintPreview, ByVal button As String)
            ' Each entry maps a button name to the bar's field name and the button's zero-based
            ' index in that bar's Buttons collection; for example, "Down" is index 3 of toolBar2.
            ' An unknown name throws KeyNotFoundException.
            Dim places As New Dictionary(Of String, String) From {
                {"First", "toolBar1 0"}, {"Previous", "toolBar1 1"}, {"Next", "toolBar2 0"}, {"Last", "toolBar2 1"},
                {"Down", "toolBar2 3"}, {"Up", "toolBar3 0"}, {"Print", "toolBar3 2"}}
            ' Splitting "toolBar2 3" gives the field name "toolBar2" and the index text "3".
            Dim place As String() = places(button).Split(" "c)
            Dim bar As ToolBar = Ui.Get(Of ToolBar)(preview, place(0))
            ' The handler name is built from the field name, so a button on "toolBar3" calls
            ' toolBar3_ButtonClick.
            Ui.Call(preview, place(0) & "_ButtonClick", bar, New ToolBarButtonClickEventArgs(bar.Buttons(Integer.Parse(place(1)))))
        End Sub

        Private Shared Sub ClickMenu(ByVal form As FormMain, ByVal item As String)
            Ui.Get(Of MenuItem)(form, item).PerformClick()
        End Sub

        Private Shared Function MenuChecked(ByVal form As FormMain, ByVal item As String) As Boolean
            Return Ui.Get(Of MenuItem)(form, item).Checked
        End Function

        <Fact>
        Public Sub PaperSizeConvertsToAndFromText()
            Using form As FormMain = Open()
                Dim pv As AwPrintPreview = Preview(form)
                ' The converter is taken from the property descriptor, so it is the one attached
                ' to the PaperSize property and not only the default for its type.
                Dim converter As TypeConverter = TypeDescriptor.GetProperties(pv)("PaperSize").Converter
                ' The default A4 paper, also checked in PaperPropertiesShapeThePage, converts to
                ' width and height in millimetres joined by a comma and a space.
                Assert.Equal("210, 297", converter.ConvertToString(pv.PaperSize))
                Dim size As AwPaperSizeF = DirectCast(converter.ConvertFromString("100, 148.5"), AwPaperSizeF)
                Assert.Equal(100.0F, size.Width)
                Assert.Equal(148.5F, size.Height)
                ' Text holding one number has no height, so conversion must fail; any exception
                ' type is accepted.
                Assert.ThrowsAny(Of Exception)(Function() converter.ConvertFromString("100"))
            End Using
        End Sub

    End Class

End Namespace
