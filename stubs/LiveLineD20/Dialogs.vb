' Stand-in for the maker's library LiveLineD20 (not available here): the dialogs QuareVik opens.
Namespace LiveLineD20
    ''' <summary>Modal message or confirm box.</summary>
    Public Class MessageBox2
        Inherits Form
        Public Enum MessageIcons
            Information
            Info
            Ok
            Check
            [Error]
            Error_
            ErrorIcon
            AlertError
            Question
            QuestionIcon
            YesNo
        End Enum

        Private _Result As MyReturnType = MyReturnType.NoResult

        Public Sub New(Message As String, Title As String, Optional Icon As MessageIcons = MessageIcons.Information, Optional Unused As Boolean = False, Optional Seconds As Integer = 5, Optional Owner As Object = Nothing, Optional Unused2 As Boolean = False)
            Text = Title
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterScreen
            ClientSize = New Size(420, 150)
            KeyPreview = True
            Dim ask As Boolean = Icon = MessageIcons.Question OrElse Icon = MessageIcons.QuestionIcon OrElse Icon = MessageIcons.YesNo
            Dim isError As Boolean = Icon = MessageIcons.Error OrElse Icon = MessageIcons.Error_ OrElse Icon = MessageIcons.ErrorIcon OrElse Icon = MessageIcons.AlertError
            Dim caption As New Label With {.Text = Title, .Dock = DockStyle.Top, .Height = 28, .TextAlign = ContentAlignment.MiddleLeft}
            Skin.SkinTitle(caption)
            If isError Then caption.BackColor = Color.FromArgb(255, 223, 58, 58)
            Dim body As New Label With {.Text = Message, .Location = New Point(12, 36), .Size = New Size(396, 70)}
            Controls.Add(body)
            Controls.Add(caption)
            Dim yes As New Button With {.Text = If(ask, "&Yes", "&OK"), .Location = New Point(330, 114), .Size = New Size(80, 28)}
            AddHandler yes.Click, Sub() Answer(MyReturnType.Yes)
            Controls.Add(yes)
            AcceptButton = yes
            If ask Then
                yes.Left = 240
                Dim no As New Button With {.Text = "&No", .Location = New Point(330, 114), .Size = New Size(80, 28)}
                AddHandler no.Click, Sub() Answer(MyReturnType.NoResult)
                Controls.Add(no)
                CancelButton = no
            Else
                CancelButton = yes
            End If
        End Sub

        Private Sub Answer(Result As MyReturnType)
            _Result = Result
            Close()
        End Sub

        Public Function GetResults() As MyReturnType
            Return _Result
        End Function
    End Class

    ''' <summary>Searchable pick list over a DataTable: gives back the chosen row's value and title, or Cancel.</summary>
    Public Class ShowChoice
        Inherits Form
        Public Enum FORM_MODE
            Normal
            [SINGLE]
            SEARCH_MODE
            Ok
            DATA_SELECT
            [SELECT]
            EDIT
            SELECT_ITEM
            LIST_MODE
            DATAGRID
        End Enum
        Public Structure MyResults
            Public ReturnType As MyReturnType
            Public ReturnValue As Object
            Public ReturnTitle As String
        End Structure

        Private _Results As MyResults
        Private ReadOnly _Picker As Picker

        Public Sub New(Title As String, Mode As FORM_MODE, Table As DataTable, ValueField As String, TitleField As String, Optional a As Boolean = False, Optional b As Boolean = True, Optional c As Object = Nothing, Optional d As Boolean = False, Optional SearchText As String = Nothing, Optional e As Object = Nothing)
            _Picker = New Picker(Me, Title, Table, {TitleField}, {TitleField}, SearchText)
            AddHandler _Picker.Chosen, Sub(row)
                                           _Results.ReturnType = MyReturnType.OK
                                           _Results.ReturnValue = Convert.ToString(row(ValueField))
                                           _Results.ReturnTitle = Convert.ToString(row(TitleField))
                                           Close()
                                       End Sub
        End Sub

        Public Function GetResults() As MyResults
            Return _Results
        End Function
    End Class

    ''' <summary>Two-column search picker: gives back the chosen row's id and both columns; the id is Nothing on cancel.</summary>
    Public Class ShowSearch
        Inherits Form
        Public Structure MyResults
            Public ReturnColumnID As Object
            Public ReturnColumnValue1 As String
            Public ReturnColumnValue2 As String
        End Structure

        Private _Results As MyResults
        Private ReadOnly _Picker As Picker

        Public Sub New(Title As String, Table As DataTable, Caption1 As String, Caption2 As String, ValueField As String, Field1 As String, Field2 As String, b As Boolean, SearchText As String)
            _Picker = New Picker(Me, Title, Table, {Field1, Field2}, {Caption1, Caption2}, SearchText)
            AddHandler _Picker.Chosen, Sub(row)
                                           _Results.ReturnColumnID = row(ValueField)
                                           _Results.ReturnColumnValue1 = Convert.ToString(row(Field1))
                                           _Results.ReturnColumnValue2 = Convert.ToString(row(Field2))
                                           Close()
                                       End Sub
        End Sub

        Public Function GetResults() As MyResults
            Return _Results
        End Function
    End Class

    ''' <summary>The search box and grid that ShowChoice and ShowSearch share: typing filters the rows, Enter or a double-click picks one, Esc cancels.</summary>
    Friend Class Picker
        Public Event Chosen(Row As DataRowView)
        Private ReadOnly _View As DataView
        Private ReadOnly _Fields() As String
        Private ReadOnly _Search As New TextBox With {.Dock = DockStyle.Top}
        Private ReadOnly _Grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .AutoGenerateColumns = False,
                                                        .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False, .RowHeadersVisible = False}

        Public Sub New(Owner As Form, Title As String, Table As DataTable, Fields() As String, Captions() As String, SearchText As String)
            _Fields = Fields
            _View = New DataView(If(Table, New DataTable))
            Owner.Text = Title
            Owner.StartPosition = FormStartPosition.CenterScreen
            Owner.ClientSize = New Size(460, 420)
            Owner.KeyPreview = True
            For i As Integer = 0 To Fields.Length - 1
                _Grid.Columns.Add(New DataGridViewTextBoxColumn With {.DataPropertyName = Fields(i), .HeaderText = Captions(i), .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill})
            Next
            _Grid.DataSource = _View
            Dim caption As New Label With {.Text = Title, .Dock = DockStyle.Top, .Height = 28, .TextAlign = ContentAlignment.MiddleLeft}
            Skin.SkinTitle(caption)
            Skin.SkinGrid(_Grid)
            Owner.Controls.Add(_Grid)
            Owner.Controls.Add(_Search)
            Owner.Controls.Add(caption)
            AddHandler _Search.TextChanged, Sub() Filter()
            AddHandler _Grid.CellDoubleClick, Sub(s, e) If e.RowIndex >= 0 Then Choose()
            AddHandler Owner.KeyDown, Sub(s, e)
                                          If e.KeyCode = Keys.Escape Then Owner.Close()
                                          If e.KeyCode = Keys.Enter Then e.Handled = True : Choose()
                                          If e.KeyCode = Keys.Down AndAlso _Search.Focused Then _Grid.Focus()
                                      End Sub
            AddHandler Owner.Shown, Sub() _Search.Focus()
            _Search.Text = If(SearchText, "")
        End Sub

        Private Sub Filter()
            Dim text As String = _Search.Text.Trim.Replace("'", "''").Replace("[", "[[]").Replace("*", "[*]").Replace("%", "[%]")
            _View.RowFilter = If(text = "", "", String.Join(" OR ", _Fields.Select(Function(f) "CONVERT([" & f & "], 'System.String') LIKE '%" & text & "%'")))
        End Sub

        Private Sub Choose()
            If _Grid.CurrentRow IsNot Nothing Then RaiseEvent Chosen(CType(_Grid.CurrentRow.DataBoundItem, DataRowView))
        End Sub
    End Class

    ''' <summary>Date picker: MyDate (or MyDateString) in, the chosen date out; on cancel MyDate keeps its input value.</summary>
    Public Class SelectMyDate
        Inherits Form
        Public MyDate As Date = Today
        Public MyDateString As String
        Private _Result As MyReturnType = MyReturnType.Cancel
        Private ReadOnly _Calendar As New MonthCalendar With {.MaxSelectionCount = 1, .Location = New Point(12, 12)}

        Public Sub New(b As Boolean)
            Text = "Select Date"
            StartPosition = FormStartPosition.CenterScreen
            ClientSize = New Size(260, 240)
            KeyPreview = True
            Dim ok As New Button With {.Text = "&OK", .Location = New Point(90, 200), .Size = New Size(75, 28)}
            Dim cancel As New Button With {.Text = "&Cancel", .Location = New Point(172, 200), .Size = New Size(75, 28)}
            AddHandler ok.Click, Sub()
                                     MyDate = _Calendar.SelectionStart.Date.Add(MyDate.TimeOfDay)
                                     MyDateString = MyDate.ToString("dd MMM yyyy")
                                     _Result = MyReturnType.OK
                                     Close()
                                 End Sub
            AddHandler cancel.Click, Sub() Close()
            Controls.AddRange({_Calendar, ok, cancel})
            AcceptButton = ok
            CancelButton = cancel
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            Dim given As Date
            If Date.TryParse(MyDateString, given) Then MyDate = given
            _Calendar.SetDate(MyDate.Date)
            MyBase.OnLoad(e)
        End Sub

        Public Function GetResults() As MyReturnType
            Return _Result
        End Function
    End Class

    ''' <summary>Number entry: gives back the typed number with the success result, or Cancel.</summary>
    Public Class NumericInputBox
        Inherits Form
        Public Structure MyResults
            Public ReturnType As MyReturnType
            Public ReturnValue As Double
        End Structure

        Private _Results As MyResults
        Private ReadOnly _Box As New TextBox With {.Location = New Point(12, 40), .Width = 236, .TextAlign = HorizontalAlignment.Right}

        Public Sub New(Title As String, Value As Double, o As Object)
            Text = Title
            StartPosition = FormStartPosition.CenterScreen
            ClientSize = New Size(260, 110)
            Dim caption As New Label With {.Text = Title, .Location = New Point(12, 12), .AutoSize = True}
            Dim ok As New Button With {.Text = "&OK", .Location = New Point(92, 72), .Size = New Size(75, 28)}
            Dim cancel As New Button With {.Text = "&Cancel", .Location = New Point(173, 72), .Size = New Size(75, 28)}
            _Box.Text = Value.ToString
            AddHandler ok.Click, Sub()
                                     If Not IsNumeric(_Box.Text) Then _Box.Focus() : Exit Sub
                                     _Results.ReturnType = MyReturnType.Value
                                     _Results.ReturnValue = CDbl(_Box.Text)
                                     Close()
                                 End Sub
            AddHandler cancel.Click, Sub() Close()
            Controls.AddRange({caption, _Box, ok, cancel})
            AcceptButton = ok
            CancelButton = cancel
        End Sub

        Public Function GetResults() As MyResults
            Return _Results
        End Function
    End Class

    ''' <summary>Narration of a record: the note kept in tblNotes under the record's key, edited and saved.</summary>
    Public Class NoteID
        Inherits Form
        Private ReadOnly _KeyID As String
        Private ReadOnly _Note As New TextBox With {.Multiline = True, .Location = New Point(12, 12), .Size = New Size(396, 180), .ScrollBars = ScrollBars.Vertical}

        Public Sub New(KeyID As String, Title As String, o As Object)
            _KeyID = KeyID
            Text = Title
            StartPosition = FormStartPosition.CenterScreen
            ClientSize = New Size(420, 240)
            Dim save As New Button With {.Text = "&Save", .Location = New Point(252, 200), .Size = New Size(75, 28)}
            Dim cancel As New Button With {.Text = "&Cancel", .Location = New Point(333, 200), .Size = New Size(75, 28)}
            AddHandler save.Click, Sub()
                                       If DB.ExecuteNonQuery("UPDATE tblNotes SET NoteText=@p1, NoteTitle=@p2, UserInfoAutoID=@p3, LastUpdated=GETDATE() WHERE KeyID=@p0", _KeyID, _Note.Text, Text, CurrentUser.UserInfoAutoID) = 0 Then
                                           DB.ExecuteNonQuery("INSERT INTO tblNotes (NoteAutoID, KeyID, NoteTitle, NoteText, UserInfoAutoID, LastUpdated) VALUES (@p4, @p0, @p2, @p1, @p3, GETDATE())", _KeyID, _Note.Text, Text, CurrentUser.UserInfoAutoID, Guid.NewGuid.ToString)
                                       End If
                                       Close()
                                   End Sub
            AddHandler cancel.Click, Sub() Close()
            Controls.AddRange({_Note, save, cancel})
            CancelButton = cancel
            _Note.Text = Convert.ToString(DB.ExecuteScalar("SELECT NoteText FROM tblNotes WHERE KeyID=@p0", _KeyID))
        End Sub
    End Class
End Namespace
