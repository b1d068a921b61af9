' Stand-in for the maker's library LiveLineD20 (not available here): licence, login, users and rights.
Imports System.IO
Imports System.Net.NetworkInformation

Namespace LiveLineD20
    Public Class clsLoginInfo
        ''' <summary>The session's signature, new at every login; stored with edits and access logs.</summary>
        Public AuthenticationSignature As String
    End Class

    ''' <summary>The signed-in user: a row of tblUserInfo; the rights are the user's rows in tblUserRights.</summary>
    Public Class clsCurrentUser
        Public UserTitle As String
        Public UserInfoAutoID As String
        Public OrganizationID As String
        Public LocationID As String
        Public LoginInfo As New clsLoginInfo
        Public IsSuperAdmin As Boolean
        Public IsLoggedIn As Boolean
        Public IsAdmin As Boolean
        Friend UserName As String

        Friend Sub SignIn(User As DataRow)
            UserName = User("UserName").ToString
            UserTitle = User("UserTitle").ToString
            UserInfoAutoID = User("UserInfoAutoID").ToString
            OrganizationID = User("OrganizationID").ToString
            LocationID = User("LocationID").ToString
            IsAdmin = CBool(User("IsAdmin"))
            IsSuperAdmin = CBool(User("IsSuperAdmin"))
            LoginInfo = New clsLoginInfo With {.AuthenticationSignature = Guid.NewGuid.ToString}
            IsLoggedIn = True
        End Sub

        Public Sub Logout()
            IsLoggedIn = False
            IsAdmin = False
            IsSuperAdmin = False
            UserName = Nothing
            UserTitle = Nothing
            UserInfoAutoID = Nothing
            OrganizationID = Nothing
            LocationID = Nothing
            LoginInfo = New clsLoginInfo
        End Sub

        ''' <summary>True when the signed-in user holds the right (a live row in tblUserRights).</summary>
        Public Function CheckAccessRight(AccessRightID As Integer) As Boolean
            Return IsLoggedIn AndAlso HoldsRight(UserInfoAutoID, AccessRightID)
        End Function

        Friend Shared Function HoldsRight(UserInfoAutoID As String, AccessRightID As Integer) As Boolean
            Return CInt(DB.ExecuteScalar("SELECT COUNT(*) FROM tblUserRights WHERE UserInfoAutoID=@p0 AND AccessRightID=@p1 AND IsDeleted=0", UserInfoAutoID, AccessRightID)) > 0
        End Function

        ''' <summary>The live user of that name whose password is Password (compared exactly), or Nothing.</summary>
        Friend Shared Function FindUser(UserName As String, Password As String) As DataRow
            For Each user As DataRow In DB.Fill("SELECT * FROM tblUserInfo WHERE UserName=@p0 AND IsDeleted=0", UserName.Trim).Rows
                If Convert.ToString(user("UserPassword")) = Password Then Return user
            Next
            Return Nothing
        End Function
    End Class

    ''' <summary>What identifies this machine: read from it, the same on every run. No licence key exists, so KeyGUID stays Nothing.</summary>
    Public Class clsLicenseInfo
        Public LocalMACAddress As String = ReadMACAddress()
        Public KeyGUID As String
        Public DiskSerialNumber As String = ReadDiskSerialNumber()

        ''' <summary>The physical address of the first network interface (by name) that is not the loopback; else the machine's name.</summary>
        Private Shared Function ReadMACAddress() As String
            Try
                For Each nic As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces.Where(Function(n) n.NetworkInterfaceType <> NetworkInterfaceType.Loopback).OrderBy(Function(n) n.Name)
                    Dim mac As String = nic.GetPhysicalAddress.ToString
                    If mac.Trim("0"c) <> "" Then Return mac
                Next
            Catch
            End Try
            Return Environment.MachineName
        End Function

        ''' <summary>The serial number of the first disk that reports one (Linux: /sys/block); else the machine's name.</summary>
        Private Shared Function ReadDiskSerialNumber() As String
            Try
                For Each disk As String In Directory.GetDirectories("/sys/block").OrderBy(Function(d) d)
                    For Each file As String In {Path.Combine(disk, "serial"), Path.Combine(disk, "device", "serial")}
                        If IO.File.Exists(file) AndAlso IO.File.ReadAllText(file).Trim <> "" Then Return IO.File.ReadAllText(file).Trim
                    Next
                Next
            Catch
            End Try
            Return Environment.MachineName
        End Function
    End Class

    Public Class clsLicense
        Public Info As New clsLicenseInfo
        ''' <summary>The demo limit Splash applied: the table counted, its rows then, and the most it may hold.</summary>
        Friend DemoTableName As String
        Friend DemoRows As Integer = -1
        Friend DemoCount As Integer

        ''' <summary>The licence check. The stand-in holds no licence key and makes none, so it refuses.</summary>
        Friend Function Check() As Boolean
            Return False
        End Function
    End Class

    ''' <summary>
    ''' Shows while it checks the licence. The check refuses; a demo (New(True)) then goes on while TableName holds no
    ''' more than DemoCount rows. Otherwise it says why, sets CloseApplication and stays until it is closed.
    ''' </summary>
    Public Class Splash
        Inherits Form
        Public TableName As String
        Public DemoCount As Integer
        Private ReadOnly _Demo As Boolean
        Private ReadOnly _Status As New Label With {.Location = New Point(20, 100), .Size = New Size(380, 56), .Text = "Checking licence ..."}
        Private ReadOnly _Close As New Button With {.Text = "&Close", .Location = New Point(324, 162), .Size = New Size(76, 28), .Visible = False}
        Private _Checked As Boolean

        Public Sub New(Demo As Boolean)
            _Demo = Demo
            Text = ProgramInfo.Name
            FormBorderStyle = FormBorderStyle.FixedSingle
            ControlBox = False
            StartPosition = FormStartPosition.CenterScreen
            ClientSize = New Size(420, 200)
            Dim title As New Label With {.Text = ProgramInfo.Name, .Dock = DockStyle.Top, .Height = 90, .TextAlign = ContentAlignment.MiddleCenter,
                                         .Font = New Font(FontFamily.GenericSansSerif, 24, FontStyle.Bold)}
            Skin.SkinTitle(title)
            AddHandler _Close.Click, Sub() Close()
            Controls.AddRange({_Status, _Close, title})
            Skin.SkinForm(Me)
            AddHandler Shown, Sub()
                                  Refresh()
                                  CheckLicence()
                                  If Not _Close.Visible Then Close()
                              End Sub
        End Sub

        ''' <summary>Closing the splash early does not skip the check.</summary>
        Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
            CheckLicence()
            MyBase.OnFormClosing(e)
        End Sub

        Private Sub CheckLicence()
            If _Checked Then Exit Sub
            _Checked = True
            Try
                If License.Check() Then Exit Sub
                If Not _Demo Then
                    Refuse("There is no licence key for this machine (" & License.Info.LocalMACAddress & "), so the program closes.")
                    Exit Sub
                End If
                Dim rows As Integer = DB.GetRowCount(TableName, Nothing)
                License.DemoTableName = TableName
                License.DemoRows = rows
                License.DemoCount = DemoCount
                If rows > DemoCount Then
                    Refuse("This is the demo: it works while " & TableName & " holds no more than " & DemoCount & " rows. It holds " & rows & ", so the program closes.")
                Else
                    _Status.Text = "Demo: " & TableName & " holds " & rows & " of " & DemoCount & " rows."
                End If
            Catch ex As Exception
                Refuse("The licence could not be checked, so the program closes: " & ex.Message)
            End Try
        End Sub

        Private Sub Refuse(Message As String)
            CloseApplication = True
            _Status.Text = Message
            _Status.ForeColor = Color.FromArgb(255, 223, 58, 58)
            _Close.Visible = True
            AcceptButton = _Close
            _Close.Focus()
        End Sub
    End Class

    ''' <summary>User name and password boxes with OK and Cancel, laid out on a dialog; Login and Authentication share it.</summary>
    Friend Class Credentials
        Public Event Accepted()
        Public ReadOnly UserName As New TextBox With {.Name = "txtUserName", .Location = New Point(110, 44), .Width = 220}
        Public ReadOnly Password As New TextBox With {.Name = "txtPassword", .Location = New Point(110, 76), .Width = 220, .PasswordChar = "*"c}
        Private ReadOnly _Owner As Form

        Public Sub New(Owner As Form, Title As String, Caption As String)
            _Owner = Owner
            Owner.Text = Title
            Owner.FormBorderStyle = FormBorderStyle.FixedDialog
            Owner.StartPosition = FormStartPosition.CenterScreen
            Owner.ClientSize = New Size(344, 152)
            Owner.MaximizeBox = False
            Owner.MinimizeBox = False
            Dim head As New Label With {.Text = Caption, .Dock = DockStyle.Top, .Height = 28, .TextAlign = ContentAlignment.MiddleLeft}
            Skin.SkinTitle(head)
            Dim ok As New Button With {.Text = "&OK", .Location = New Point(174, 112), .Size = New Size(75, 28)}
            Dim cancel As New Button With {.Text = "&Cancel", .Location = New Point(255, 112), .Size = New Size(75, 28)}
            AddHandler ok.Click, Sub() RaiseEvent Accepted()
            AddHandler cancel.Click, Sub() Owner.Close()
            Owner.Controls.AddRange({head, New Label With {.Text = "User name", .Location = New Point(12, 47), .AutoSize = True}, UserName,
                                     New Label With {.Text = "Password", .Location = New Point(12, 79), .AutoSize = True}, Password, ok, cancel})
            Owner.AcceptButton = ok
            Owner.CancelButton = cancel
            Skin.SkinForm(Owner)
            AddHandler Owner.Shown, Sub() If UserName.Text = "" Then UserName.Focus() Else Password.Focus()
        End Sub

        Public Sub Refuse(Message As String)
            Dim msg As New MessageBox2(Message, _Owner.Text, MessageBox2.MessageIcons.Error)
            msg.ShowDialog()
            Password.Clear()
            Password.Focus()
        End Sub
    End Class

    ''' <summary>Checks the user name and password against tblUserInfo and signs the user in as CurrentUser; Cancel leaves nobody signed in.</summary>
    Public Class Login
        Inherits Form
        Private ReadOnly _Credentials As Credentials

        Public Sub New(b As Boolean)
            _Credentials = New Credentials(Me, "Login", ProgramInfo.Name & ": sign in")
            AddHandler _Credentials.Accepted, AddressOf SignIn
        End Sub

        Private Sub SignIn()
            Try
                Dim user As DataRow = clsCurrentUser.FindUser(_Credentials.UserName.Text, _Credentials.Password.Text)
                If user Is Nothing Then
                    _Credentials.Refuse("Wrong user name or password.")
                    Exit Sub
                End If
                CurrentUser.SignIn(user)
                Close()
            Catch ex As Exception
                ShowError(Err)
            End Try
        End Sub
    End Class

    ''' <summary>Asks for the password of a user who holds the right (or is a super admin): AuthenticationApproval, or Cancel.</summary>
    Public Class Authentication
        Inherits Form
        Public Structure MyResults
            Public ReturnType As MyReturnType
        End Structure

        Private _Results As MyResults
        Private ReadOnly _AccessRightID As Integer
        Private ReadOnly _Credentials As Credentials

        Public Sub New(AccessRightID As Integer, b As Boolean)
            _AccessRightID = AccessRightID
            _Credentials = New Credentials(Me, "Authentication", "Password of a user with right " & AccessRightID)
            _Credentials.UserName.Text = CurrentUser.UserName
            AddHandler _Credentials.Accepted, AddressOf Approve
        End Sub

        Private Sub Approve()
            Try
                Dim user As DataRow = clsCurrentUser.FindUser(_Credentials.UserName.Text, _Credentials.Password.Text)
                If user Is Nothing Then
                    _Credentials.Refuse("Wrong user name or password.")
                ElseIf Not CBool(user("IsSuperAdmin")) AndAlso Not clsCurrentUser.HoldsRight(user("UserInfoAutoID").ToString, _AccessRightID) Then
                    _Credentials.Refuse(user("UserName").ToString & " does not hold right " & _AccessRightID & ".")
                Else
                    _Results.ReturnType = MyReturnType.AuthenticationApproval
                    Close()
                End If
            Catch ex As Exception
                ShowError(Err)
            End Try
        End Sub

        Public Function GetResults() As MyResults
            Return _Results
        End Function
    End Class

    ''' <summary>The users of tblUserInfo: add a user, change name, title, admin flag and password, grant and revoke rights (ids) in tblUserRights.</summary>
    Public Class UserManagement
        Inherits Form
        Private ReadOnly _Users As New DataGridView With {.Name = "grdUsers", .Location = New Point(12, 40), .Size = New Size(300, 340), .ReadOnly = True,
            .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .RowHeadersVisible = False, .MultiSelect = False,
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill, .SelectionMode = DataGridViewSelectionMode.FullRowSelect}
        Private ReadOnly _UserName As New TextBox With {.Name = "txtUserName", .Location = New Point(420, 40), .Width = 200}
        Private ReadOnly _UserTitle As New TextBox With {.Name = "txtUserTitle", .Location = New Point(420, 70), .Width = 200}
        Private ReadOnly _Password As New TextBox With {.Name = "txtPassword", .Location = New Point(420, 100), .Width = 200, .PasswordChar = "*"c}
        Private ReadOnly _IsAdmin As New CheckBox With {.Name = "chkIsAdmin", .Text = "Admin", .Location = New Point(420, 128), .AutoSize = True}
        Private ReadOnly _Rights As New ListBox With {.Name = "lstRights", .Location = New Point(324, 214), .Size = New Size(150, 166)}
        Private ReadOnly _RightID As New TextBox With {.Name = "txtRightID", .Location = New Point(486, 214), .Width = 134}
        Private ReadOnly _Status As New Label With {.Location = New Point(12, 390), .Size = New Size(440, 24)}
        Private _UserInfoAutoID As String

        Public Sub New()
            Text = "User Management"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterScreen
            ClientSize = New Size(632, 424)
            MaximizeBox = False
            MinimizeBox = False
            KeyPreview = True
            Dim head As New Label With {.Text = "Users and their rights", .Dock = DockStyle.Top, .Height = 28, .TextAlign = ContentAlignment.MiddleLeft}
            Skin.SkinTitle(head)
            Skin.SkinGrid(_Users)
            Dim addNew As Button = NewButton("&New", 324, 156, AddressOf NewUser)
            Dim save As Button = NewButton("&Save", 406, 156, AddressOf SaveUser)
            Dim grant As Button = NewButton("&Grant", 486, 244, AddressOf GrantRight)
            Dim revoke As Button = NewButton("&Revoke", 486, 276, AddressOf RevokeRight)
            Dim close As Button = NewButton("&Close", 544, 388, Sub() Me.Close())
            Controls.AddRange({head, _Users, _UserName, _UserTitle, _Password, _IsAdmin, _Rights, _RightID, _Status, addNew, save, grant, revoke, close,
                               Caption("User name", 40), Caption("Title", 70), Caption("Password", 100),
                               New Label With {.Text = "Rights held (AccessRightID); type an id to grant:", .Location = New Point(324, 192), .AutoSize = True}})
            Skin.SkinForm(Me)
            CancelButton = close
            AddHandler _Users.SelectionChanged, Sub() ShowUser()
            AddHandler _Users.DataBindingComplete, Sub() _Users.Columns("UserInfoAutoID").Visible = False
            LoadUsers(Nothing)
        End Sub

        Private Function NewButton(Title As String, X As Integer, Y As Integer, Handler As Action) As Button
            Dim b As New Button With {.Text = Title, .Location = New Point(X, Y), .Size = New Size(76, 28)}
            AddHandler b.Click, Sub() Handler()
            Return b
        End Function

        Private Shared Function Caption(Title As String, Y As Integer) As Label
            Return New Label With {.Text = Title, .Location = New Point(324, Y + 3), .AutoSize = True}
        End Function

        Private Sub LoadUsers(SelectID As String)
            _Users.DataSource = DB.Fill("SELECT UserInfoAutoID, UserName AS [User name], UserTitle AS Title, IsAdmin AS Admin FROM tblUserInfo WHERE IsDeleted=0 ORDER BY UserName")
            For Each row As DataGridViewRow In _Users.Rows
                If row.Cells("UserInfoAutoID").Value.ToString = SelectID Then _Users.CurrentCell = row.Cells("User name")
            Next
            ShowUser()
        End Sub

        Private Sub ShowUser()
            If _Users.CurrentRow Is Nothing Then Exit Sub
            Dim user As DataRowView = CType(_Users.CurrentRow.DataBoundItem, DataRowView)
            _UserInfoAutoID = user("UserInfoAutoID").ToString
            _UserName.Text = user("User name").ToString
            _UserTitle.Text = user("Title").ToString
            _IsAdmin.Checked = CBool(user("Admin"))
            _Password.Clear()
            ShowRights()
        End Sub

        Private Sub ShowRights()
            _Rights.Items.Clear()
            If _UserInfoAutoID Is Nothing Then Exit Sub
            For Each right As DataRow In DB.Fill("SELECT DISTINCT AccessRightID FROM tblUserRights WHERE UserInfoAutoID=@p0 AND IsDeleted=0 ORDER BY AccessRightID", _UserInfoAutoID).Rows
                _Rights.Items.Add(CInt(right("AccessRightID")))
            Next
        End Sub

        Private Sub NewUser()
            _UserInfoAutoID = Nothing
            _UserName.Clear()
            _UserTitle.Clear()
            _Password.Clear()
            _IsAdmin.Checked = False
            _Rights.Items.Clear()
            Say("New user: enter the name, title and password, then Save.", Color.Black)
            _UserName.Focus()
        End Sub

        Private Sub SaveUser()
            Try
                Dim name As String = _UserName.Text.Trim
                If name = "" Then Say("Enter the user name", Color.Red) : _UserName.Focus() : Exit Sub
                If DB.CheckUnique("tblUserInfo", "UserInfoAutoID", _UserInfoAutoID, "UserName", name, "IsDeleted=0") Then Say("User " & name & " already exists", Color.Red) : Exit Sub
                If _UserInfoAutoID Is Nothing Then
                    If _Password.Text = "" Then Say("Enter a password for the new user", Color.Red) : _Password.Focus() : Exit Sub
                    _UserInfoAutoID = Guid.NewGuid.ToString
                    DB.ExecuteNonQuery("INSERT INTO tblUserInfo (UserInfoAutoID, UserName, UserTitle, UserPassword, IsAdmin, IsSuperAdmin, OrganizationID, LocationID, IsDeleted) VALUES (@p0, @p1, @p2, @p3, @p4, 0, @p5, @p6, 0)",
                                       _UserInfoAutoID, name, _UserTitle.Text.Trim, _Password.Text, _IsAdmin.Checked, CurrentUser.OrganizationID, CurrentUser.LocationID)
                Else
                    DB.ExecuteNonQuery("UPDATE tblUserInfo SET UserName=@p1, UserTitle=@p2, IsAdmin=@p3 WHERE UserInfoAutoID=@p0", _UserInfoAutoID, name, _UserTitle.Text.Trim, _IsAdmin.Checked)
                    If _Password.Text <> "" Then DB.ExecuteNonQuery("UPDATE tblUserInfo SET UserPassword=@p1 WHERE UserInfoAutoID=@p0", _UserInfoAutoID, _Password.Text)
                End If
                LoadUsers(_UserInfoAutoID)
                Say("User " & name & " saved", Color.Green)
            Catch ex As Exception
                ShowError(Err)
            End Try
        End Sub

        Private Sub GrantRight()
            Try
                Dim right As Integer
                If _UserInfoAutoID Is Nothing Then Say("Save the user first", Color.Red) : Exit Sub
                If Not Integer.TryParse(_RightID.Text.Trim, right) Then Say("Type the right's id (a number)", Color.Red) : _RightID.Focus() : Exit Sub
                If Not clsCurrentUser.HoldsRight(_UserInfoAutoID, right) Then
                    DB.ExecuteNonQuery("INSERT INTO tblUserRights (UserRightAutoID, UserInfoAutoID, AccessRightID, IsDeleted) VALUES (@p0, @p1, @p2, 0)", Guid.NewGuid.ToString, _UserInfoAutoID, right)
                End If
                _RightID.Clear()
                ShowRights()
                Say("Right " & right & " granted to " & _UserName.Text.Trim, Color.Green)
            Catch ex As Exception
                ShowError(Err)
            End Try
        End Sub

        Private Sub RevokeRight()
            Try
                If _Rights.SelectedItem Is Nothing Then Say("Pick the right to revoke", Color.Red) : Exit Sub
                Dim right As Integer = CInt(_Rights.SelectedItem)
                DB.ExecuteNonQuery("UPDATE tblUserRights SET IsDeleted=1 WHERE UserInfoAutoID=@p0 AND AccessRightID=@p1", _UserInfoAutoID, right)
                ShowRights()
                Say("Right " & right & " revoked from " & _UserName.Text.Trim, Color.Green)
            Catch ex As Exception
                ShowError(Err)
            End Try
        End Sub

        Private Sub Say(Message As String, MessageColor As Color)
            DisplayStatusMessage(Message, _Status, MessageColor)
        End Sub
    End Class

    ''' <summary>The framework's admin tool: this machine's identity, the licence and demo state, and the program versions recorded in tblVersion.</summary>
    Public Class LiveLineFrameWorkManagementStudio
        Inherits Form

        Public Sub New()
            Text = "LiveLine Framework Management Studio"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterScreen
            ClientSize = New Size(520, 400)
            MaximizeBox = False
            MinimizeBox = False
            Dim head As New Label With {.Text = Text, .Dock = DockStyle.Top, .Height = 28, .TextAlign = ContentAlignment.MiddleLeft}
            Skin.SkinTitle(head)
            Dim demo As String = If(License.DemoRows < 0, "not checked in this run",
                                    License.DemoTableName & " holds " & License.DemoRows & " of the " & License.DemoCount & " rows the demo allows")
            Dim facts As New Label With {.Location = New Point(12, 36), .Size = New Size(496, 110), .Text =
                "Program: " & ProgramInfo.Name & " " & ProgramInfo.Version & " (" & ApplicationInfo.ApplicationAutoID & ")" & vbNewLine &
                "MAC address: " & License.Info.LocalMACAddress & vbNewLine &
                "Disk serial number: " & License.Info.DiskSerialNumber & vbNewLine &
                "Licence: " & If(License.Check(), "key " & License.Info.KeyGUID, "no licence key; running as the demo") & vbNewLine &
                "Demo: " & demo & vbNewLine &
                "Signed in: " & CurrentUser.UserTitle}
            Dim versions As New DataGridView With {.Location = New Point(12, 150), .Size = New Size(496, 200), .ReadOnly = True,
                .AllowUserToAddRows = False, .RowHeadersVisible = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
            Skin.SkinGrid(versions)
            versions.DataSource = DB.Fill("SELECT ApplicationVersion AS [Version], UpdatedOn AS [Recorded on] FROM tblVersion ORDER BY VersionAutoID DESC")
            Dim close As New Button With {.Text = "&Close", .Location = New Point(432, 362), .Size = New Size(76, 28)}
            AddHandler close.Click, Sub() Me.Close()
            Controls.AddRange({head, facts, versions, close})
            Skin.SkinForm(Me)
            CancelButton = close
        End Sub
    End Class

    ''' <summary>The program's name and version, and the licence state.</summary>
    Public Class About
        Inherits Form

        Public Sub New()
            Text = "About " & ProgramInfo.Name
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterScreen
            ClientSize = New Size(360, 170)
            MaximizeBox = False
            MinimizeBox = False
            Dim head As New Label With {.Text = ProgramInfo.Name, .Dock = DockStyle.Top, .Height = 48, .TextAlign = ContentAlignment.MiddleCenter,
                                        .Font = New Font(FontFamily.GenericSansSerif, 16, FontStyle.Bold)}
            Skin.SkinTitle(head)
            Dim facts As New Label With {.Location = New Point(12, 60), .Size = New Size(336, 60), .Text =
                "Version " & ProgramInfo.Version & vbNewLine &
                If(License.Check(), "Licensed", "Demo: no licence key") & vbNewLine &
                "Library: LiveLineD20 (stand-in)"}
            Dim ok As New Button With {.Text = "&OK", .Location = New Point(272, 130), .Size = New Size(76, 28)}
            AddHandler ok.Click, Sub() Close()
            Controls.AddRange({head, facts, ok})
            Skin.SkinForm(Me)
            AcceptButton = ok
            CancelButton = ok
        End Sub
    End Class

    ''' <summary>A small "Please wait" window, shown and hidden by ShowWait; SetMessage sets its text.</summary>
    Public Class Waiting
        Inherits Form
        Private ReadOnly _Message As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter, .Text = "Please wait ..."}

        Public Sub New()
            Text = "Please wait"
            FormBorderStyle = FormBorderStyle.FixedToolWindow
            ControlBox = False
            ShowInTaskbar = False
            TopMost = True
            StartPosition = FormStartPosition.CenterScreen
            ClientSize = New Size(300, 70)
            Controls.Add(_Message)
            Skin.SkinForm(Me)
        End Sub

        Public WriteOnly Property SetMessage As String
            Set(value As String)
                _Message.Text = value
                _Message.Refresh()
            End Set
        End Property
    End Class

    ''' <summary>The program's name and version, read from the program itself.</summary>
    Friend Module ProgramInfo
        Private ReadOnly _Program As Reflection.Assembly = If(Reflection.Assembly.GetEntryAssembly, Reflection.Assembly.GetExecutingAssembly)

        Public ReadOnly Property Name As String
            Get
                Return _Program.GetName.Name
            End Get
        End Property

        Public ReadOnly Property Version As String
            Get
                Dim file = _Program.GetCustomAttributes(GetType(Reflection.AssemblyFileVersionAttribute), False).Cast(Of Reflection.AssemblyFileVersionAttribute).FirstOrDefault
                Return If(file IsNot Nothing, file.Version, _Program.GetName.Version.ToString)
            End Get
        End Property
    End Module
End Namespace
