Module modMain

#Region "EXE calls"

    ''' <summary>
    ''' Field order and types must mirror the native structure; reordering breaks the marshalled
    ''' layout.
    ''' </summary>
    Public Structure SHELLEXECUTEEX
        Public cbSize As UInt32
        Public fMask As UInt32
        Public hwnd As IntPtr
        Public lpVerb As IntPtr
        Public lpFile As IntPtr
        Public lpParameters As IntPtr
        Public lpDirectory As IntPtr
        Public nShow As Int32
        Public hInstApp As IntPtr
        Public lpIDList As IntPtr
        Public lpClass As IntPtr
        Public hkeyClass As IntPtr
        Public dwHotKey As UInt32
        Public hIcon As IntPtr
        Public hProcess As IntPtr
    End Structure


    Public Class WIN32API
        '' Declaration
        <System.Runtime.InteropServices.DllImport("coredll", _
        EntryPoint:="ShellExecuteEx")> _
        Public Shared Function ShellExecuteEx(ByRef ex As SHELLEXECUTEEX) As Integer
        End Function

        <System.Runtime.InteropServices.DllImport("coredll", _
        EntryPoint:="LocalAlloc")> _
        Public Shared Function LocalAlloc(ByVal flags As Integer, _
       ByVal size As Integer) As IntPtr
        End Function

        <System.Runtime.InteropServices.DllImport("coredll", _
        EntryPoint:="LocalFree")> _
        Public Shared Sub LocalFree(ByVal ptr As IntPtr)
        End Sub

    End Class

    <System.Runtime.InteropServices.DllImport("coredll.dll", _
    EntryPoint:="CreateProcess")> _
    Private Function CreateProcess(ByVal pszImageName As String, ByVal pszCmdLine As String, _
        ByVal psaProcess As IntPtr, ByVal psaThread As IntPtr, ByVal fInheritHandles As Boolean, _
        ByVal fdwCreate As Integer, ByVal pvEnvironment As IntPtr, ByVal pszCurDir As IntPtr, _
        ByVal psiStartInfo As IntPtr, ByVal pProcInfo As IntPtr) As Integer
    End Function

#End Region

    Public frmMain As frmMain

    Public Sub Main()
        Application.Run(New frmMain())
    End Sub

    Public Function CallHelp(Optional ByVal Topic As String = "Main_Contents") As Boolean

        ' A nonzero result means the process started; the topic follows "#" as an anchor inside
        ' the help file.
        If CreateProcess("PegHelp.exe", "Shop2GoHelp.htm#" & Topic, IntPtr.Zero, IntPtr.Zero, False, _
         0, IntPtr.Zero, IntPtr.Zero, IntPtr.Zero, IntPtr.Zero) <> 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    Public Sub ExecBrowser(Optional ByVal docname As String = "\windows\default.htm")

        ' UTF-16 takes two bytes per character, plus two for the terminating null; the default
        ' path has 20 characters, so 42 bytes.
        Dim size As Integer = (docname.Length * 2) + 2
        ' The &H40 flag zero-fills the block, so the two trailing bytes left uncopied form the
        ' null terminator.
        Dim ptr As IntPtr = WIN32API.LocalAlloc(&H40, size)
        System.Runtime.InteropServices.Marshal.Copy( _
          System.Text.Encoding.Unicode.GetBytes(docname), 0, ptr, size - 2)

        Dim sei As New SHELLEXECUTEEX
        With sei
            ' 60 is the byte size of SHELLEXECUTEEX with its 15 fields at 4 bytes each, so it only
            ' matches where IntPtr is 4 bytes.
            .cbSize = Convert.ToUInt32(60)
            .dwHotKey = Convert.ToUInt32(0)
            .fMask = Convert.ToUInt32(0)
            .hIcon = IntPtr.Zero
            .hInstApp = IntPtr.Zero
            .hProcess = IntPtr.Zero
            .lpClass = IntPtr.Zero
            .lpDirectory = IntPtr.Zero
            .lpIDList = IntPtr.Zero
            .lpParameters = IntPtr.Zero
            .lpVerb = IntPtr.Zero
            .nShow = 0
            .lpFile = ptr
        End With
        ' INVOKE ShellExecuteEx.
        WIN32API.ShellExecuteEx(sei)

        ' The block is freed only after ShellExecuteEx returns, since lpFile points into it during
        ' the call.
        WIN32API.LocalFree(ptr)

    End Sub

    ''' <summary>
    ''' A new bitmap is returned; the source is only read.
    ''' </summary>
    Public Function FakeTransparency(ByRef bmp As System.Drawing.Bitmap, ByVal bgcolor As System.Drawing.Color) As System.Drawing.Bitmap
        Dim imgattr As System.Drawing.Imaging.ImageAttributes
        'first make a new bitmap we will copy our transparent bitmap to: 
        Dim ret As New System.Drawing.Bitmap(bmp.Width, bmp.Height)
        'now make a graphics control to draw on the non transparent bitmap 
        Dim grp As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(ret)
        'first set up the rectangle we have to fill (all of it): 
        Dim rect As New System.Drawing.Rectangle(0, 0, bmp.Width, bmp.Height)
        'now make a solid brush of the non-transparent color you need: 
        Dim bg As New System.Drawing.SolidBrush(bgcolor)
        'first color the background of the bitmap with the wanted color: 
        grp.FillRectangle(bg, rect)
        imgattr = New System.Drawing.Imaging.ImageAttributes
        'take the transparent color from your bitmap: 
        Dim keyColor As System.Drawing.Color = bmp.GetPixel(1, 1)
        'and set up the imageattributes so that this color is not drawn 
        imgattr.SetColorKey(keyColor, keyColor)
        'set up the rear rectangle(the whole bitmap): 
        Dim srcRect As New System.Drawing.Rectangle(0, 0, bmp.Width, bmp.Height)
        'and at last - draw your bitmap to the ret bitmap: 
        grp.DrawImage(bmp, srcRect, 0, 0, bmp.Width, bmp.Height, System.Drawing.GraphicsUnit.Pixel, imgattr)
        'simply return your new bitmap               
        Return ret

    End Function

    Public swFirstRun As Boolean = False

    Public clsDBaseHelp As New dialog_it_dll.clsDBaseFunctions

End Module
