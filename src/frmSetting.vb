' Edits two groups of settings held in the shared objSetting: the outlet details that apply
' everywhere, and the default location for this computer. On load, the form reads the non-deleted
' locations into _Location and copies both groups into the controls. Each update path copies the
' control values back into objSetting and calls Update, but only after an access-right check
' passes. The update paths are the two buttons, Ctrl+D and Ctrl+L. The chosen location's ID is
' kept in lblLocation.Tag, and its title is looked up in _Location. Function keys open further
' dialogs, and the supervisor-only ones sit behind an Authentication prompt.
Imports LiveLineD20
Imports LiveLineD20.DLLObjects
Imports LiveLineD20.LiveLine20Functions
Public Class frmSetting
    Private _Location As DataTable

    Public Sub New()
        InitializeComponent()
        ApplySkin()
    End Sub
    ''' <summary>
    ''' Colours the form, logo, title, both panels and both update buttons through the shared Skin,
    ''' then gives the search box the narration colour.
    ''' </summary>
    Private Sub ApplySkin()
        Skin.SkinForm(Me)
        Skin.SkinLogo(picLogo)

        Skin.SkinTitle(lblTitle)
        Skin.SkinPanel(pnlDefaultSettings)
        Skin.SkinPanel(pnlLocalSettings)

        Skin.SkinButton(cmdUpdateDefaultSetting)
        Skin.SkinButton(cmdUpdateLocalSettings)

        txtSearchLocation.BackColor = Skin.NarrationColor
    End Sub

    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' The cached table must be filled before the two Set calls below, because
            ' SetLocalSettingDataToControls looks the location title up in it. SetLocation and
            ' UpdateLocalSettingsData search the same rows later.
            _Location = DB.LoadDataTable("SELECT * FROM tblLocation WHERE IsDeleted=0")
            ' The caption falls back to a "Select Location" prompt when no current location has
            ' been set yet.
            If MyLocation Is Nothing Then
                Me.Text = "Setting [Configuration] [" & CurrentUser.UserTitle + " : Select Location]"
            Else
                Me.Text = "Setting [Configuration] [" & CurrentUser.UserTitle + " : " & MyLocation.LocationTitle & "]"
            End If
            SetGlobalSettingDataToControls()
            SetLocalSettingDataToControls()
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    Private Sub KeyOperations(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            Dim CtrlKey As Boolean = e.Control
            Dim ShiftKey As Boolean = e.Shift

            Dim AdminKey As Boolean = False
            ' Holding Ctrl and Shift together marks the admin chord, which the F1 case uses.
            If CtrlKey And ShiftKey Then AdminKey = True

            Select Case e.KeyCode
                Case Keys.Escape
                    Me.Close()

                Case Keys.D And (e.Modifiers = Keys.Control)
                    UpdateGlobalSettingData(Nothing, Nothing)

                Case Keys.L And (e.Modifiers = Keys.Control)
                    UpdateLocalSettingsData(Nothing, Nothing)

                Case Keys.Enter
                    ' When the focus is in the search box, Enter runs the location search.
                    ' Anywhere else it sends TAB, which moves the focus to the next control.
                    If txtSearchLocation.Focused Then
                        SetLocation(Nothing, Nothing)
                        Exit Sub
                    Else
                        SendKeys.Send("{TAB}")
                    End If

                Case Keys.F1 And AdminKey
                    Dim Obj As New LiveLineFrameWorkManagementStudio
                    Obj.ShowDialog()

                Case Keys.F5 And (e.Modifiers = Keys.Control)
                    SetLocation(Nothing, Nothing)

                Case Keys.F2 : txtSearchLocation.Focus()

                Case Keys.F12
                    ' The F12 path opens environment settings only when the login dialog returns
                    ' SupervisorRightGiven. Any other result leaves the method.
                    Dim LogIn As New Authentication(380, True)
                    LogIn.ShowDialog()
                    Dim Results As Authentication.MyResults = LogIn.GetResults
                    If Results.ReturnType = DLLObjects.MyReturnType.SupervisorRightGiven Then
                        Dim fEnvSettings As New frmEnvironmentSettings
                        fEnvSettings.ShowDialog()
                    Else
                        Exit Sub
                    End If

                Case Keys.F8
                    ManageUserInfo(Nothing, Nothing)

                Case Keys.F12 : txtSearchLocation.Focus()

            End Select
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    Private Sub GetOutletID(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdGetOutletID.Click
        Try

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    Private Sub UpdateGlobalSettingData(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdUpdateDefaultSetting.Click
        Try
            ' The access right is checked before validation, so a user without rights never sees
            ' the outlet-title prompt.
            If CheckAccessRight(AppEnums.AccessRights.CONFIGURATION_MANAGE_GLOBAL, True) = False Then Exit Sub

            If ValidateTextInput(txtOutlet, "Enter Outlet Title", lblStatus) = False Then
                Exit Sub
            End If

            SetGlobalSettingDataToObject()
            DisplayStatusMessage("Default Settings Updated Successfully", lblStatus, System.Drawing.Color.Green)

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    Private Sub SetGlobalSettingDataToControls()
        Try
            ' Copies the four outlet fields from objSetting into the text boxes and puts the focus
            ' on the outlet title.
            txtOutlet.Text = objSetting.GlobalSetting.OutletTitle
            txtAddress.Text = objSetting.GlobalSetting.OutletAddress
            txtReportMailID.Text = objSetting.GlobalSetting.ReportToEmailAddress
            txtOutletID.Text = objSetting.GlobalSetting.OutletID

            txtOutlet.Focus()

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    Private Sub SetGlobalSettingDataToObject()
        Try
            objSetting.GlobalSetting.OutletTitle = txtOutlet.Text.Trim.ToString
            objSetting.GlobalSetting.OutletAddress = txtAddress.Text.Trim.ToString
            objSetting.GlobalSetting.ReportToEmailAddress = txtReportMailID.Text.Trim.ToString
            ' A new GUID is generated only when the Outlet ID box is blank. When the box has text,
            ' it is not written back, so the stored OutletID stays as it was.
            If txtOutletID.Text.Trim.ToString = Nothing Then objSetting.GlobalSetting.OutletID = System.Guid.NewGuid.ToString.Replace("'", "´")

            ' Update is called only after all three text fields and any new ID have been assigned.
            objSetting.GlobalSetting.Update()
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    Private Sub UpdateLocalSettingsData(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdUpdateLocalSettings.Click
        Try
            If CheckAccessRight(AppEnums.AccessRights.CONFIGURATION_MANAGE_LOCAL, True, False) = False Then Exit Sub

            ' When no location is chosen yet, the picker opens and the label is filled in, but the
            ' method then exits without saving. A second click or Ctrl+L is needed to store the
            ' choice.
            If lblLocation.Tag = Nothing Then
                DisplayStatusMessage("Select Location", lblStatus, System.Drawing.Color.Red, True)
                lblLocation.Tag = SelectLocation("")
                If lblLocation.Tag <> Nothing Then
                    ' The title comes from the first row in _Location whose LocationAutoID matches
                    ' the picked ID.
                    lblLocation.Text = _Location.Select("LocationAutoID='" & lblLocation.Tag & "'")(0)("LocationTitle").ToString
                    lblStatus.Text = Nothing
                End If
                Exit Sub
            End If

            SetLocalSettingDataToObject()
            ' The caption is refreshed with the newly saved location title, matching the format
            ' set on load.
            Me.Text = "Setting [Configuration] [" & CurrentUser.UserTitle + " : " & lblLocation.Text & "]"
            DisplayStatusMessage("Local Settings Updated Successfully", lblStatus, System.Drawing.Color.Green, True)

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    Private Sub SetLocalSettingDataToControls()
        Try
            ' The stored default location ID goes into the Tag, and its title is looked up only
            ' when an ID is present.
            lblLocation.Tag = objSetting.LocalSetting.DefaultLocationAutoID
            If lblLocation.Tag <> Nothing Then
                lblLocation.Text = _Location.Select("LocationAutoID='" & lblLocation.Tag & "'")(0)("LocationTitle").ToString
            End If

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    Private Sub SetLocalSettingDataToObject()
        Try
            ' The location ID saved is the one held in the label's Tag, together with this
            ' machine's name, before Update is called.
            objSetting.LocalSetting.DefaultLocationAutoID = lblLocation.Tag
            objSetting.LocalSetting.ComputerName = System.Windows.Forms.SystemInformation.ComputerName.ToString
            objSetting.LocalSetting.Update()

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    Private Sub SetLocation(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLocation.Click
        Try
            ' Single quotes in the search text are doubled so they stay inside the LIKE literal.
            ' For example, "O'Hare" is sent as "O''Hare".
            Dim ResRows() As DataRow = _Location.Select("LocationTitle LIKE '%" & txtSearchLocation.Text.Trim.Replace("'", "''") & "%'")
            ' Only an exact single match is taken directly. If "Main" matches two locations, or
            ' nothing matches, the picker dialog opens instead.
            If ResRows.Length = 1 Then
                lblLocation.Tag = ResRows(0).Item("LocationAutoID").ToString
                lblLocation.Text = ResRows(0).Item("LocationTitle").ToString

            Else
                Dim NewLocationID As String = SelectLocation("")
                ' A non-empty pick replaces the shared MyLocation. The label then shows whatever
                ' MyLocation currently holds.
                If NewLocationID <> Nothing Then MyLocation = New LocationR(NewLocationID)
                lblLocation.Text = MyLocation.LocationTitle
                lblLocation.Tag = MyLocation.LocationAutoID
            End If
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    ''''' FOCUS
    Private Sub LostFocusForTextBox(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOutletID.LostFocus, txtOutlet.LostFocus, txtAddress.LostFocus, txtReportMailID.LostFocus
        ' The four outlet text boxes share these two handlers, which switch their colour as focus
        ' is lost or gained.
        Skin.SetHoverColor(sender, Skin20.FocusType.Lost)
    End Sub

    Private Sub GotFocusForTextBox(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOutletID.GotFocus, txtOutlet.GotFocus, txtAddress.GotFocus, txtReportMailID.GotFocus
        Skin.SetHoverColor(sender, Skin20.FocusType.Got)
    End Sub

    Private Sub CloseFormEvent(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Releases the cached location table once the form has closed.
            _Location = Nothing
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
    Private Sub ManageUserInfo(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblManageUserInfo.Click
        ' Uses the same supervisor prompt as the F12 path, but with its own number (400), before
        ' opening user management.
        Dim LogIn As New Authentication(400, True)
        LogIn.ShowDialog()
        Dim Results As Authentication.MyResults = LogIn.GetResults

        ' Only a supervisor grant opens user management, as on the F12 path.
        If Results.ReturnType <> MyReturnType.SupervisorRightGiven Then
            Exit Sub
        Else
            Dim f As New UserManagement
            f.ShowDialog()
        End If

    End Sub

    Private Sub CloseForm(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblExit.Click
        ' Replaces the shared objSetting with a new Settings object built from the license's local
        ' MAC address, then closes the form.
        objSetting = New Settings(LiveLineD20.DLLObjects.License.Info.LocalMACAddress)
        Me.Close()
    End Sub

End Class
