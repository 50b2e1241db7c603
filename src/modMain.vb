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

    Public frmMain As frm_Main

    Public Sub Main()
        frmMain = New frm_Main()
        Application.Run(frmMain)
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

    ''' <summary>Puts [ ] * and % of a DataView LIKE value in brackets, so that they match as typed.</summary>
    Public Function EscapeLikeValue(ByVal Value As String) As String
        Return System.Text.RegularExpressions.Regex.Replace(Value, "[\[\]*%]", "[$0]")
    End Function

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
        grp.Dispose()
        bg.Dispose()
        imgattr.Dispose()
        'simply return your new bitmap               
        Return ret

    End Function

    Public swFirstRun As Boolean = False

    Public clsDBaseHelp As New dialog_it_dll.clsDBaseFunctions

#Region "Globals"
    Public DBaseHandling As int_pW_DatabaseHandling
    Public int_pW_LanguageText As int_pW_LanguageText
    ''' <summary>True lets the database class reopen the connection whenever it gets closed.</summary>
    Public swDBEventEnabled As Boolean = False
    Public iDaysLeft As Integer
    Public intDecimal As String = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
    Public intCurrency As String = Globalization.CultureInfo.CurrentCulture.NumberFormat.CurrencySymbol
    ' Settings of the tblConfigs row: fldWithMoney, fldAdd1, fldAdd3 and fldDesktop.
    Public WithMoney As Boolean = True
    Public PlaySound As Boolean
    Public InclCatHeader As Boolean = True
    Public swDesktop As Boolean
    Public wkBackColor, wkMenuBackColor, wkButtonColor, wkTabBackColor, wkTabHeadColor, wkTabSelColor As Color

    Public Enum tbarType
        dialog
        choice
        listcontent
    End Enum

    Public Enum Soundtype
        MenuSelect
    End Enum

    Public ReadOnly Property intConDatabase() As System.Data.SqlServerCe.SqlCeConnection
        Get
            Return DBaseHandling.conDatabase
        End Get
    End Property

    Public Function AppPath() As String
        Return IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
    End Function

    Public Function GetVersion() As String
        Return System.Reflection.Assembly.GetExecutingAssembly.FullName.Split(","c)(1)
    End Function

    Public Sub PlayMenuSound(ByVal Sound As Soundtype)
        If PlaySound Then System.Media.SystemSounds.Beep.Play()
    End Sub

    ''' <summary>
    ''' Rebuilds the toolbar: dialog gives OK, Cancel, Help; choice gives Back, New, Help, Refresh;
    ''' listcontent gives Back, Expand, Help. The image index of each button is its position.
    ''' Help is a push button whose Pushed state the forms set themselves. Like every form on
    ''' the Pocket PC, the toolbar's form fills the 240x320 screen: a form still at its designed
    ''' size gets 268 pixels above the toolbar.
    ''' </summary>
    Public Sub MakeToolbar(ByVal tb As ToolBar, ByVal Type As tbarType)
        Dim TextIDs() As String
        Select Case Type
            Case tbarType.dialog
                TextIDs = New String() {"tbar_OK", "tbar_Cancel", "tbar_Help"}
            Case tbarType.choice
                TextIDs = New String() {"tbar_Back", "tbar_New", "tbar_Help", "tbar_Refresh"}
            Case Else
                TextIDs = New String() {"tbar_Back", "tbar_Expand", "tbar_Help"}
        End Select
        tb.Buttons.Clear()
        tb.Dock = DockStyle.Bottom
        tb.TextAlign = ToolBarTextAlign.Right
        For i As Integer = 0 To TextIDs.Length - 1
            Dim tbButton As New ToolBarButton(int_pW_LanguageText.getMessage(TextIDs(i)))
            tbButton.ImageIndex = i
            tb.Buttons.Add(tbButton)
        Next
        If tb.FindForm.ClientSize.Width <> 240 Then tb.FindForm.ClientSize = New Size(240, 268 + tb.Height)
    End Sub

    ''' <summary>
    ''' Reads the colours stored in tblConfigs.fldAdd2 (six ARGB values); an empty field gives the
    ''' default colours.
    ''' </summary>
    Public Sub LoadColors()
        Dim cmdSelect As New System.Data.SqlServerCe.SqlCeCommand("SELECT fldAdd2 FROM tblConfigs WHERE fldID = 0", intConDatabase)
        Dim strColors() As String = Convert.ToString(cmdSelect.ExecuteScalar()).Split(";"c)
        cmdSelect.Dispose()
        If strColors.Length < 6 Then
            strColors = New String() {Color.SeaShell.ToArgb, Color.PeachPuff.ToArgb, Color.PeachPuff.ToArgb, Color.SeaShell.ToArgb, Color.PeachPuff.ToArgb, Color.LightSteelBlue.ToArgb}
        End If
        wkBackColor = Color.FromArgb(CInt(strColors(0)))
        wkMenuBackColor = Color.FromArgb(CInt(strColors(1)))
        wkButtonColor = Color.FromArgb(CInt(strColors(2)))
        wkTabBackColor = Color.FromArgb(CInt(strColors(3)))
        wkTabHeadColor = Color.FromArgb(CInt(strColors(4)))
        wkTabSelColor = Color.FromArgb(CInt(strColors(5)))
    End Sub
#End Region

End Module
