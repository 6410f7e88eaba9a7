Imports System.IO
Imports Telsano.PrintPreview
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Namespace PrintTB.Tests

    Partial Public Class FormMainTests

        ''' <summary>
        ''' Show followed by DoEvents lets pending messages be handled, so layout and start-up
        ''' values are in place before a test reads sizes or texts.
        ''' </summary>
        Private Shared Function Open() As FormMain
            Dim form As New FormMain()
            form.Show()
            Application.DoEvents()
            Return form
        End Function

        ''' <summary>
        ''' The preview is a private member of the form, so it is read by reflection under its field
        ''' name.
        ''' </summary>
        Private Shared Function Preview(ByVal form As FormMain) As AwPrintPreview
            Return Ui.Get(Of AwPrintPreview)(form, "awPrintPreview1")
        End Function

        ''' <summary>Collects the page numbers that the program draws while printing.</summary>
        Private Shared Function Printed(ByVal preview As AwPrintPreview) As List(Of Integer)
            ' The list is filled later, while printing runs, and the caller reads it after the
            ' print click returns. Only events with IsPrinter set are kept, so redraws of the
            ' on-screen page are left out. The handler stays attached for the life of the preview.
            Dim pages As New List(Of Integer)
            AddHandler preview.CurrentPageChanged, Sub(sender As Object, e As AwGraphicsEventArgs)
                                                       If e.IsPrinter Then pages.Add(e.PageNumber)
                                                   End Sub
            Return pages
        End Function

        ''' <summary>Prints through the print dialog, filled in by fill before OK is clicked.</summary>
        Private Shared Sub PrintWith(ByVal preview As AwPrintPreview, ByVal fill As Action(Of Form))
            ' The watcher must be armed before the click: the print dialog is modal, so Click does
            ' not return until the dialog closes, and the timer answers it from inside the
            ' dialog's message loop.
            Ui.WhenShown(Function(f) TypeOf f Is AwDlgPrint,
                         Sub(dialog)
                             ' fill runs before OK so that its settings are in place when printing
                             ' starts.
                             fill(dialog)
                             Ui.Get(Of Button)(dialog, "buttonOk").PerformClick()
                         End Sub)
            Click(preview, "Print")
        End Sub

        ''' <summary>
        ''' Sets every field the print tests vary, so each call describes the whole job. From and to
        ''' are text, which lets tests pass values such as "a" or "0" that the dialog must refuse.
        ''' </summary>
        Private Shared Sub Range(ByVal dialog As Form, ByVal from As String, ByVal [to] As String, ByVal copies As Integer, ByVal collate As Boolean)
            Ui.Get(Of RadioButton)(dialog, "radioSomePages").Checked = True
            Ui.Get(Of TextBox)(dialog, "textFromPage").Text = from
            Ui.Get(Of TextBox)(dialog, "textToPage").Text = [to]
            ' NumericUpDown.Value throws ArgumentOutOfRangeException if copies lies outside the
            ' control's Minimum and Maximum.
            Ui.Get(Of NumericUpDown)(dialog, "numericCopies").Value = copies
            Ui.Get(Of CheckBox)(dialog, "checkCollate").Checked = collate
        End Sub

        <Fact>
        Public Sub StartsOnPageOneOfThree()
            Using form As FormMain = Open()
                Dim pv As AwPrintPreview = Preview(form)
                Assert.Equal(1, pv.PageNumber)
                Assert.Equal("3", Ui.Get(Of Label)(pv, "labelPageCount").Text)
                ' The scale box shows a percentage, so "100" means PreviewScale 1.0, just as 1.25
                ' shows as "125" in the zoom test.
                Assert.Equal("100", Ui.Get(Of TextBox)(pv, "textScale").Text)
                Assert.NotNull(form.Icon)
            End Using
        End Sub

        <Fact>
        Public Sub PageMovesByButtonsKeysAndPageBox()
            Using form As FormMain = Open()
                Dim pv As AwPrintPreview = Preview(form)
                ' Three Next clicks from page 1 end on page 3: moving past the last page holds at
                ' the last page, and Previous on the first page stays on page 1.
                Click(pv, "Next")
                Click(pv, "Next")
                Click(pv, "Next")
                Assert.Equal(3, pv.PageNumber)
                Click(pv, "Previous")
                Assert.Equal(2, pv.PageNumber)
                Click(pv, "First")
                Click(pv, "Previous")
                Assert.Equal(1, pv.PageNumber)
                Click(pv, "Last")
                Assert.Equal(3, pv.PageNumber)

                ' The key handler is called directly with KeyEventArgs. Control with Home or End
                ' jumps to an end, Control with Left or Right steps one page, and an arrow without
                ' Control leaves the page unchanged.
                Ui.Key(pv, "textDummy_KeyDown", Keys.Control Or Keys.Home)
                Assert.Equal(1, pv.PageNumber)
                Ui.Key(pv, "textDummy_KeyDown", Keys.Control Or Keys.Right)
                Assert.Equal(2, pv.PageNumber)
                Ui.Key(pv, "textDummy_KeyDown", Keys.Control Or Keys.End)
                Assert.Equal(3, pv.PageNumber)
                Ui.Key(pv, "textDummy_KeyDown", Keys.Control Or Keys.Left)
                Assert.Equal(2, pv.PageNumber)
                Ui.Key(pv, "textDummy_KeyDown", Keys.Right)
                Assert.Equal(2, pv.PageNumber)

                Dim pageBox As TextBox = Ui.Get(Of TextBox)(pv, "textPageNum")
                ' A page typed in the box is applied on Return. "9" is limited to the last page
                ' and the box is rewritten to "3". Non-numeric text and "0" both end on page 1.
                pageBox.Text = "9"
                Ui.Key(pv, "textPageNum_KeyDown", Keys.Return)
                Assert.Equal(3, pv.PageNumber)
                Assert.Equal("3", pageBox.Text)
                pageBox.Text = "two"
                Ui.Key(pv, "textPageNum_KeyDown", Keys.Return)
                Assert.Equal(1, pv.PageNumber)
                pageBox.Text = "0"
                Ui.Key(pv, "textPageNum_KeyDown", Keys.Return)
                Assert.Equal(1, pv.PageNumber)
            End Using
        End Sub

        <Fact>
        Public Sub ZoomStepsToBothLimitsAndTakesTheScaleBox()
            Using form As FormMain = Open()
                Dim pv As AwPrintPreview = Preview(form)
                Dim page As PictureBox = Ui.Get(Of PictureBox)(pv, "picturePage")
                Dim scaleBox As TextBox = Ui.Get(Of TextBox)(pv, "textScale")
                ' The width at scale 1.0 is the base for checking that the page picture grows with
                ' the scale.
                Dim width As Integer = page.Width

                ' One Up from 100% gives 125%. The width may round either way, so one pixel of
                ' slack is allowed: 794 * 1.25 = 992.5 truncates to 992, and 991 to 993 passes.
                Click(pv, "Up")
                Assert.Equal(1.25F, pv.PreviewScale)
                Assert.Equal("125", scaleBox.Text)
                Assert.InRange(page.Width, CInt(Int(width * 1.25F)) - 1, CInt(Int(width * 1.25F)) + 1)
                ' Twelve more Up clicks are more than enough to reach the top, where the scale
                ' holds at 5.0. Twelve Down clicks likewise stop at 0.2, shown as "20".
                For i As Integer = 1 To 12
                    Click(pv, "Up")
                Next
                Assert.Equal(5.0F, pv.PreviewScale)
                For i As Integer = 1 To 12
                    Click(pv, "Down")
                Next
                Assert.Equal(0.2F, pv.PreviewScale)
                Assert.Equal("20", scaleBox.Text)

                ' Control+Up acts like one Up step, taking 0.2 to 0.4.
                Ui.Key(pv, "textDummy_KeyDown", Keys.Control Or Keys.Up)
                Assert.Equal(0.4F, pv.PreviewScale)

                ' A typed percentage is applied on Return, so "150" becomes 1.5. Later, "900" is
                ' limited to 5.0, and non-numeric text leaves the scale unchanged.
                scaleBox.Text = "150"
                Ui.Key(pv, "textScale_KeyDown", Keys.Return)
                Assert.Equal(1.5F, pv.PreviewScale)
                ' between two steps, up takes the next step
                scaleBox.Text = "130"
                Ui.Key(pv, "textScale_KeyDown", Keys.Return)
                Click(pv, "Up")
                Assert.Equal(1.5F, pv.PreviewScale)
                scaleBox.Text = "900"
                Ui.Key(pv, "textScale_KeyDown", Keys.Return)
                Assert.Equal(5.0F, pv.PreviewScale)
                scaleBox.Text = "big"
                Ui.Key(pv, "textScale_KeyDown", Keys.Return)
                Assert.Equal(5.0F, pv.PreviewScale)
            End Using
        End Sub

        <Fact>
        Public Sub ScrollBarsAndDraggingMoveThePage()
            Using form As FormMain = Open()
                Dim pv As AwPrintPreview = Preview(form)
                Dim page As PictureBox = Ui.Get(Of PictureBox)(pv, "picturePage")
                Dim vScroll As VScrollBar = Ui.Get(Of VScrollBar)(pv, "vScrollBar")
                Dim hScroll As HScrollBar = Ui.Get(Of HScrollBar)(pv, "hScrollBar")
                Assert.True(vScroll.Enabled)
                ' The page top before scrolling is the reference; the picture moves against the
                ' bar value by one pixel per unit.
                Dim top As Integer = page.Top

                ' The Scroll handler is called as if the thumb were dragged to 100. The bar then
                ' holds 100 and the page sits 100 pixels higher.
                Ui.Call(pv, "vScrollBar_Scroll", vScroll, New ScrollEventArgs(ScrollEventType.ThumbTrack, 100))
                Assert.Equal(100, vScroll.Value)
                Assert.Equal(top - 100, page.Top)

                ' dragging the page up by 40 pixels scrolls down by 40
                Ui.Call(pv, "picturePage_MouseDown", page, New MouseEventArgs(MouseButtons.Left, 1, 50, 200, 0))
                ' The press is at y 200 and the move at y 160, so the page is dragged 40 pixels up
                ' and the bar goes from 100 to 140.
                Ui.Call(pv, "picturePage_MouseMove", page, New MouseEventArgs(MouseButtons.Left, 0, 50, 160, 0))
                Assert.Equal(140, vScroll.Value)
                ' moving without the button pressed does not scroll
                Ui.Call(pv, "picturePage_MouseMove", page, New MouseEventArgs(MouseButtons.None, 0, 50, 100, 0))
                Assert.Equal(140, vScroll.Value)

                ' past the end, the bar stops at its last position
                Ui.Call(pv, "vScrollBar_Scroll", vScroll, New ScrollEventArgs(ScrollEventType.ThumbTrack, 100000))
                ' A WinForms scroll bar can reach at most Maximum minus LargeChange plus one, so
                ' the value stays below Maximum. The page top equal to 10 minus the value means
                ' the page sits 10 pixels down at value 0.
                Assert.True(vScroll.Value < vScroll.Maximum)
                Assert.Equal(page.Top, 10 - vScroll.Value)

                ' Two Up clicks take the scale to 1.5, where the test expects the horizontal bar
                ' to be enabled. Moving it 30 units right moves the page 30 pixels left.
                Click(pv, "Up")
                Click(pv, "Up")
                Assert.True(hScroll.Enabled)
                Dim left As Integer = page.Left
                Ui.Call(pv, "hScrollBar_Scroll", hScroll, New ScrollEventArgs(ScrollEventType.ThumbTrack, hScroll.Value + 30))
                Assert.Equal(left - 30, page.Left)
            End Using
        End Sub

        <Fact>
        Public Sub HandCursorMenuSwitchesThePageCursor()
            Using form As FormMain = Open()
                Dim pv As AwPrintPreview = Preview(form)
                Dim page As PictureBox = Ui.Get(Of PictureBox)(pv, "picturePage")
                Assert.Equal(Cursors.Default, page.Cursor)

                ' With the hand cursor on, the page shows an open hand at rest, a different cursor
                ' while the left button is held, and the open hand again on release. The
                ' default-cursor item turns this off, moves the check mark to itself and restores
                ' Cursors.Default.
                ClickMenu(form, "menuToolHandCursor")
                Assert.True(pv.HandCursorEnabled)
                Dim openHand As Cursor = page.Cursor
                Assert.NotEqual(Cursors.Default, openHand)
                Ui.Call(pv, "picturePage_MouseDown", page, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                Assert.NotEqual(openHand, page.Cursor)
                Assert.NotEqual(Cursors.Default, page.Cursor)
                Ui.Call(pv, "picturePage_MouseUp", page, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                Assert.Equal(openHand, page.Cursor)

                ClickMenu(form, "menuToolDefaultCursor")
                Assert.False(pv.HandCursorEnabled)
                Assert.True(MenuChecked(form, "menuToolDefaultCursor"))
                Assert.False(MenuChecked(form, "menuToolHandCursor"))
                Assert.Equal(Cursors.Default, page.Cursor)
            End Using
        End Sub

        <Fact>
        Public Sub PrintsTheRangeAndCopiesCollatedToThePdfPrinter()
            Using form As FormMain = Open()
                Dim pv As AwPrintPreview = Preview(form)
                ' PdfPages counts only PDF files written at or after this time. Starting one
                ' second early keeps a file stamped within the same second from being skipped.
                Dim start As DateTime = DateTime.Now.AddSeconds(-1)
                Dim pages As List(Of Integer) = Printed(pv)
                Dim printer As String = Nothing
                Dim port As String = Nothing
                ' The printer name and port are read before Range changes anything. The test
                ' expects a printer named "PDF" on port "cups-pdf:/", whose output folder PdfPages
                ' reads.
                PrintWith(pv, Sub(dialog)
                                  printer = Ui.Get(Of ComboBox)(dialog, "comboPrinterName").Text
                                  port = Ui.Get(Of Label)(dialog, "labelInfo3").Text
                                  Range(dialog, "2", "3", 2, True)
                              End Sub)
                Assert.Equal("PDF", printer)
                Assert.Equal("cups-pdf:/", port)
                ' Pages 2 to 3 with two collated copies print each whole range in turn, giving 2,
                ' 3, 2, 3, and the PDF file holds all four pages. Printing leaves the displayed
                ' page at 1, where it started.
                Assert.Equal(New Integer() {2, 3, 2, 3}, pages)
                Assert.Equal(4, Ui.PdfPages(start))
                Assert.Equal(1, pv.PageNumber)
            End Using
        End Sub

        <Fact>
        Public Sub CopiesWithoutCollatingRepeatEachPage()
            Using form As FormMain = Open()
                Dim pv As AwPrintPreview = Preview(form)
                Dim pages As List(Of Integer) = Printed(pv)
                ' Without collating, each page is printed once per copy before the next page:
                ' pages 1 to 2 with two copies give 1, 1, 2, 2.
                PrintWith(pv, Sub(dialog) Range(dialog, "1", "2", 2, False))
                Assert.Equal(New Integer() {1, 1, 2, 2}, pages)

                ' a range past the last page stops at the last page
                pages.Clear()
                PrintWith(pv, Sub(dialog) Range(dialog, "3", "7", 1, False))
                Assert.Equal(New Integer() {3}, pages)

                ' the current page only
                pages.Clear()
                ' Next moves the preview to page 2, so the current-page option prints only page 2,
                ' and the displayed page stays 2 afterwards.
                Click(pv, "Next")
                PrintWith(pv, Sub(dialog) Ui.Get(Of RadioButton)(dialog, "radioCurrentPage").Checked = True)
                Assert.Equal(New Integer() {2}, pages)
                Assert.Equal(2, pv.PageNumber)

                ' a page that fails to print is reported to the user
                Dim printEnded As Boolean = False
                Dim reported As Boolean = False
                ' This second handler throws on every printer page, so printing page 1 fails. The
                ' test expects a window titled "Confirmation", which the watcher records and
                ' closes.
                AddHandler pv.CurrentPageChanged, Sub(sender As Object, e As AwGraphicsEventArgs)
                                                      If e.IsPrinter Then Throw New InvalidOperationException("out of paper")
                                                  End Sub
                Ui.WhenShown(Function(f) Not printEnded AndAlso f.Text = "Confirmation",
                             Sub(message)
                                 reported = True
                                 message.Close()
                             End Sub)
                PrintWith(pv, Sub(dialog) Range(dialog, "1", "1", 1, False))
                printEnded = True
                Assert.True(reported)
            End Using
        End Sub

        <Fact>
        Public Sub PrintDialogRefusesAWrongRange()
            Using form As FormMain = Open()
                Dim pv As AwPrintPreview = Preview(form)
                Dim pages As List(Of Integer) = Printed(pv)
                Dim refused As New List(Of String)
                ' Each pair is a from and a to page that the dialog must refuse: the start after
                ' the end, a zero start, and a non-numeric start. r copies the loop variable for
                ' the lambdas.
                For Each range As String() In New String()() {New String() {"3", "1"}, New String() {"0", "2"}, New String() {"a", "2"}}
                    Dim r As String() = range
                    ' The watchers nest. The dialog watcher arms one for the refusal message
                    ' before clicking OK. That one closes the message and arms a third watcher
                    ' that cancels the still-open dialog, which ends the modal loop so Click
                    ' returns and the next range is tried.
                    Ui.WhenShown(Function(f) TypeOf f Is AwDlgPrint,
                                 Sub(dialog)
                                     FormMainTests.Range(dialog, r(0), r(1), 1, False)
                                     Ui.WhenShown(Function(f) f.Text = "Confirmation",
                                                  Sub(message)
                                                      refused.Add(message.Text)
                                                      message.Close()
                                                      Ui.WhenShown(Function(f) f Is dialog, Sub(d) Ui.Get(Of Button)(d, "buttonCancel").PerformClick())
                                                  End Sub)
                                     Ui.Get(Of Button)(dialog, "buttonOk").PerformClick()
                                 End Sub)
                    Click(pv, "Print")
                Next
                ' Three refusals with nothing printed show that OK never started a print for these
                ' ranges.
                Assert.Equal(3, refused.Count)
                Assert.Empty(pages)
            End Using
        End Sub

        <Fact>
        Public Sub PrintDialogRemembersThePrinterInTheIniFile()
            ' The ini file sits beside the program, named after the product. Deleting it first
            ' gives a start with no remembered printer, and Finally removes whatever the test
            ' wrote.
            Dim ini As String = Path.Combine(Application.StartupPath, Application.ProductName & ".ini")
            File.Delete(ini)
            Try
                Using form As FormMain = Open()
                    Dim pv As AwPrintPreview = Preview(form)
                    PrintWith(pv, Sub(dialog) Range(dialog, "1", "1", 1, False))
                    ' Printing with the first printer selected stores its index as PrinterId=0.
                    Assert.Contains("PrinterId=0", File.ReadAllText(ini))

                    ' The file is rewritten with a section named after the product and
                    ' PrinterId=5. The watcher only reads the selected index and cancels, so
                    ' nothing prints.
                    File.WriteAllText(ini, "[" & Application.ProductName & "]" & vbLf & "PrinterId=5" & vbLf)
                    Dim chosen As Integer = 0
                    Ui.WhenShown(Function(f) TypeOf f Is AwDlgPrint,
                                 Sub(dialog)
                                     chosen = Ui.Get(Of ComboBox)(dialog, "comboPrinterName").SelectedIndex
                                     Ui.Get(Of Button)(dialog, "buttonCancel").PerformClick()
                                 End Sub)
                    Click(pv, "Print")
                    ' an index past the installed printers selects the default printer
                    Assert.Equal(0, chosen)
                End Using
            Finally
                File.Delete(ini)
            End Try
        End Sub

        <Fact>
        Public Sub PrintToFileWritesTheChosenFile()
            ' The target is in the temp folder, named after the program's assembly with a .prn
            ' extension. Deleting it first means a non-empty file afterwards came from this print.
            Dim file As String = Path.Combine(Path.GetTempPath(), GetType(FormMain).Assembly.GetName().Name & ".prn")
            System.IO.File.Delete(file)
            Using form As FormMain = Open()
                Dim pv As AwPrintPreview = Preview(form)
                Dim pages As List(Of Integer) = Printed(pv)
                PrintWith(pv, Sub(dialog)
                                  Range(dialog, "1", "2", 1, False)
                                  Ui.Get(Of CheckBox)(dialog, "checkPrintToFile").Checked = True
                                  ' This watcher is armed inside the print dialog handler, before
                                  ' OK. With print-to-file checked, a window titled "Save" is
                                  ' expected; Ui.Save types the path and clicks its Save button.
                                  Ui.WhenShown(Function(f) f.Text = "Save", Sub(save) Ui.Save(save, file))
                              End Sub)
                Assert.Equal(New Integer() {1, 2}, pages)
                Assert.True(New FileInfo(file).Length > 0)
            End Using
        End Sub

        <Fact>
        Public Sub AboutShowsTheProductAndItsMaker()
            Using form As FormMain = Open()
                ' The About box is modal and closed by its OK button before ClickMenu returns, so
                ' the label texts are copied out while it is open and checked afterwards.
                Dim labels As New Dictionary(Of String, String)
                Ui.WhenShown(Function(f) TypeOf f Is FormDlgAbout,
                             Sub(about)
                                 For Each name As String In New String() {"labelProduct", "labelEdition", "labelVersion", "labelLanguage", "labelCompany", "labelCopyright"}
                                     labels(name) = Ui.Get(Of Label)(about, name).Text
                                 Next
                                 Assert.NotNull(Ui.Get(Of PictureBox)(about, "pictureAppIcon").Image)
                                 Ui.Get(Of Button)(about, "buttonOk").PerformClick()
                             End Sub)
                ClickMenu(form, "menuHelpAbout")

                Assert.Equal("Print Preview Control Trial Box", labels("labelProduct"))
                Assert.Equal("Standard Edition", labels("labelEdition"))
                Assert.Equal("1.0 ( 1.0.0.0 )", labels("labelVersion"))
                ' Language comes from the other part of this partial class, so this check follows
                ' whichever menu and toolbar style that part targets.
                Assert.Equal(Language, labels("labelLanguage"))
                Assert.Equal("Telsano", labels("labelCompany"))
                Assert.Equal("Copyright (C) Telsano", labels("labelCopyright"))
            End Using
        End Sub

        <Fact>
        Public Sub ExitClosesTheForm()
            ' No Using here: Exit itself is expected to dispose the form, which IsDisposed
            ' confirms.
            Dim form As FormMain = Open()
            ClickMenu(form, "menuFileExit")
            Assert.True(form.IsDisposed)
        End Sub

        <Fact>
        Public Sub PaperPropertiesShapeThePage()
            Using form As FormMain = Open()
                Dim pv As AwPrintPreview = Preview(form)
                Dim page As PictureBox = Ui.Get(Of PictureBox)(pv, "picturePage")
                ' At 96 pixels per inch, A4's 210 mm width is 210 / 25.4 * 96 = 793.7 pixels,
                ' rounded to 794.
                Assert.Equal(AwPaperKind.A4, pv.PaperKind)
                ' millimetres at 96 dpi, rounded to whole pixels
                Assert.Equal(794, page.Width)

                ' A5 is 148 by 210 mm. Landscape swaps the sides, so the width is 210 mm, again
                ' 794 pixels, and the height is 148 / 25.4 * 96 = 559.4, rounded to 559.
                pv.PaperKind = AwPaperKind.A5
                Assert.Equal(148.0F, pv.PaperSize.Width)
                Assert.Equal(210.0F, pv.PaperSize.Height)
                pv.PaperOrientation = Orientation.Horizontal
                Assert.Equal(794, page.Width)
                Assert.Equal(559, page.Height)

                ' 100 mm is 377.95 pixels and 50 mm is 188.98, rounding to 378 and 189. Width 189
                ' and height 378 show that the landscape orientation set earlier still applies and
                ' swaps the sides.
                pv.PaperKind = AwPaperKind.Custom
                pv.PaperSize = New AwPaperSizeF(100.0F, 50.0F)
                Assert.Equal(189, page.Width)
                Assert.Equal(378, page.Height)

                ' Hiding the toolbar moves the base panel to the top, and showing it places the
                ' panel 25 pixels down.
                pv.ToolbarVisible = False
                Assert.Equal(0, Ui.Get(Of Panel)(pv, "panelBase").Top)
                pv.ToolbarVisible = True
                Assert.Equal(25, Ui.Get(Of Panel)(pv, "panelBase").Top)

                ' A page count of zero hides the page picture. Raising it to 5 lets Last reach
                ' page 5.
                pv.PageCount = 0
                Assert.False(page.Visible)
                pv.PageCount = 5
                Click(pv, "Last")
                Assert.Equal(5, pv.PageNumber)

                ' pixels convert to inches and millimetres with their fractions
                For Each type As Type In GetType(AwPrintPreview).Assembly.GetTypes()
                    ' Every type in the preview assembly whose name ends in ConvertScale is
                    ' checked. Activator is passed True so that a non-public constructor may be
                    ' used.
                    If Not type.Name.EndsWith("ConvertScale") Then Continue For
                    Dim convert As Object = Activator.CreateInstance(type, True)
                    ' An inch in whole pixels is halved, so 96 pixels gives 48. That must convert
                    ' back to 0.5 inch and to 12.7 mm, compared to three decimal places.
                    Dim halfInch As Single = CInt(Ui.Call(convert, "ToPixel", AwScale.Inch, 1.0F)) / 2.0F
                    Assert.Equal(0.5F, CSng(Ui.Call(convert, "ToInch", AwScale.Pixel, halfInch)))
                    Assert.Equal(12.7F, CSng(Ui.Call(convert, "ToMillimeter", AwScale.Pixel, halfInch)), 3)
                Next
            End Using
        End Sub

    End Class

End Namespace
