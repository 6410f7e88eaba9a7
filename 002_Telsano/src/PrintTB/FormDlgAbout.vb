Imports Telsano.Setting
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Drawing

Namespace PrintTB
    Partial Public Class FormDlgAbout
        Private Const MAX_PATH As Integer = 260
        Private Const SHGFI_ICON As Integer = &H100
        ''' <summary>
        ''' Its value is zero, so OR-ing it into the flags adds nothing; the shell returns the large
        ''' icon whenever the small-icon flag is absent.
        ''' </summary>
        Private Const SHGFI_LARGEICON As Integer = &H0

        <DllImport("shell32.dll", EntryPoint:="SHGetFileInfo")> _
        Private Shared Function apiSHGetFileInfo( _
                ByVal pszPath As String, _
                ByVal dwFileAttributes As Integer, _
                ByRef psfi As SHFILEINFO, _
                ByVal cbFileInfo As Integer, _
                ByVal uFlags As Integer) As IntPtr
        End Function

        <DllImport("user32.dll", EntryPoint:="DestroyIcon")> _
        Private Shared Function apiDestroyIcon(ByVal hIcon As IntPtr) As Boolean
        End Function

        ''' <summary>
        ''' Sequential layout with fixed-length inline strings matches the native structure, so
        ''' Marshal.SizeOf gives the byte count the shell call expects in cbFileInfo.
        ''' </summary>
        <StructLayout(LayoutKind.Sequential)> _
        Private Structure SHFILEINFO
            Public hIcon As IntPtr
            Public iIcon As IntPtr
            Public dwAttributes As Integer
            <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=MAX_PATH)> _
            Public szDisplayName As String
            <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=80)> _
            Public szTypeName As String
        End Structure


        Public Sub New()
            InitializeComponent()
        End Sub


        Private Sub FormDlgAbout_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
            pictureAppIcon.Image = getAppIconImage()
            Dim a As Assembly = Assembly.GetExecutingAssembly()
            Dim productAttribute As AssemblyProductAttribute = CType( _
                Attribute.GetCustomAttribute( _
                    a, GetType(AssemblyProductAttribute)), AssemblyProductAttribute)
            Dim companyAttribute As AssemblyCompanyAttribute = CType( _
                Attribute.GetCustomAttribute(a, GetType(AssemblyCompanyAttribute)), _
                    AssemblyCompanyAttribute)
            Dim copyrightAttribute As AssemblyCopyrightAttribute = CType( _
                Attribute.GetCustomAttribute(a, GetType(AssemblyCopyrightAttribute)), _
                    AssemblyCopyrightAttribute)

            Me.labelProduct.Text = productAttribute.Product
            Me.labelEdition.Text = AppValue.EditionName

            Dim appVersion As Version = a.GetName().Version
            Me.labelVersion.Text = appVersion.Major.ToString() & "." & appVersion.Minor.ToString() & " ( " & appVersion.ToString() & " )"

            Me.labelCompany.Text = companyAttribute.Company
            Me.labelCopyright.Text = copyrightAttribute.Copyright

            Me.labelInfo1.Text = "You can buy source codes of this software."
            Me.labelInfo2.Text = "Please see web site for further details."
        End Sub


        Private Sub linkWebsite_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkWebsite.LinkClicked
            Try
                ' Starting the address through the shell hands it to the default handler; if that
                ' throws, the empty Catch leaves the dialog unchanged.
                System.Diagnostics.Process.Start("http://www.telsano.com/en/")
            Catch
            End Try
        End Sub

        Private Function getAppIconImage() As Image
            Dim a As Assembly = Assembly.GetExecutingAssembly()
            Dim img As Image
            Dim hImg As IntPtr
            Dim assocIcon As SHFILEINFO = New SHFILEINFO()

            ' Asks the shell for the icon of this assembly's own file on disk. The return value is
            ' nonzero on success, and the icon handle comes back in assocIcon.
            hImg = apiSHGetFileInfo(a.Location, 0, assocIcon, Marshal.SizeOf(assocIcon), SHGFI_ICON Or SHGFI_LARGEICON)
            If hImg <> IntPtr.Zero Then
                img = System.Drawing.Icon.FromHandle(assocIcon.hIcon).ToBitmap()
                ' The shell's icon handle is ours to destroy once the bitmap holds a copy.
                apiDestroyIcon(assocIcon.hIcon)
            Else
                ' When the shell gives no icon, the generic application icon is used instead, so
                ' both branches assign an image before it is returned.
                img = SystemIcons.Application.ToBitmap()
            End If
            Return img
        End Function
    End Class
End Namespace
