' Stand-in for Microsoft.WindowsCE.Forms.InputPanel, the device's on-screen keyboard: it only
' remembers whether it is shown and reports changes.
Imports System
Imports System.ComponentModel

Namespace Microsoft.WindowsCE.Forms

    Public Class InputPanel
        Inherits Component

        Private shown As Boolean

        Public Event EnabledChanged As EventHandler

        Public Property Enabled As Boolean
            Get
                Return shown
            End Get
            Set(ByVal value As Boolean)
                If value = shown Then Return
                shown = value
                RaiseEvent EnabledChanged(Me, EventArgs.Empty)
            End Set
        End Property

    End Class

End Namespace
