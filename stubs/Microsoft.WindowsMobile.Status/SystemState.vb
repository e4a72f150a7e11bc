' Stand-in for the phone's Microsoft.WindowsMobile.Status, a device API that this machine lacks:
' the owner name is the name of this machine's user.
Public Class SystemState
    Public Shared ReadOnly Property OwnerName() As String
        Get
            Return Environment.UserName
        End Get
    End Property
End Class
