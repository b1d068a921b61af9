' Stand-in for the maker's library LiveLineD20 (not available here): contacts and supplier accounts.
Namespace LiveLineD20
    Public Class clsContactManager
        ''' <summary>ST_ContactManager.ContactSubTypeID.</summary>
        Public Enum ContactSubType
            CUSTOMER = 1
            SUPPLIER = 2
        End Enum
    End Class

    ''' <summary>Adds, edits and removes the contacts of one sub type in ST_ContactManager.</summary>
    Public Class ContactsManager
        Inherits Form
        Private ReadOnly _SubType As clsContactManager.ContactSubType
        ''' <summary>The contact being edited; Nothing for a new one.</summary>
        Private _ContactID As String
        Private ReadOnly dgvContacts As New DataGridView
        Private ReadOnly txtSearch As New TextBox With {.Name = "txtSearch"}
        Private ReadOnly txtContactTitle As New TextBox With {.Name = "txtContactTitle"}
        Private ReadOnly txtMobile As New TextBox With {.Name = "txtMobile"}
        Private ReadOnly txtMembershipNumber As New TextBox With {.Name = "txtMembershipNumber"}
        Private ReadOnly txtAddress As New TextBox With {.Name = "txtAddress"}
        Private ReadOnly txtEmail As New TextBox With {.Name = "txtEmail"}
        Private ReadOnly lblStatus As New Label With {.Name = "lblStatus", .AutoSize = False}

        Public Sub New(SubType As clsContactManager.ContactSubType)
            _SubType = SubType
            Dim kind As String = If(SubType = clsContactManager.ContactSubType.SUPPLIER, "Suppliers", "Customers")
            Text = "Contacts Manager - " & kind
            StartPosition = FormStartPosition.CenterScreen
            ClientSize = New Size(900, 560)
            Skin.SkinForm(Me)

            Dim caption As New Label With {.Text = "Contacts Manager : " & kind, .Dock = DockStyle.Top, .Height = 30, .TextAlign = ContentAlignment.MiddleLeft}
            Skin.SkinTitle(caption)

            Dim boxes() As TextBox = {txtContactTitle, txtMobile, txtMembershipNumber, txtAddress, txtEmail}
            Dim names() As String = {"Name", "Mobile", "Membership No.", "Address", "Email"}
            Dim widths() As Integer = {200, 120, 120, 230, 150}
            Dim x As Integer = 10
            For i As Integer = 0 To boxes.Length - 1
                Dim head As New Label With {.Text = names(i), .Location = New Point(x, 40), .Size = New Size(widths(i), 20), .TextAlign = ContentAlignment.MiddleLeft}
                Skin.SkinCellHeader(head)
                boxes(i).Location = New Point(x, 62)
                boxes(i).Width = widths(i)
                AddHandler boxes(i).GotFocus, Sub(s, e) Skin.SetHoverColor(s, Skin20.FocusType.GotFocus)
                AddHandler boxes(i).LostFocus, Sub(s, e) Skin.SetHoverColor(s, Skin20.FocusType.LostFocus)
                Controls.Add(head)
                Controls.Add(boxes(i))
                x += widths(i) + 5
            Next

            Dim cmdNew As New Button With {.Name = "cmdNew", .Text = "&New [Ctrl+N]", .Location = New Point(10, 92), .Size = New Size(110, 26)}
            Dim cmdSave As New Button With {.Name = "cmdSave", .Text = "&Save [Ctrl+S]", .Location = New Point(125, 92), .Size = New Size(110, 26)}
            Dim cmdRemove As New Button With {.Name = "cmdRemove", .Text = "&Remove [Del]", .Location = New Point(240, 92), .Size = New Size(110, 26)}
            For Each b As Button In {cmdNew, cmdSave, cmdRemove}
                Skin.SkinButton(b)
            Next
            AddHandler cmdNew.Click, Sub() AddNew()
            AddHandler cmdSave.Click, Sub() SaveContact()
            AddHandler cmdRemove.Click, Sub() RemoveContact()
            Dim lblFind As New Label With {.Text = "Find", .Location = New Point(370, 96), .Size = New Size(40, 20)}
            txtSearch.Location = New Point(410, 94)
            txtSearch.Width = 200
            txtSearch.BackColor = Skin.MySkin.TextNarrationColor
            AddHandler txtSearch.TextChanged, Sub() BindGrid()
            lblStatus.Location = New Point(620, 96)
            lblStatus.Size = New Size(270, 20)

            dgvContacts.Name = "dgvContacts"
            dgvContacts.Location = New Point(10, 126)
            dgvContacts.Size = New Size(880, 424)
            dgvContacts.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            dgvContacts.ReadOnly = True
            dgvContacts.AllowUserToAddRows = False
            dgvContacts.AllowUserToDeleteRows = False
            dgvContacts.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvContacts.MultiSelect = False
            dgvContacts.RowHeadersVisible = False
            dgvContacts.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            Skin.SkinGrid(dgvContacts)
            AddHandler dgvContacts.DoubleClick, Sub() EditContact()

            Controls.AddRange(New Control() {dgvContacts, cmdNew, cmdSave, cmdRemove, lblFind, txtSearch, lblStatus, caption})
            AddHandler Load, Sub() AddNew()
        End Sub

        ''' <summary>Esc closes, Ctrl+N new, Ctrl+S save; on the list, Enter edits and Delete removes.</summary>
        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
            Select Case keyData
                Case Keys.Escape : Close()
                Case Keys.Control Or Keys.N : AddNew()
                Case Keys.Control Or Keys.S : SaveContact()
                Case Keys.Enter, Keys.Delete
                    If Not dgvContacts.Focused Then Return MyBase.ProcessCmdKey(msg, keyData)
                    If keyData = Keys.Enter Then EditContact() Else RemoveContact()
                Case Else
                    Return MyBase.ProcessCmdKey(msg, keyData)
            End Select
            Return True
        End Function

        Private Sub BindGrid()
            Dim sql As String = "SELECT ContactManagerAutoID, ContactTitle, Mobile, MembershipNumber, Address, Email FROM ST_ContactManager WHERE IsDeleted=0 AND ContactSubTypeID=@p0"
            Dim find As String = txtSearch.Text.Trim
            If find <> "" Then sql &= " AND (ContactTitle LIKE @p1 OR Mobile LIKE @p1 OR MembershipNumber LIKE @p1)"
            dgvContacts.DataSource = DB.Fill(sql & " ORDER BY ContactTitle", CInt(_SubType), "%" & find & "%")
            dgvContacts.Columns("ContactManagerAutoID").Visible = False
            dgvContacts.Columns("ContactTitle").HeaderText = "Name [" & dgvContacts.RowCount & "]"
            dgvContacts.Columns("MembershipNumber").HeaderText = "Membership No."
        End Sub

        Private Sub AddNew()
            BindGrid()
            _ContactID = Nothing
            For Each box As TextBox In {txtContactTitle, txtMobile, txtMembershipNumber, txtAddress, txtEmail}
                box.Text = ""
            Next
            txtContactTitle.Focus()
        End Sub

        Private Function SelectedID() As String
            If dgvContacts.CurrentRow Is Nothing Then Return Nothing
            Return Convert.ToString(dgvContacts.CurrentRow.Cells("ContactManagerAutoID").Value)
        End Function

        Private Sub EditContact()
            Dim id As String = SelectedID()
            If id Is Nothing Then Exit Sub
            Dim dt As DataTable = DB.Fill("SELECT ContactTitle, Mobile, MembershipNumber, Address, Email FROM ST_ContactManager WHERE ContactManagerAutoID=@p0 AND IsDeleted=0", id)
            If dt.Rows.Count = 0 Then Exit Sub
            _ContactID = id
            txtContactTitle.Text = Convert.ToString(dt.Rows(0)("ContactTitle"))
            txtMobile.Text = Convert.ToString(dt.Rows(0)("Mobile"))
            txtMembershipNumber.Text = Convert.ToString(dt.Rows(0)("MembershipNumber"))
            txtAddress.Text = Convert.ToString(dt.Rows(0)("Address"))
            txtEmail.Text = Convert.ToString(dt.Rows(0)("Email"))
            lblStatus.Text = ""
            txtContactTitle.Focus()
        End Sub

        Private Sub SaveContact()
            If Not ValidateTextInput(txtContactTitle, "Enter the name.", lblStatus) Then Exit Sub
            Dim values() As Object = {txtContactTitle.Text.Trim, txtMobile.Text.Trim, txtMembershipNumber.Text.Trim, txtAddress.Text.Trim, txtEmail.Text.Trim, _ContactID}
            If _ContactID Is Nothing Then
                values(5) = Guid.NewGuid.ToString
                DB.ExecuteNonQuery("INSERT INTO ST_ContactManager (ContactTitle, Mobile, MembershipNumber, Address, Email, ContactManagerAutoID, ContactSubTypeID, IsBlocked, IsDeleted) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, 0, 0)",
                                   values(0), values(1), values(2), values(3), values(4), values(5), CInt(_SubType))
            Else
                DB.ExecuteNonQuery("UPDATE ST_ContactManager SET ContactTitle=@p0, Mobile=@p1, MembershipNumber=@p2, Address=@p3, Email=@p4 WHERE ContactManagerAutoID=@p5", values)
            End If
            AddNew()
            DisplayStatusMessage("'" & values(0) & "' Saved.", lblStatus, Color.Green)
        End Sub

        ''' <summary>Removes (IsDeleted=1) the selected contact after a confirm; a contact with vouchers in its ledger is kept.</summary>
        Private Sub RemoveContact()
            Dim id As String = SelectedID()
            If id Is Nothing Then Exit Sub
            Dim title As String = Convert.ToString(dgvContacts.CurrentRow.Cells("ContactTitle").Value)
            If CInt(DB.ExecuteScalar("SELECT COUNT(*) FROM tblVouchers WHERE ContactManagerAutoID=@p0 AND IsDeleted=0", id)) > 0 Then
                Dim refused As New MessageBox2("You can not remove '" & title & "': it has vouchers in its account.", Text, MessageBox2.MessageIcons.Info)
                refused.ShowDialog()
                Exit Sub
            End If
            Dim ask As New MessageBox2("Do you really want to remove '" & title & "'?", Text, MessageBox2.MessageIcons.YesNo)
            ask.ShowDialog()
            If ask.GetResults <> MyReturnType.Yes Then Exit Sub
            DB.ExecuteNonQuery("UPDATE ST_ContactManager SET IsDeleted=1 WHERE ContactManagerAutoID=@p0", id)
            AddNew()
            DisplayStatusMessage("'" & title & "' Removed.", lblStatus, Color.Green)
        End Sub
    End Class

    ''' <summary>The ledger of one contact: its vouchers in tblVouchers, debit and credit by VoucherTag, and the balance.</summary>
    Public Class Accounts
        Inherits Form
        Private ReadOnly _KeyField As String
        Private ReadOnly dgvContacts As New DataGridView With {.Name = "dgvContacts"}
        Private ReadOnly dgvVouchers As New DataGridView With {.Name = "dgvVouchers"}
        Private ReadOnly lblBalance As New Label With {.Name = "lblBalance", .AutoSize = False, .TextAlign = ContentAlignment.MiddleRight}
        Private ReadOnly lblContact As New Label With {.Name = "lblContact", .AutoSize = False, .TextAlign = ContentAlignment.MiddleLeft}

        Public Sub New(Contacts As DataTable, KeyField As String, TitleField As String, NumberField As String)
            _KeyField = KeyField
            Text = "Accounts"
            StartPosition = FormStartPosition.CenterScreen
            ClientSize = New Size(1000, 600)
            Skin.SkinForm(Me)
            Dim caption As New Label With {.Text = "Accounts", .Dock = DockStyle.Top, .Height = 30, .TextAlign = ContentAlignment.MiddleLeft}
            Skin.SkinTitle(caption)

            Dim list As New DataTable
            list.Columns.Add(KeyField)
            list.Columns.Add("Name")
            list.Columns.Add("Number")
            If Contacts IsNot Nothing Then
                For Each dr As DataRow In Contacts.Rows
                    list.Rows.Add(dr(KeyField), dr(TitleField), dr(NumberField))
                Next
            End If
            For Each g As DataGridView In {dgvContacts, dgvVouchers}
                g.ReadOnly = True
                g.AllowUserToAddRows = False
                g.AllowUserToDeleteRows = False
                g.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                g.MultiSelect = False
                g.RowHeadersVisible = False
                Skin.SkinGrid(g)
            Next
            Dim txtFind As New TextBox With {.Name = "txtFind", .Location = New Point(10, 40), .Width = 300, .BackColor = Skin.MySkin.TextNarrationColor}
            AddHandler txtFind.TextChanged, Sub()
                                                ' The typed text is matched literally: quotes doubled, the filter's wildcards bracketed.
                                                Dim find As String = txtFind.Text.Replace("'", "''").Replace("[", "[[]").Replace("%", "[%]").Replace("*", "[*]")
                                                list.DefaultView.RowFilter = "Name LIKE '%" & find & "%' OR Number LIKE '%" & find & "%'"
                                            End Sub
            dgvContacts.Location = New Point(10, 68)
            dgvContacts.Size = New Size(300, 522)
            dgvContacts.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left
            dgvContacts.DataSource = list
            lblContact.Location = New Point(320, 40)
            lblContact.Size = New Size(400, 24)
            lblBalance.Location = New Point(720, 40)
            lblBalance.Size = New Size(270, 24)
            lblBalance.Anchor = AnchorStyles.Top Or AnchorStyles.Right
            dgvVouchers.Location = New Point(320, 68)
            dgvVouchers.Size = New Size(670, 522)
            dgvVouchers.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            AddHandler dgvContacts.SelectionChanged, Sub() ShowLedger()
            Controls.AddRange(New Control() {txtFind, dgvContacts, lblContact, lblBalance, dgvVouchers, caption})
            AddHandler Load, Sub()
                                 dgvContacts.Columns(KeyField).Visible = False
                                 dgvContacts.Columns("Name").Width = 195
                                 dgvContacts.Columns("Number").Width = 85
                                 dgvContacts.Columns("Name").HeaderText = "Name [" & list.Rows.Count & "]"
                                 ShowLedger()
                             End Sub
        End Sub

        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
            If keyData <> Keys.Escape Then Return MyBase.ProcessCmdKey(msg, keyData)
            Close()
            Return True
        End Function

        ''' <summary>Lists the vouchers of the selected contact, oldest first, with the balance after each (debit less credit).</summary>
        Private Sub ShowLedger()
            Dim ledger As New DataTable
            ledger.Columns.Add("VoucherID", GetType(Integer))
            ledger.Columns.Add("Date")
            ledger.Columns.Add("Type")
            ledger.Columns.Add("Narration")
            ledger.Columns.Add("Debit", GetType(Double))
            ledger.Columns.Add("Credit", GetType(Double))
            ledger.Columns.Add("Balance")
            Dim balance As Double = 0
            If dgvContacts.CurrentRow IsNot Nothing Then
                lblContact.Text = Convert.ToString(dgvContacts.CurrentRow.Cells("Name").Value)
                Dim vouchers As DataTable = DB.Fill("SELECT VoucherID, VoucherDate, VoucherTypeID, VoucherTagID, Narration, Amount FROM tblVouchers WHERE ContactManagerAutoID=@p0 AND IsDeleted=0 ORDER BY VoucherDate, VoucherID",
                                                    Convert.ToString(dgvContacts.CurrentRow.Cells(_KeyField).Value))
                For Each v As DataRow In vouchers.Rows
                    Dim amount As Double = If(IsDBNull(v("Amount")), 0, CDbl(v("Amount")))
                    Dim isCredit As Boolean = Not IsDBNull(v("VoucherTagID")) AndAlso CInt(v("VoucherTagID")) = AccountsLib.VoucherTag.CREDIT
                    balance += If(isCredit, -amount, amount)
                    Dim type As String = If(IsDBNull(v("VoucherTypeID")), "", [Enum].GetName(GetType(AccountsLib.VoucherType), CInt(v("VoucherTypeID"))))
                    ledger.Rows.Add(v("VoucherID"), If(IsDBNull(v("VoucherDate")), "", CDate(v("VoucherDate")).ToString("dd MMM yyyy")),
                                    If(type, "").Replace("_", " "), v("Narration"),
                                    If(isCredit, DBNull.Value, CObj(amount)), If(isCredit, CObj(amount), DBNull.Value), BalanceText(balance))
                Next
            Else
                lblContact.Text = ""
            End If
            dgvVouchers.DataSource = ledger
            dgvVouchers.Columns("VoucherID").HeaderText = "No."
            Dim widths() As Integer = {45, 85, 115, 175, 80, 80, 90}
            For i As Integer = 0 To widths.Length - 1
                dgvVouchers.Columns(i).Width = widths(i)
            Next
            dgvVouchers.Columns("Debit").DefaultCellStyle.Format = "N2"
            dgvVouchers.Columns("Credit").DefaultCellStyle.Format = "N2"
            For Each c As String In {"Debit", "Credit", "Balance"}
                dgvVouchers.Columns(c).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Next
            lblBalance.Text = "Balance: " & BalanceText(balance)
        End Sub

        Private Shared Function BalanceText(Balance As Double) As String
            Return Math.Abs(Balance).ToString("N2") & If(Balance < 0, " Cr", " Dr")
        End Function
    End Class

    ''' <summary>A voucher of a contact's ledger (tblVouchers).</summary>
    Public Class AccountsD
        ''' <summary>The key of the document that posted the voucher (a purchase); "" when none.</summary>
        Public ControlReferenceID As String
    End Class

    ''' <summary>The vouchers (tblVouchers) of one contact in one financial year.</summary>
    Public Class AccountsLib
        Public Enum VoucherType
            OPENING_BALANCE = 0
            AUTO_CREDIT = 1
        End Enum
        Public Enum VoucherTag
            DEBIT = 0
            CREDIT = 1
        End Enum
        Public Enum PayMode
            CASH_IN_HAND = 0
            ADJUSTMENT = 1
        End Enum

        Private ReadOnly _ContactID As String
        Private ReadOnly _YearID As String

        Public Sub New(ContactID As Object, YearID As String)
            _ContactID = Convert.ToString(ContactID)
            _YearID = YearID
        End Sub

        ''' <summary>
        ''' The voucher numbered VoucherID of this contact and year; with Nothing, the last one posted.
        ''' When there is none, an AccountsD without a reference.
        ''' </summary>
        Public Function GetVoucherDetails(VoucherID As Object) As AccountsD
            Dim sql As String = "SELECT TOP 1 ControlReferenceID FROM tblVouchers WHERE ContactManagerAutoID=@p0 AND YearID=@p1 AND IsDeleted=0"
            Dim dt As DataTable
            If VoucherID Is Nothing Then
                dt = DB.Fill(sql & " ORDER BY VoucherID DESC", _ContactID, _YearID)
            Else
                dt = DB.Fill(sql & " AND VoucherID=@p2", _ContactID, _YearID, CInt(VoucherID))
            End If
            Dim details As New AccountsD
            If dt.Rows.Count > 0 Then details.ControlReferenceID = Convert.ToString(dt.Rows(0)("ControlReferenceID"))
            Return details
        End Function

        ''' <summary>Removes (IsDeleted=1) the last voucher of that type posted for this contact and year.</summary>
        Public Sub Delete(Type As VoucherType)
            DB.ExecuteNonQuery("UPDATE tblVouchers SET IsDeleted=1 WHERE VoucherID=(SELECT MAX(VoucherID) FROM tblVouchers WHERE ContactManagerAutoID=@p0 AND YearID=@p1 AND VoucherTypeID=@p2 AND IsDeleted=0)",
                               _ContactID, _YearID, CInt(Type))
        End Sub

        ''' <summary>Posts a voucher in this year's ledger of ContactID and returns its VoucherID.</summary>
        Public Function AddVoucher(ContactID As Object, Type As VoucherType, VoucherDate As Date, Amount As Double, Narration As String, LinkedVoucherID As Object, Tag As VoucherTag, Mode As PayMode, Unused As Boolean, ControlReferenceID As Object) As Integer
            Dim key As String = Guid.NewGuid.ToString
            DB.ExecuteNonQuery("INSERT INTO tblVouchers (VoucherAutoID, ContactManagerAutoID, YearID, VoucherTypeID, VoucherTagID, PayModeID, VoucherDate, Amount, Narration, LinkedVoucherID, ControlReferenceID, UserInfoAutoID, IsDeleted) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, 0)",
                               key, Convert.ToString(ContactID), _YearID, CInt(Type), CInt(Tag), CInt(Mode), VoucherDate, Amount, Narration,
                               If(LinkedVoucherID Is Nothing, Nothing, CObj(CInt(LinkedVoucherID))), If(ControlReferenceID Is Nothing, Nothing, Convert.ToString(ControlReferenceID)), CurrentUser.UserInfoAutoID)
            Return CInt(DB.ExecuteScalar("SELECT VoucherID FROM tblVouchers WHERE VoucherAutoID=@p0", key))
        End Function
    End Class
End Namespace
