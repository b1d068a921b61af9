Imports LiveLineD20

Module ApplicationEssential
    Public MyTodaysDate As Date = Now
    <STAThread()>
    Sub Main()

        'Supports a splash screen and in-hand now, licensing
        Dim MySplashScreen As New LiveLineD20.Splash(True)
        MySplashScreen.TableName = "tblPurchaseM"
        MySplashScreen.DemoCount = 3000
        MySplashScreen.ShowDialog()
        MySplashScreen = Nothing
        If LiveLineD20.DLLObjects.CloseApplication Then End

        If True Then
            'Show the login form and perform running
            Dim MyLoginForm As New LiveLineD20.Login(False)
            MyLoginForm.ShowDialog()
            MyLoginForm = Nothing
            ' End stops the process here, so StartApplication only runs for a logged-in user.
            If Not LiveLineD20.DLLObjects.CurrentUser.IsLoggedIn Then
                End
            Else
                ' From here on the date comes from the server, not the workstation clock; before
                ' login it holds the local time.
                MyTodaysDate = DB.GetDateTime(0)
            End If
        End If

        StartApplication()

        'The application has ended
        LiveLineD20.DLLObjects.CurrentUser.Logout()
    End Sub
   
#Region " Notebox Called "
    Public Sub ShowNoteBox(ByVal KeyID As String, ByVal NoteBoxTitle As String)
        Try
            Dim MyNote As New LiveLineD20.NoteID(KeyID, NoteBoxTitle, Nothing)
            MyNote.ShowDialog()
        Catch ex As Exception
            LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
#End Region


    Public Function ModifyDate(ByRef MyLabel As Label) As Boolean
        Try
            Dim MyForm As New LiveLineD20.SelectMyDate(False)

            MyForm.MyDateString = MyLabel.Text
            MyForm.ShowDialog()

            ' Any result other than SaveChanges leaves the label untouched and returns False.
            If MyForm.GetResults = DLLObjects.MyReturnType.SaveChanges Then
                MyLabel.Text = MyForm.MyDateString
                Return True
            End If

            Return False
        Catch ex As Exception
            ' After an error the function ends without a Return, so it yields False.
            LiveLine20Functions.ShowError(Err)
        End Try
    End Function


    Public Function CheckAccessRight(ByVal AccessRightID As AppEnums.AccessRights, Optional ByVal AdminLoginRequired As Boolean = False, Optional ByVal SuppressedAuthentication As Boolean = False) As Boolean
        Try
            If CurrentUser.IsSuperAdmin Then Return True 'Super admins can do whatever they want, dude!
            If CurrentUser.CheckAccessRight(AccessRightID) Then
                ' When an admin login is required, holding the right is not enough; a non-admin
                ' with the right still falls through to the authentication prompt.
                If AdminLoginRequired Then
                    If CurrentUser.IsAdmin Then Return True 'break out if no authentication loging required
                Else
                    Return True
                End If
            End If

            ' Callers that must not show a dialog get False instead of an authentication prompt.
            If SuppressedAuthentication Then Return False 'If we are not supposed to display the authentication form then revert to what we have

            'Now we need to see if the password is available to gain access rights
            Dim MyForm As New LiveLineD20.Authentication(AccessRightID, False)
            Dim MyResults As LiveLineD20.Authentication.MyResults

            MyForm.ShowDialog()

            MyResults = MyForm.GetResults

            If MyResults.ReturnType = DLLObjects.MyReturnType.AuthenticationApproval Then Return True

        Catch ex As Exception
            LiveLine20Functions.ShowError(Err)
        End Try

        Return False
    End Function


End Module
