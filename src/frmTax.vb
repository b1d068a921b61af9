' Lets the user review and edit the tax lines of a purchase in an in-memory table. The caller
' passes existing rows through SetPurchaseDetails before the form loads. On load, each row is
' copied into _Tax, with its title and group looked up in ST_Tax. The user then adds lines by
' choosing a tax type and amount, or removes one from the grid's context menu. The caller reads
' the edited table back through GetTaxDetails, the same table the grid shows.
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports LiveLineD20
Imports LiveLineD20.DLLObjects
Imports LiveLineD20.LiveLine20Functions

Public Class frmTax

#Region "Variables"
    ''' <summary>
    ''' Working list of tax lines, bound to the grid by AddNew and handed out by GetTaxDetails; its
    ''' columns are created once, in FormLoad.
    ''' </summary>
    Private _Tax As New DataTable
    ''' <summary>
    ''' Input rows, read only during FormLoad for PurchaseTAutoID, TaxID and TaxAmount; left as a
    ''' new empty table, the form starts with no lines.
    ''' </summary>
    Private _DataTable As New DataTable
    Private _MySQL As String = Nothing
#End Region

#Region "Properties"
    ''' <summary>
    ''' Must be set before the form loads, because FormLoad is the only place that reads _DataTable.
    ''' </summary>
    Public WriteOnly Property SetPurchaseDetails() As DataTable
        Set(ByVal value As DataTable)
            _DataTable = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the table itself rather than a copy, so the caller sees every addition and removal
    ''' made in the grid.
    ''' </summary>
    Public ReadOnly Property GetTaxDetails() As DataTable
        Get
            Return _Tax
        End Get
    End Property
#End Region

#Region "Form Events"

    '''' <summary>
    '''' Initialize the Form ,Screen design and screen Elements with Values
    '''' </summary>
    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Fills the tax type list from ST_Tax, showing TaxTitle with TaxID as the value, and
            ' leaves out TaxID 0.
            DB.PopulateCombo(cmbTaxTypeID, "ST_Tax", "TaxTitle", "TaxID", "TaxID<>0")
            '''' Creates Virtual Table Structure for Tax
            CreateTaxVirtualTable()
            For Each _Row As DataRow In _DataTable.Rows
                Dim _TableRow As DataRow
                _TableRow = _Tax.NewRow
                _TableRow("PurchaseTAutoID") = _Row("PurchaseTAutoID").ToString
                _TableRow("TaxID") = Val(_Row("TaxID").ToString)
                ' Val turns a blank or non-numeric TaxID into 0; if no non-deleted ST_Tax row
                ' matches, TaxTitle and TaxGroupID stay DBNull, but the row is still added.
                _MySQL = "SELECT TaxTitle,TaxGroupID FROM ST_Tax WHERE TaxID=" & Val(_Row("TaxID").ToString) & " AND IsDeleted=0"
                Dim _SqlDataReader As SqlDataReader = DB.LoadDataReader(_MySQL)
                If _SqlDataReader.Read Then
                    _TableRow("TaxTitle") = _SqlDataReader("TaxTitle").ToString
                    _TableRow("TaxGroupID") = Val(_SqlDataReader("TaxGroupID").ToString)
                End If
                ' Closes the reader before the next loop pass opens another one.
                _SqlDataReader.Close()

                _TableRow("TaxAmount") = Val(_Row("TaxAmount").ToString)
                _Tax.Rows.Add(_TableRow)
            Next
            ' Binds the grid only after all input rows are copied, and clears the entry fields.
            AddNew()
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    Private Sub KeyOperations(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Escape  '''Esc Close Form
                    Me.Close()
                Case e.Modifiers = Keys.Control And Keys.S  '''Ctrl+S
                    UpdateData(Nothing, Nothing)
                Case e.Modifiers = Keys.Control And Keys.N  '''Ctrl+N
                    AddNew()
                ' Enter in the amount box saves the line; anywhere else it acts as Tab.
                Case Keys.Enter  '''Enter Event->Tab
                    If txtAmount.Focused Then
                        UpdateData(Nothing, Nothing)
                        Return
                    End If
                    SendKeys.Send("{TAB}")
                ' Arrow keys move focus to the grid, except while the tax type list has focus,
                ' where they change the selection.
                Case Keys.Up, Keys.Down  '''Up,Down Event
                    If cmbTaxTypeID.Focused Then
                        Return
                    End If
                    dgvSearchResult.Focus()
                Case Keys.F4
                    dgvSearchResult.Focus()
            End Select
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

#End Region

#Region "Functions"
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ApplySkin()
    End Sub
    Private Sub ApplySkin()
        Skin.SkinForm(Me)
        Skin.SkinTitle(lblTitle)
        Skin.SkinPanel(pnlTax)
        Skin.SkinGrid(dgvSearchResult)
        Skin.SkinCellHeader(lblTaxTypeCaption)
        Skin.SkinCellHeader(lblAmountCaption)
    End Sub
    ''' <summary>
    ''' Creates VirtualTable Structure for Tax
    ''' </summary>
    Private Sub CreateTaxVirtualTable()
        Try
            _Tax.Columns.Add("PurchaseTAutoID", Type.GetType("System.String"))
            _Tax.Columns.Add("TaxID", Type.GetType("System.Int32"))
            _Tax.Columns.Add("TaxGroupID", Type.GetType("System.Int32"))
            _Tax.Columns.Add("TaxTitle", Type.GetType("System.String"))
            _Tax.Columns.Add("TaxAmount", Type.GetType("System.Double"))
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Adds new DataRow to Tax dataTable.
    ''' </summary>
    Private Sub AddNew()
        Try
            txtAmount.Text = Nothing
            lblStatus.Text = Nothing
            cmbTaxTypeID.Focus()
            dgvSearchResult.DataSource = _Tax
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Updates values in Data to the TAx dataTable.
    ''' </summary>
    Private Sub UpdateData(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSaveTax.Click
        Try
            ' Stops if the amount fails validation; the message shows in lblStatus.
            If ValidateTextInput(txtAmount, "Enter Tax Amount", lblStatus, InputType.Amt) = False Then
                Return
            End If
            Dim _rows() As DataRow
            ' Keeps one line per tax type: if TaxID 3 is already in _Tax, choosing it again only
            ' shows "Already Present".
            _rows = _Tax.Select("TaxID=" & cmbTaxTypeID.SelectedValue & "")
            If _rows.Length > 0 Then
                DisplayStatusMessage("Already Present", lblStatus, Color.Red, True)
                Return
            End If
            lblStatus.Text = Nothing
            Dim rowTemp As DataRow
            rowTemp = _Tax.NewRow
            rowTemp("TaxID") = cmbTaxTypeID.SelectedValue
            ' The list carries only the ID and title, so the group is read from ST_Tax; if no row
            ' is found, TaxGroupID stays DBNull.
            _MySQL = "SELECT TaxGroupID FROM ST_Tax WHERE TaxID=" & Val(cmbTaxTypeID.SelectedValue.ToString) & " AND IsDeleted=0"
            Dim _SqlDataReader As SqlDataReader = DB.LoadDataReader(_MySQL)
            If _SqlDataReader.Read Then
                rowTemp("TaxGroupID") = Val(_SqlDataReader("TaxGroupID").ToString)
            End If
            _SqlDataReader.Close()

            ' The title comes from the list's text, not from the database.
            rowTemp("TaxTitle") = cmbTaxTypeID.Text.ToString
            rowTemp("TaxAmount") = Val(txtAmount.Text.ToString)
            _Tax.Rows.Add(rowTemp)
            ' Clears the amount and status and puts focus back on the tax type for the next entry.
            AddNew()
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    '''Removes highlighted dataGridView Datarow.
    ''' </summary>
    Private Sub RemoveTax(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmRemove.Click
        Try
            ' With an empty grid there is no current row to read, so removal is skipped.
            If dgvSearchResult.RowCount = 0 Then
                Return
            End If
            Dim _rows() As DataRow
            ' Finds the row in _Tax by the TaxID of the grid's current row and removes the first
            ' match.
            _rows = _Tax.Select("TaxID=" & dgvSearchResult.Item("colTaxID", dgvSearchResult.CurrentRow.Index).Value & "")
            _Tax.Rows.Remove(_rows(0))
            AddNew()
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the remove item only when the grid has rows.
    ''' </summary>
    Private Sub cmsTaxRemove_Opening(ByVal sender As Object, ByVal e As CancelEventArgs) Handles cmsTaxRemove.Opening
        Try
            If dgvSearchResult.RowCount = 0 Then
                tsmRemove.Visible = False
            Else
                tsmRemove.Visible = True
            End If
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

#End Region


    Private Sub LostFocusForTextBox(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAmount.LostFocus
        ' Restores the normal skin colour when the amount box loses focus.
        Skin.SetHoverColor(sender, Skin20.FocusType.Lost)
    End Sub

    Private Sub GotFocusForTextBox(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAmount.GotFocus
        Skin.SetHoverColor(sender, Skin20.FocusType.Got)
    End Sub

    ''' <summary>
    ''' Clicking the exit label closes the form, the same as Escape.
    ''' </summary>
    Private Sub CloseForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblExit.Click
        Me.Close()
    End Sub
End Class
