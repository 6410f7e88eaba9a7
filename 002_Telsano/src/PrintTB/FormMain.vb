' Runs the demo's main window. The menu handlers close the form, switch awPrintPreview1 between
' hand and default cursor, open the readme or web site through the shell, and show the About
' dialog. Page content comes from the CurrentPageChanged handler. It receives a Graphics and a
' page number, then paints that page's text and shapes each time the event fires. Every page gets
' a centered page number, and pages 1 to 3 add their own fixed text and drawings.
Imports PrintTB.AppEdition
Imports System.Drawing.Printing
Imports Telsano.PrintPreview

Namespace PrintTB
''' <summary>
''' Each handler below is attached through a Handles clause, so it runs only when the named menu
''' item or the preview control raises that event.
''' </summary>
Public Class FormMain

#Region "Event - FormMain"

    Private Sub menuFileExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuFileExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The default and hand cursor items act as a pair: checking one clears the other, so the
    ''' checked item matches the mode just given to HandCursorEnabled.
    ''' </summary>
    Private Sub menuToolDefaultCursor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuToolDefaultCursor.Click
        menuToolDefaultCursor.Checked = True
        menuToolHandCursor.Checked = False

        awPrintPreview1.HandCursorEnabled = False
    End Sub

    ''' <summary>
    ''' Mirrors the default-cursor handler; the check marks and HandCursorEnabled are set together
    ''' so they stay in step.
    ''' </summary>
    Private Sub menuToolHandCursor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuToolHandCursor.Click
        menuToolDefaultCursor.Checked = False
        menuToolHandCursor.Checked = True

        awPrintPreview1.HandCursorEnabled = True
    End Sub

    Private Sub menuHelpReadme_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuHelpReadme.Click
        Dim message As String

        Dim startupPath As String = Application.StartupPath
        ' The readme is expected in the same folder as the executable, and the backslash joins the
        ' file name onto the startup folder path.
        Dim readmePath As String = startupPath & "\Readme_En.txt"

        Try
            ' Passing a document path asks the shell to open it with its associated program rather
            ' than run it.
            System.Diagnostics.Process.Start(readmePath)
        Catch
            ' Any failure to start, not only a missing file, lands here and shows the same
            ' not-found message.
            message = "Readme file is not found.    "
            MessageBox.Show(message, "Confirmation", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub menuHelpWebsite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuHelpWebsite.Click
        ' Errors from launching the browser are caught and ignored, so the menu item does nothing
        ' visible if the link cannot be opened.
        Try
            System.Diagnostics.Process.Start("http://www.telsano.example/en/")
        Catch
        End Try
    End Sub

    Private Sub menuHelpAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuHelpAbout.Click
        Dim dlg As New FormDlgAbout()

        ' Shown modally with this form as owner; a form shown by ShowDialog is hidden rather than
        ' disposed when closed, so the next line releases it.
        dlg.ShowDialog(Me)
        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' Called on each page change with that page's Graphics and number; the whole page is drawn on
    ''' every call, and nothing from earlier calls is kept.
    ''' </summary>
    Private Sub awPrintPreview1_CurrentPageChanged( _
      ByVal sender As Object, ByVal e As AwGraphicsEventArgs) Handles awPrintPreview1.CurrentPageChanged

        Dim sb As New SolidBrush(Color.Black)
        Dim message As String

        ' Pen widths are in the units of the supplied Graphics, hence the fractional values.
        Dim thin As New Pen(Color.Black, 0.1)
        Dim medium As New Pen(Color.Black, 0.2)
        Dim thick As New Pen(Color.Black, 0.3)

        ' The three formats give left, centered and right alignment within layout rectangles;
        ' NoClip lets text that outgrows its rectangle still draw instead of being cut at the
        ' edge.
        Dim sf As New StringFormat()
        Dim sfCenter As New StringFormat()
        Dim sfRight As New StringFormat()

        sf.Alignment = StringAlignment.Near
        sfCenter.Alignment = StringAlignment.Center
        sfRight.Alignment = StringAlignment.Far

        sf.FormatFlags = StringFormatFlags.NoClip
        sfCenter.FormatFlags = StringFormatFlags.NoClip
        sfRight.FormatFlags = StringFormatFlags.NoClip

        ' This is the sample code outputting the page number to the center of bottom of the page.
        message = e.PageNumber.ToString()
        ' The band runs from x 20 to 190, so centered text lands around x 105, near the bottom of
        ' the page at y 275.
        e.Graphics.DrawString(message, New Font("Arial", 10), sb, _
                              New RectangleF(20, 275, 170, 10), sfCenter)

        ' Page numbers other than 1 to 3 match no case and show only the page number.
        Select Case e.PageNumber

            ' Page 1 builds a four-row table. The border spans 20..190 by 60..180, rules at y 90,
            ' 120 and 150 give rows 30 tall, and the line at x 60 splits the label and description
            ' columns.
            Case 1
                message = "Print Preview Control Trial Box"
                e.Graphics.DrawString(message, New Font("Arial Black", 18), sb, _
                                      New RectangleF(20, 20, 170, 15), sfCenter)

                message = "This is the sample software that used the Print Preview Control that was developed " & _
                    "by Telsano. You can buy source codes ( C#2005, VB2005, C#.NET, VB.NET ) " & _
                    "of this software."
                e.Graphics.DrawString(message, New Font("Arial", 12), sb, _
                                      New RectangleF(20, 40, 170, 15), sf)

                e.Graphics.DrawRectangle(thick, 20, 60, 170, 120)
                e.Graphics.DrawLine(thin, 20, 90, 190, 90)
                e.Graphics.DrawLine(thin, 20, 120, 190, 120)
                e.Graphics.DrawLine(thin, 20, 150, 190, 150)
                e.Graphics.DrawLine(thin, 60, 60, 60, 180)

                ' Labels sit 4 in from the left border and 5 below each row top, e.g. y 65 for the
                ' row starting at 60.
                message = "Page Change"
                e.Graphics.DrawString(message, New Font("Arial", 12), sb, _
                                      New RectangleF(24, 65, 40, 10), sf)

                message = "Can display any page by clicking a page move button or by entering " & _
                    "a page number."
                ' Descriptions start at x 64, 4 right of the divider; a width of 122 ends at 186,
                ' 4 short of the right border, and a height of 30 keeps wrapped text within its
                ' row.
                e.Graphics.DrawString(message, New Font("Arial", 12), sb, _
                                      New RectangleF(64, 65, 122, 30), sf)

                message = "Scroll"
                e.Graphics.DrawString(message, New Font("Arial", 12), sb, _
                                      New RectangleF(24, 95, 40, 10), sf)

                message = "Can scroll the position of page that is displayed in the preview screen."
                e.Graphics.DrawString(message, New Font("Arial", 12), sb, _
                                      New RectangleF(64, 95, 122, 30), sf)

                message = "Zoom"
                e.Graphics.DrawString(message, New Font("Arial", 12), sb, _
                                      New RectangleF(24, 125, 40, 10), sf)

                message = "Can adjust the scale of page that is displayed in the preview screen " & _
                    "by clicking a scale change button or by entering a scale value."
                e.Graphics.DrawString(message, New Font("Arial", 12), sb, _
                                      New RectangleF(64, 125, 122, 30), sf)

                message = "Print"
                e.Graphics.DrawString(message, New Font("Arial", 12), sb, _
                                      New RectangleF(24, 155, 40, 10), sf)

                message = "Can output it to a printer. Can set up printer by the print dialog " & _
                    "box. Can support printing of plural copies without depending on the " & _
                    "function of a printer driver."
                e.Graphics.DrawString(message, New Font("Arial", 12), sb, _
                                      New RectangleF(64, 155, 122, 30), sf)

            ' Page 2 pairs each Graphics method named in a caption with a sample drawn just below
            ' it, indented to x 30.
            Case 2
                message = "How to draw"
                e.Graphics.DrawString(message, New Font("Arial Black", 18), sb, _
                                      New RectangleF(20, 20, 170, 15), sfCenter)

                message = "Event data of ChangeCurrentPage has the Graphics as drawing surface " & _
                    "of a page. Can execute drawing to this drawing surface by using a method " & _
                    "of the Graphics class of the .NETFramework."
                e.Graphics.DrawString(message, New Font("Arial", 12), sb, _
                                      New RectangleF(20, 40, 170, 20), sf)

                message = "* Uses the DrawString method for drawing of strings."
                e.Graphics.DrawString(message, New Font("Arial", 12), sb, _
                                      New RectangleF(20, 70, 170, 10), sf)

                message = "String"
                ' The string sample uses the heavier font so it stands apart from the caption
                ' above it.
                e.Graphics.DrawString(message, New Font("Arial Black", 12), sb, _
                                      New RectangleF(30, 80, 100, 10), sf)

                message = "* Uses the DrawLine method for drawing of lines."
                e.Graphics.DrawString(message, New Font("Arial", 12), sb, _
                                      New RectangleF(20, 100, 170, 10), sf)

                ' The sample line is 100 long and sits 10 below its caption.
                e.Graphics.DrawLine(thin, 30, 110, 130, 110)

                message = "* Uses the DrawRectangle method for drawing of rectangles."
                e.Graphics.DrawString(message, New Font("Arial", 12), sb, _
                                      New RectangleF(20, 130, 170, 10), sf)

                e.Graphics.DrawRectangle(thin, 30, 140, 100, 30)

                message = "* Uses the DrawEllipse method for drawing of ellipse."
                e.Graphics.DrawString(message, New Font("Arial", 12), sb, _
                                      New RectangleF(20, 190, 170, 10), sf)

                ' The ellipse fills a 100 by 30 box, the same size as the rectangle above, so the
                ' two shapes can be compared.
                e.Graphics.DrawEllipse(thin, 30, 200, 100, 30)

                message = "In addition, can use methods that are implemented in the Graphics " & _
                    "class of the .NET Framework."
                e.Graphics.DrawString(message, New Font("Arial", 12), sb, _
                                      New RectangleF(20, 250, 170, 20), sf)

            ' Page 3 holds only a pointer to the readme and web site.
            Case 3
                message = "Please see the Readme and web site for further details of this control."
                e.Graphics.DrawString(message, New Font("Arial", 12), sb, _
                                      New RectangleF(20, 20, 170, 10), sf)

        End Select

        ' Pens, brush and formats are released after the Select so every page path frees them; the
        ' Graphics taken from e is not disposed here.
        sb.Dispose()
        thin.Dispose()
        medium.Dispose()
        thick.Dispose()
        sf.Dispose()
        sfCenter.Dispose()
        sfRight.Dispose()

    End Sub


#End Region

End Class
End Namespace
