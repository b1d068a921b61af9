' Stand-in for the maker's library LiveLineD20 (not available here): the access log of a record.
Namespace LiveLineD20
    ''' <summary>
    ''' Lists who saved a record and when: the tblAccessLog rows of its key (written by
    ''' UpdateAccessLog), newest first, with the user's name.
    ''' </summary>
    Public Class AccessLog
        Inherits Form

        Public Sub New(KeyID As Object, FormTitle As String, Description As String)
            Text = "Access Log - " & FormTitle
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterScreen
            ClientSize = New Size(560, 400)
            MaximizeBox = False
            MinimizeBox = False
            KeyPreview = True
            Dim caption As New Label With {.Text = "Access Log: " & Description, .Dock = DockStyle.Top, .Height = 28, .TextAlign = ContentAlignment.MiddleLeft}
            Skin.SkinTitle(caption)
            Dim grid As New DataGridView With {.Location = New Point(12, 36), .Size = New Size(536, 316), .ReadOnly = True,
                .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .RowHeadersVisible = False,
                .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill, .SelectionMode = DataGridViewSelectionMode.FullRowSelect}
            Skin.SkinGrid(grid)
            grid.DataSource = DB.Fill("SELECT ISNULL(tblUserInfo.UserTitle, tblAccessLog.UserInfoAutoID) AS [User], tblAccessLog.LogDateTime AS [Date] " &
                                      "FROM tblAccessLog LEFT JOIN tblUserInfo ON tblUserInfo.UserInfoAutoID=tblAccessLog.UserInfoAutoID " &
                                      "WHERE tblAccessLog.KeyID=@p0 ORDER BY tblAccessLog.LogDateTime DESC", Convert.ToString(KeyID))
            Dim close As New Button With {.Text = "&Close", .Location = New Point(468, 362), .Size = New Size(80, 28)}
            AddHandler close.Click, Sub() Me.Close()
            Controls.AddRange({grid, close, caption})
            Skin.SkinForm(Me)
            CancelButton = close
            AddHandler Shown, Sub() grid.Columns("Date").DefaultCellStyle.Format = "dd MMM yyyy HH:mm"
        End Sub
    End Class
End Namespace
