Imports System.Diagnostics
Imports System.IO
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports System.Threading

Namespace PrintTB.Tests

    ''' <summary>
    ''' Reaches the private members of the forms under test and answers the modal dialogs they open.
    ''' </summary>
    Friend Module Ui
        Private Const Any As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly

        ''' <summary>The folder where the PDF printer writes each job.</summary>
        Public Const PdfFolder As String = "/var/spool/cups-pdf/out"

        ''' <summary>A member by its name in the source; a WithEvents variable is a property.</summary>
        Public Function [Get](Of T)(ByVal o As Object, ByVal name As String) As T
            Dim type As Type = o.GetType()
            Do While type IsNot Nothing
                Dim field As FieldInfo = type.GetField(name, Any)
                If field IsNot Nothing Then Return DirectCast(field.GetValue(o), T)
                Dim prop As PropertyInfo = type.GetProperty(name, Any)
                If prop IsNot Nothing Then Return DirectCast(prop.GetValue(o, Nothing), T)
                type = type.BaseType
            Loop
            Throw New MissingFieldException(o.GetType().Name, name)
        End Function

        Public Function [Call](ByVal o As Object, ByVal name As String, ByVal ParamArray args As Object()) As Object
            Return o.GetType().GetMethod(name, Any).Invoke(o, args)
        End Function

        Public Sub Key(ByVal o As Object, ByVal handler As String, ByVal keys As Keys)
            [Call](o, handler, Nothing, New KeyEventArgs(keys))
        End Sub

        ''' <summary>Runs answer on the first open form that matches, once it shows.</summary>
        Public Sub WhenShown(ByVal match As Func(Of Form, Boolean), ByVal answer As Action(Of Form))
            Dim timer As New System.Windows.Forms.Timer()
            timer.Interval = 50
            AddHandler timer.Tick, Sub(sender As Object, e As EventArgs)
                                       For Each form As Form In Application.OpenForms
                                           If form.Visible AndAlso match(form) Then
                                               timer.Stop()
                                               timer.Dispose()
                                               answer(form)
                                               Return
                                           End If
                                       Next
                                   End Sub
            timer.Start()
        End Sub

        ''' <summary>Fills in the file name of the open Save dialog and saves.</summary>
        Public Sub Save(ByVal dialog As Form, ByVal path As String)
            Find(Of ComboBox)(dialog, Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
            Find(Of Button)(dialog, Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
        End Sub

        Public Function Find(Of T As Control)(ByVal parent As Control, ByVal match As Func(Of T, Boolean)) As T
            For Each c As Control In parent.Controls
                Dim found As T = TryCast(c, T)
                If found IsNot Nothing AndAlso match(found) Then Return found
                found = Find(c, match)
                If found IsNot Nothing Then Return found
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Waits until the PDF printer has written every job sent so far, and counts the pages of the
        ''' PDF file written after since. Mono sends every job untitled, so each job overwrites the same
        ''' file, and the last job is the one still there once the queue is empty.
        ''' </summary>
        Public Function PdfPages(ByVal since As DateTime) As Integer
            For i As Integer = 1 To 300
                If QueuedJobs() = "" Then Exit For
                Thread.Sleep(100)
            Next
            For Each file As String In Directory.GetFiles(PdfFolder, "*.pdf")
                If System.IO.File.GetLastWriteTime(file) < since Then Continue For
                Return Regex.Matches(System.IO.File.ReadAllText(file), "/Type\s*/Page\b(?!s)").Count
            Next
            Return 0
        End Function

        ''' <summary>The jobs that the printers still hold, as lpstat lists them.</summary>
        Private Function QueuedJobs() As String
            Dim info As New ProcessStartInfo("lpstat", "-o")
            info.UseShellExecute = False
            info.RedirectStandardOutput = True
            Using command As Process = Process.Start(info)
                Dim output As String = command.StandardOutput.ReadToEnd().Trim()
                command.WaitForExit()
                Return output
            End Using
        End Function
    End Module

End Namespace
