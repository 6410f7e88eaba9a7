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
        ''' Waits for the PDF file that the PDF printer writes for a job sent after since, and counts
        ''' its pages. Mono sends every job untitled, so the job is known by its time.
        ''' </summary>
        Public Function PdfPages(ByVal since As DateTime) As Integer
            For i As Integer = 1 To 300
                For Each file As String In Directory.GetFiles(PdfFolder, "*.pdf")
                    If System.IO.File.GetLastWriteTime(file) < since Then Continue For
                    Dim text As String = System.IO.File.ReadAllText(file)
                    If text.TrimEnd().EndsWith("%%EOF") Then
                        Return Regex.Matches(text, "/Type\s*/Page\b(?!s)").Count
                    End If
                Next
                Thread.Sleep(100)
            Next
            Return 0
        End Function
    End Module

End Namespace
