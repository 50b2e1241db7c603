Imports System.Runtime.InteropServices

''' <summary>This class obtains the window HANDLES from the hwndRequester method.  +
'''         This would result in EXPAND and for whatever reason VB.NET does not like +
'''         handles being passed the declared Api's.  This class is used to modularize +
'''         the functionality and correct the problem</summary>
Public Class clsFullScreen

    Private Const SHFS_SHOWTASKBAR As Integer = &H1
    Private Const SHFS_HIDETASKBAR As Integer = &H2
    Private Const SHFS_SHOWSIPBUTTON As Integer = &H4
    Private Const SHFS_HIDESIPBUTTON As Integer = &H8
    Private Const SHFS_SHOWSTARTICON As Integer = &H10
    Private Const SHFS_HIDESTARTICON As Integer = &H20

    Private Declare Function SHFullScreen Lib "aygshell.dll" (ByVal hwndRequester As IntPtr, ByVal dwState As Integer) As Integer
    Private Declare Function GetCapture Lib "coredll.dll" () As IntPtr

    ''' <summary>Makes the given form full screen, hiding the CLR taskbar</summary>
    Public Sub New(ByRef theForm As Form)

        Dim theHandle As IntPtr

        ' get the window handle
        With theForm
            ' Capturing the mouse makes this form the capture window, so GetCapture returns its
            ' handle; capture is released right away.
            .Capture = True
            theHandle = GetCapture()
            .Capture = False

            ' Removing the border and control boxes and maximizing lets the form fill the screen.
            .ControlBox = False
            .MaximizeBox = False
            .FormBorderStyle = FormBorderStyle.None
            .WindowState = FormWindowState.Maximized
            ' Without a window manager maximizing does nothing here: fill the Pocket PC's screen.
            .ClientSize = New Size(240, 320)
        End With

        ' hide the taskbar (note that this does NOT restore it)
        SHFullScreen(theHandle, SHFS_HIDETASKBAR)

        ' Each flag is applied in its own call. The SIP button and Start icon are also not
        ' restored here.
        SHFullScreen(theHandle, SHFS_HIDESIPBUTTON)

        SHFullScreen(theHandle, SHFS_HIDESTARTICON)
    End Sub

End Class
