' Stand-in for the maker's library LiveLineD20 (not available here): licence, login, users and rights.
Namespace LiveLineD20
    Public Class clsLoginInfo
        Public AuthenticationSignature As String
    End Class

    Public Class clsCurrentUser
        Public UserTitle As String
        Public UserInfoAutoID As String
        Public OrganizationID As String
        Public LocationID As String
        Public LoginInfo As New clsLoginInfo
        Public IsSuperAdmin As Boolean
        Public IsLoggedIn As Boolean
        Public IsAdmin As Boolean

        Public Sub Logout()
        End Sub

        Public Function CheckAccessRight(AccessRightID As Integer) As Boolean
            Return False
        End Function
    End Class

    Public Class clsLicenseInfo
        Public LocalMACAddress As String
        Public KeyGUID As String
        Public DiskSerialNumber As String
    End Class

    Public Class clsLicense
        Public Info As New clsLicenseInfo
    End Class

    Public Class Splash
        Inherits Form
        Public TableName As String
        Public DemoCount As Integer
        Public Sub New(Demo As Boolean)
        End Sub
    End Class

    Public Class Login
        Inherits Form
        Public Sub New(b As Boolean)
        End Sub
    End Class

    Public Class Authentication
        Inherits Form
        Public Structure MyResults
            Public ReturnType As MyReturnType
        End Structure
        Public Sub New(AccessRightID As Integer, b As Boolean)
        End Sub
        Public Function GetResults() As MyResults
            Return Nothing
        End Function
    End Class

    Public Class UserManagement
        Inherits Form
    End Class

    Public Class LiveLineFrameWorkManagementStudio
        Inherits Form
    End Class

    Public Class About
        Inherits Form
    End Class

    Public Class Waiting
        Inherits Form
        Public WriteOnly Property SetMessage As String
            Set(value As String)
            End Set
        End Property
    End Class
End Namespace
