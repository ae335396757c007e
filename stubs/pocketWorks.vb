' Stand-in for pocketWorks.dev, the maker's licence and screen libraries for the device.
Imports System

Namespace pocketWorks.dev

    ' This copy is never registered: every key is refused and nothing can change that.
    Public NotInheritable Class License

        Private Sub New()
        End Sub

        Public Shared ReadOnly Property REGISTERED As Boolean
            Get
                Return False
            End Get
        End Property

        ' The device owner's name; here the name of the logged-in user.
        Public Shared ReadOnly Property OWNER_NAME As String
            Get
                Return Environment.UserName
            End Get
        End Property

        Public Shared Function Register(ByVal key As String) As Boolean
            Return False
        End Function

        Public Shared Sub UnRegister()
        End Sub

    End Class

    ' The device's screen rotation; there is nothing to rotate here.
    Public Class ScreenMode

        Public Sub ChangeMode(ByVal mode As Integer)
        End Sub

    End Class

End Namespace
