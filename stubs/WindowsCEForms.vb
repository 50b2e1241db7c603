' Stand-in for Microsoft.WindowsCE.Forms.InputPanel (.NET Compact Framework), written for this program: the soft
' keyboard of the device. There is none on the desktop, so this keeps the Enabled state and raises EnabledChanged.

Namespace Microsoft.WindowsCE.Forms

    Public Class InputPanel
        Inherits System.ComponentModel.Component

        Private mEnabled As Boolean

        Public Event EnabledChanged As EventHandler

        ''' <summary>True while the soft keyboard is shown; a change raises EnabledChanged.</summary>
        Public Property Enabled() As Boolean
            Get
                Return mEnabled
            End Get
            Set(ByVal value As Boolean)
                If mEnabled = value Then Return
                mEnabled = value
                RaiseEvent EnabledChanged(Me, EventArgs.Empty)
            End Set
        End Property
    End Class

End Namespace
