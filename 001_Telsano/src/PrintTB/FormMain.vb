' Main window and process entry point of a sample program built around the print preview control
' placed on the form. Menu handlers close the window, switch the preview's cursor mode while
' keeping the two cursor menu checks exclusive, and open the readme, website or about dialog. The
' preview raises CurrentPageChanged for the page it shows, and the handler draws that page onto
' the Graphics in the event data. Pages 1 to 3 get fixed text and shapes, and every page gets a
' centered page number footer.
Imports Telsano.PrintPreview


Namespace PrintTB
Public Class FormMain

	''' <summary>
	''' STAThread puts the UI thread in a single-threaded apartment, as Windows Forms requires.
	''' Application.Run blocks until this form closes.
	''' </summary>
	<STAThread()> Public Shared Sub Main()
		Application.Run(New FormMain)
	End Sub

	Public Sub New()
        MyBase.New()
        ' Creates the menu items and awPrintPreview1 that the Handles clauses below attach to, so
        ' it must run before any of those events can fire.
        Me.InitializeComponent()
    End Sub

    Private Sub menuFileExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuFileExit.Click
        ' Closing the main form ends Application.Run in Main, which ends the program.
        Me.Close()
    End Sub


    Private Sub menuToolDefaultCursor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuToolDefaultCursor.Click
        ' Both checks are set on every click, so exactly one cursor item shows as checked after
        ' either handler runs.
        Me.menuToolDefaultCursor.Checked = True
        Me.menuToolHandCursor.Checked = False
        awPrintPreview1.HandCursorEnabled = False
    End Sub

    Private Sub menuToolHandCursor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuToolHandCursor.Click
        Me.menuToolDefaultCursor.Checked = False
        Me.menuToolHandCursor.Checked = True
        awPrintPreview1.HandCursorEnabled = True
    End Sub

    Private Sub menuHelpReadme_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuHelpReadme.Click
        Try
            ' Process.Start opens the file with its associated program. Any exception, such as a
            ' missing file or no association, is caught and reported in the box below.
            System.Diagnostics.Process.Start(Application.StartupPath + "\Readme_En.txt")
        Catch
            Dim msg As String
            msg = "Readme file is not found.    "
            MessageBox.Show(msg, "Confirmation", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub menuHelpWebsite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuHelpWebsite.Click
        Try
            ' Any failure to launch the browser is ignored without notice to the user.
            System.Diagnostics.Process.Start("http://www.vendor.example/en/")
        Catch
        End Try
    End Sub

    Private Sub menuHelpAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuHelpAbout.Click
        Dim f As New FormDlgAbout
        ' Passing Me makes the form the owner, and the dialog blocks input to it until dismissed.
        f.ShowDialog(Me)
        ' Dispose is called explicitly because closing a form shown with ShowDialog does not
        ' release it.
        f.Dispose()
    End Sub


    ''' <summary>
    ''' Runs each time the preview's current page changes. Coordinates are in the Graphics object's
    ''' current units. Page numbers 1, 2 and 3 get content, and any other number gets only the
    ''' footer.
    ''' </summary>
    Private Sub awPrintPreview1_CurrentPageChanged(ByVal sender As Object, ByVal e As Telsano.PrintPreview.AwGraphicsEventArgs) Handles awPrintPreview1.CurrentPageChanged
        Dim brushBlack As SolidBrush = New SolidBrush(Color.Black)
        Dim message As String
        ' Widths are fractions of a unit. The table grid uses 0.1 and its outer frame uses 0.3, so
        ' the frame looks heavier.
        Dim penBlack01 As Pen = New Pen(Color.Black, (0.1))
        Dim penBlack02 As Pen = New Pen(Color.Black, (0.2))
        Dim penBlack03 As Pen = New Pen(Color.Black, (0.3))

        'begin define formats of string ---------
        Dim sfLeft As StringFormat = New StringFormat
        Dim sfCenter As StringFormat = New StringFormat
        Dim sfRight As StringFormat = New StringFormat
        sfLeft.Alignment = StringAlignment.Near
        sfCenter.Alignment = StringAlignment.Center
        sfRight.Alignment = StringAlignment.Far
        ' NoClip lets text draw past the bottom of its layout rectangle instead of being cut off.
        ' A long message that wraps to more lines than the height allows stays fully visible.
        sfLeft.FormatFlags = StringFormatFlags.NoClip
        sfCenter.FormatFlags = StringFormatFlags.NoClip
        sfRight.FormatFlags = StringFormatFlags.NoClip
        'end define formats of string ------------

        message = e.PageNumber.ToString
        ' The box spans x 20 to 190 and is center-aligned, so the number is centered on x 105,
        ' near the bottom at y 275.
        e.Graphics.DrawString(message, New Font("Arial", 10), brushBlack, New RectangleF(20, 275, 170, 10), sfCenter)

        Select Case e.PageNumber
            Case 1
                message = "Print Preview Control Trial Box"
                e.Graphics.DrawString(message, New Font("Arial Black", 18), brushBlack, New RectangleF(20, 20, 170, 15), sfCenter)

                message = "This is the sample software that used the Print Preview Control that was developed by Telsano. You can buy source codes ( C#2005, VB2005, C#.NET, VB.NET ) of this software."
                e.Graphics.DrawString(message, New Font("Arial", 12), brushBlack, New RectangleF(20, 40, 170, 15), sfLeft)
                ' Frame spans y 60 to 180. Lines at y 90, 120 and 150 divide it into four 30-high
                ' rows, and the line at x 60 divides a label column (20 to 60) from a description
                ' column (60 to 190).
                e.Graphics.DrawRectangle(penBlack03, 20, 60, 170, 120)
                e.Graphics.DrawLine(penBlack01, 20, 90, 190, 90)
                e.Graphics.DrawLine(penBlack01, 20, 120, 190, 120)
                e.Graphics.DrawLine(penBlack01, 20, 150, 190, 150)
                e.Graphics.DrawLine(penBlack01, 60, 60, 60, 180)

                message = "Page Change"
                ' Labels sit at x 24 and descriptions at x 64, 4 units inside their column lines.
                ' Each row's text starts 5 below the row's top line.
                e.Graphics.DrawString(message, New Font("Arial", 12), brushBlack, New RectangleF(24, 65, 40, 10), sfLeft)
                message = "Can display any page by clicking a page move button or by entering a page number."
                ' The 122 by 30 rectangle matches the description column's width minus insets and
                ' the row height, so wrapped text fills one row.
                e.Graphics.DrawString(message, New Font("Arial", 12), brushBlack, New RectangleF(64, 65, 122, 30), sfLeft)

                message = "Scroll"
                e.Graphics.DrawString(message, New Font("Arial", 12), brushBlack, New RectangleF(24, 95, 40, 10), sfLeft)
                message = "Can scroll the position of page that is displayed in the preview screen."
                e.Graphics.DrawString(message, New Font("Arial", 12), brushBlack, New RectangleF(64, 95, 122, 30), sfLeft)

                message = "Zoom"
                e.Graphics.DrawString(message, New Font("Arial", 12), brushBlack, New RectangleF(24, 125, 40, 10), sfLeft)
                message = "Can adjust the scale of page that is displayed in the preview screen by clicking a scale change button or by entering a scale value."
                e.Graphics.DrawString(message, New Font("Arial", 12), brushBlack, New RectangleF(64, 125, 122, 30), sfLeft)

                message = "Print"
                e.Graphics.DrawString(message, New Font("Arial", 12), brushBlack, New RectangleF(24, 155, 40, 10), sfLeft)
                message = "Can output it to a printer. Can set up printer by the print dialog box. Can support printing of plural copies without depending on the function of a printer driver."
                e.Graphics.DrawString(message, New Font("Arial", 12), brushBlack, New RectangleF(64, 155, 122, 30), sfLeft)

            Case 2
                message = "How to draw"
                e.Graphics.DrawString(message, New Font("Arial Black", 18), brushBlack, New RectangleF(20, 20, 170, 15), sfCenter)

                message = "Event data of ChangeCurrentPage has the Graphics as drawing surface of a page. Can execute drawing to this drawing surface by using a method of the Graphics class of the .NETFramework."
                e.Graphics.DrawString(message, New Font("Arial", 12), brushBlack, New RectangleF(20, 40, 170, 20), sfLeft)

                message = "* Uses the DrawString method for drawing of strings."
                e.Graphics.DrawString(message, New Font("Arial", 12), brushBlack, New RectangleF(20, 70, 170, 10), sfLeft)

                message = "String"
                e.Graphics.DrawString(message, New Font("Arial Black", 12), brushBlack, New RectangleF(30, 80, 100, 10), sfLeft)

                message = "* Uses the DrawLine method for drawing of lines."
                e.Graphics.DrawString(message, New Font("Arial", 12), brushBlack, New RectangleF(20, 100, 170, 10), sfLeft)
                e.Graphics.DrawLine(penBlack01, 30, 110, 130, 110)

                message = "* Uses the DrawRectangle method for drawing of rectangles."
                e.Graphics.DrawString(message, New Font("Arial", 12), brushBlack, New RectangleF(20, 130, 170, 10), sfLeft)
                e.Graphics.DrawRectangle(penBlack01, 30, 140, 100, 30)

                message = "* Uses the DrawEllipse method for drawing of ellipse."
                e.Graphics.DrawString(message, New Font("Arial", 12), brushBlack, New RectangleF(20, 190, 170, 10), sfLeft)
                ' The ellipse uses the same 100 by 30 size as the rectangle above it, so it shows
                ' the inscribed shape for comparison.
                e.Graphics.DrawEllipse(penBlack01, 30, 200, 100, 30)

                message = "In addition, can use methods that are implemented in the Graphics class of the .NET Framework."
                e.Graphics.DrawString(message, New Font("Arial", 12), brushBlack, New RectangleF(20, 250, 170, 20), sfLeft)

            Case 3
                message = "Please see the Readme and web site for further details of this control."
                e.Graphics.DrawString(message, New Font("Arial", 12), brushBlack, New RectangleF(20, 20, 170, 10), sfLeft)

        End Select

        ' Brushes, pens and string formats hold GDI+ handles. Because this handler runs on every
        ' page change, they are released here rather than left for finalization.
        brushBlack.Dispose()
        penBlack01.Dispose()
        penBlack02.Dispose()
        penBlack03.Dispose()
        sfLeft.Dispose()
        sfCenter.Dispose()
        sfRight.Dispose()

    End Sub


End Class

End Namespace
