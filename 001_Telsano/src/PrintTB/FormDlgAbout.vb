Namespace PrintTB
Public Class FormDlgAbout

    Public Sub New()
        MyBase.New()

        '
        ' Windows フォーム デザイナでのサポートに必要です。
        '
        InitializeComponent()

        '
        ' InitializeComponent() 呼び出しの後に初期化処理を追加してください。
        '
    End Sub

#Region " Form Load "
    Private Sub FormDlgAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set application icon, name, version, ..
        pictureAppIcon.Image = getAppIconImage()

        Dim anAssembly As System.Reflection.Assembly
        Dim attribP As System.Reflection.AssemblyProductAttribute
        Dim attribC As System.Reflection.AssemblyCompanyAttribute
        Dim attribR As System.Reflection.AssemblyCopyrightAttribute

        ' GetExecutingAssembly is the assembly holding this form, so the attributes and version
        ' read below are this program's own.
        anAssembly = System.Reflection.Assembly.GetExecutingAssembly()
        attribP = System.Attribute.GetCustomAttribute(anAssembly, GetType(System.Reflection.AssemblyProductAttribute))
        attribC = System.Attribute.GetCustomAttribute(anAssembly, GetType(System.Reflection.AssemblyCompanyAttribute))
        attribR = System.Attribute.GetCustomAttribute(anAssembly, GetType(System.Reflection.AssemblyCopyrightAttribute))
        ' Each of the three attributes must be declared on the assembly; when one is absent
        ' GetCustomAttribute returns Nothing and reading its property throws.
        labelProduct.Text = attribP.Product
        labelEdition.Text = AppValue.EditionName

        Dim aVersion As System.Version = anAssembly.GetName.Version
        labelVersion.Text = aVersion.Major.ToString & "." & aVersion.Minor.ToString & " ( " & aVersion.ToString & " )"
        labelCompany.Text = attribC.Company
        labelCopyright.Text = attribR.Copyright

        labelInfo1.Text = "You can buy source codes of this software."
        labelInfo2.Text = "Please see web site for further details."
    End Sub '[/Form Load]
#End Region


#Region " Website "

    '
    '   LinkLabel : Website
    '
    Private Sub linkWebsite_LinkClicked( _
         ByVal sender As Object, _
         ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkWebsite.LinkClicked
        Try
            ' Opens the site with the shell's default handler; any failure is ignored, so the
            ' click simply does nothing.
            Process.Start("http://www.telsano.com/en/")
        Catch
        End Try
    End Sub '[/LinkLabel]

#End Region

#Region " Get Icon Image "
    Private Structure SHFILEINFO
        Public hIcon As IntPtr
        Public iIcon As IntPtr
        Public dwAttributes As Integer
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=MAX_PATH)> Public szDisplayName As String
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=80)> Public szTypeName As String
    End Structure

    Private Declare Function apiSHGetFileInfo Lib "shell32.dll" Alias "SHGetFileInfo" (ByVal pszPath As String, ByVal dwFileAttributes As Integer, ByRef psfi As SHFILEINFO, ByVal cbFileInfo As Integer, ByVal uFlags As Integer) As IntPtr
    Private Declare Function apiDestroyIcon Lib "user32.dll" Alias "DestroyIcon" (ByVal hIcon As IntPtr) As Boolean
    Private Const MAX_PATH As Integer = 260
    Private Const SHGFI_ICON As Integer = &H100         '/* get icon */
    ''' <summary>
    ''' Being zero, this flag changes nothing when Or-ed in; SHGetFileInfo returns a large icon
    ''' whenever no small-icon flag is given.
    ''' </summary>
    Private Const SHGFI_LARGEICON As Integer = 0        '/* get large icon */

    Private Function getAppIconImage() As Image
        Dim asm As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()

        Dim fi As New SHFILEINFO()
        Dim hSuccess As IntPtr
        ' GetIcon
        hSuccess = apiSHGetFileInfo( _
            asm.Location, _
            0, _
            fi, _
            System.Runtime.InteropServices.Marshal.SizeOf(fi), _
            SHGFI_ICON Or SHGFI_LARGEICON _
        )
        ' A zero result means the shell call failed and fi holds no icon handle. The handle the
        ' shell gives is copied into the bitmap and then destroyed.
        If Not hSuccess.Equals(IntPtr.Zero) Then
            ' ToBitmap makes a separate bitmap, so the native handle, which Icon.FromHandle does
            ' not take ownership of, can be destroyed right after.
            Dim iconImage As Image = Icon.FromHandle(fi.hIcon).ToBitmap
            apiDestroyIcon(fi.hIcon)
            Return iconImage
        Else
            ' Falls back to the generic application icon from SystemIcons.
            Return SystemIcons.Application.ToBitmap
        End If
    End Function
#End Region

End Class

End Namespace 'PrintTB
