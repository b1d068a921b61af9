Imports System.Reflection
Imports LiveLineD20

''' <summary>
''' The start of the program as Sub Main joins it: the licence splash and its demo rule, the login, the rights
''' of the signed-in user, and the first-run settings, against the running stand-in.
''' </summary>
Public Class StartupTests
    Inherits ProgramTest

    <Fact>
    Public Sub DemoGoesOnUpToDemoCountPurchasesAndClosesPastIt()
        ' The count is taken before the splash runs, and the two calls test the demo limit on each
        ' side of it.
        Dim purchases As Integer = DLLObjects.DB.GetRowCount("tblPurchaseM", Nothing)
        Try
            ' With DemoCount equal to the number of purchases the program goes on; with one fewer,
            ' the splash closes it. For 7 purchases, 7 passes and 6 closes.
            Assert.False(RunSplash(purchases))
            Assert.True(RunSplash(purchases - 1))
        Finally
            ' The flag is reset in Finally so a closing splash does not leave it set for later
            ' tests.
            DLLObjects.CloseApplication = False
        End Try
    End Sub

    <Fact>
    Public Sub LoginRefusesAWrongPasswordAndADeletedUserAndSignsInWithTheRightOne()
        Dim name As String = "clerk " & NewID()
        Dim id As String = MakeUser(name, "Secret1")
        Dim gone As String = "gone " & NewID()
        ' A second user, soft-deleted next, to show that a deleted user cannot sign in.
        MakeUser(gone, "Secret1")
        Sql("UPDATE tblUserInfo SET IsDeleted=1 WHERE UserName=@p0", gone)
        ' The test starts signed out, so IsLoggedIn reflects only the sign-ins below.
        CurrentUser.Logout()
        Try
            ' The password check is case-sensitive: "secret1" does not match "Secret1".
            Assert.False(SignIn(name, "secret1"))
            Assert.False(SignIn(gone, "Secret1"))
            ' Both refusals show the same message, so a wrong password and a deleted user look
            ' alike.
            Assert.Equal(2, TestSupport.Shown.Where(Function(s) s.Contains("Wrong user name or password")).Count)
            ' The user name matches regardless of case.
            Assert.True(SignIn(name.ToUpper, "Secret1"))
            Assert.Equal(id, CurrentUser.UserInfoAutoID)
            Assert.Equal("Title " & name, CurrentUser.UserTitle)
            ' The title and location come from the row MakeUser wrote.
            Assert.Equal("PS", CurrentUser.LocationID)
            Assert.False(CurrentUser.IsAdmin Or CurrentUser.IsSuperAdmin)
            Assert.False(String.IsNullOrEmpty(CurrentUser.LoginInfo.AuthenticationSignature))
        Finally
            CurrentUser.Logout()
        End Try
    End Sub

    <Fact>
    Public Sub OnlyHeldRightsAreGrantedAndAuthenticationNeedsAUserWhoHoldsTheRight()
        Dim clerk As String = "clerk " & NewID()
        Dim clerkID As String = MakeUser(clerk, "pw", AppEnums.AccessRights.PURCHASE_DETAILS_UPDATE, AppEnums.AccessRights.PURCHASE_DETAILS_COPY)
        ' The copy right is granted and then soft-deleted, so only the update right is still held.
        Sql("UPDATE tblUserRights SET IsDeleted=1 WHERE UserInfoAutoID=@p0 AND AccessRightID=@p1", clerkID, CInt(AppEnums.AccessRights.PURCHASE_DETAILS_COPY))
        Dim supervisor As String = "supervisor " & NewID()
        MakeUser(supervisor, "pw", AppEnums.AccessRights.CONFIGURATION_MANAGE_LOCAL)
        Try
            Assert.True(SignIn(clerk, "pw"))
            Assert.True(CurrentUser.CheckAccessRight(AppEnums.AccessRights.PURCHASE_DETAILS_UPDATE))
            Assert.False(CurrentUser.CheckAccessRight(AppEnums.AccessRights.PURCHASE_DETAILS_COPY))
            Assert.False(CurrentUser.CheckAccessRight(AppEnums.AccessRights.CONFIGURATION_MANAGE_LOCAL))
            ' The program's own check: a held right passes without asking; a missing one asks for a supervisor.
            Assert.True(ApplicationEssential.CheckAccessRight(AppEnums.AccessRights.PURCHASE_DETAILS_UPDATE))
            Assert.Empty(TestSupport.Shown)
            ' A missing right fails when nothing answers the prompt.
            Assert.False(ApplicationEssential.CheckAccessRight(AppEnums.AccessRights.CONFIGURATION_MANAGE_LOCAL, False, True))
            ' The supervisor signs in at the prompt that the next check opens, and the check then
            ' passes on the supervisor's right.
            TestSupport.Answer(Sub(d) Sign(d, supervisor, "pw"))
            Assert.True(ApplicationEssential.CheckAccessRight(AppEnums.AccessRights.CONFIGURATION_MANAGE_LOCAL))
            ' A user who lacks the right is refused, and the prompt answers Cancel.
            Using f As New Authentication(AppEnums.AccessRights.CONFIGURATION_MANAGE_LOCAL, False)
                f.Show()
                ' The clerk's own sign-in does not carry the right, so the prompt returns Cancel.
                Sign(f, clerk, "pw")
                Assert.Equal(DLLObjects.MyReturnType.Cancel, f.GetResults.ReturnType)
            End Using
            ' The refusal message names the user.
            Assert.Contains(TestSupport.Shown, Function(s) s.Contains(clerk & " does not hold right 390"))
        Finally
            CurrentUser.Logout()
        End Try
    End Sub

    <Fact>
    Public Sub FirstRunSettingsAreSavedAndReadBackBySettings()
        ' The machine address is kept so Finally can restore it.
        Dim machine As String = License.Info.LocalMACAddress
        Dim key As String = "TEST-" & NewID()
        Dim location As String = NewID()
        Sql("INSERT INTO tblLocation (LocationAutoID, LocationType, LocationCategoryID, LocationTitle, Description) VALUES (@p0, 'Store', 0, @p1, 'test')", location, "Shop " & location)
        Dim outlet As String = New GlobalSettings().OutletTitle
        Assert.True(SignIn("admin", "admin"))
        ' The key poses as the machine address. The later asserts show the local settings row
        ' takes that address as its id.
        License.Info.LocalMACAddress = key
        Try
            DefaultModule.objSetting = New Settings(key)
            ' A new address has no local settings row yet.
            Assert.Null(DefaultModule.objSetting.LocalSetting.SettingLAutoID)
            Using f As New frmSetting
                f.Show()
                f.txtOutlet.Text = "Outlet " & key
                f.cmdUpdateDefaultSetting.PerformClick()
                ' No location chosen yet: the chooser opens and its pick becomes the location.
                f.lblLocation.Tag = Nothing
                TestSupport.Answer(Sub(d) Pick(d, "Shop " & location))
                ' This first click only picks the location; the second click saves.
                f.cmdUpdateLocalSettings.PerformClick()
                Assert.Equal(location, f.lblLocation.Tag)
                Assert.Equal("Shop " & location, f.lblLocation.Text)
                f.cmdUpdateLocalSettings.PerformClick()
                Assert.Equal("Local Settings Updated Successfully", f.lblStatus.Text)
                Click(f.lblExit)
            End Using
            ' Closing the form reloads the settings of this machine, as the dashboard then reads them.
            Assert.Equal(key, DefaultModule.objSetting.LocalSetting.SettingLAutoID)
            Assert.Equal(location, DefaultModule.objSetting.LocalSetting.DefaultLocationAutoID)
            ' A fresh Settings reads the outlet back from the database, which shows the global
            ' update was saved.
            Assert.Equal("Outlet " & key, New Settings(key).GlobalSetting.OutletTitle)
            Assert.DoesNotContain(TestSupport.Shown, Function(s) s.StartsWith("Error"))
        Finally
            License.Info.LocalMACAddress = machine
            ' Restores the shared global row, then removes the test's local row and location.
            Sql("UPDATE tblSettingsG SET OutletTitle=@p0 WHERE IsDeleted=0", outlet)
            Sql("DELETE FROM tblSettingsL WHERE SettingLAutoID=@p0", key)
            Sql("UPDATE tblLocation SET IsDeleted=1 WHERE LocationAutoID=@p0", location)
            CurrentUser.Logout()
        End Try
    End Sub

    ''' <summary>Splash as Sub Main runs it; True when it closes the application.</summary>
    Private Shared Function RunSplash(DemoCount As Integer) As Boolean
        ' The flag is cleared first so the result reflects only this splash.
        DLLObjects.CloseApplication = False
        Using splash As New Splash(True)
            splash.TableName = "tblPurchaseM"
            splash.DemoCount = DemoCount
            ' ShowDialog is modal, so it returns once the splash closes, with the flag set or not.
            splash.ShowDialog()
        End Using
        Return DLLObjects.CloseApplication
    End Function

    ''' <summary>A user with a password, a title and the given rights; gives the UserInfoAutoID.</summary>
    Private Shared Function MakeUser(Name As String, Password As String, ParamArray Rights() As AppEnums.AccessRights) As String
        Dim id As String = NewID()
        ' The password is stored as given, and every user is in organization '1' at location 'PS'.
        Sql("INSERT INTO tblUserInfo (UserInfoAutoID, UserName, UserTitle, UserPassword, OrganizationID, LocationID) VALUES (@p0, @p1, @p2, @p3, '1', 'PS')", id, Name, "Title " & Name, Password)
        ' One rights row is written per right, so passing no rights leaves the user with none.
        For Each right As AppEnums.AccessRights In Rights
            Sql("INSERT INTO tblUserRights (UserRightAutoID, UserInfoAutoID, AccessRightID) VALUES (@p0, @p1, @p2)", NewID(), id, CInt(right))
        Next
        Return id
    End Function

    ''' <summary>Login as Sub Main shows it, answered with the name and password; True when someone is signed in.</summary>
    Private Shared Function SignIn(Name As String, Password As String) As Boolean
        Using f As New Login(False)
            f.Show()
            Sign(f, Name, Password)
        End Using
        ' The result is read from CurrentUser rather than the form, so a refused login gives
        ' False.
        Return CurrentUser.IsLoggedIn
    End Function

    Private Shared Sub Sign(f As Form, Name As String, Password As String)
        Box(f, "txtUserName").Text = Name
        Box(f, "txtPassword").Text = Password
        TestSupport.Click(f, "OK")
    End Sub

    Private Shared Function Box(f As Form, Name As String) As TextBox
        ' Single throws if the form has no box of that name or more than one.
        Return TestSupport.AllControls(f).OfType(Of TextBox).Single(Function(t) t.Name = Name)
    End Function

    ''' <summary>Types the title into the chooser's search box and takes the row with Enter.</summary>
    Private Shared Sub Pick(d As Form, Title As String)
        ' The chooser must have exactly one text box. Enter is raised on the form itself by
        ' reflection to take the row.
        TestSupport.AllControls(d).OfType(Of TextBox).Single.Text = Title
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(d, {New KeyEventArgs(Keys.Enter)})
    End Sub

End Class

