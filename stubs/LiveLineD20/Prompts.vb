' Stand-in for the maker's library LiveLineD20 (not available here): the lookup lists in ST_Prompts.
Namespace LiveLineD20
    ''' <summary>
    ''' The code lists kept in ST_Prompts: one row per value of a list (PromptSeparator), with its
    ''' number (PromptValue) and its text (PromptTag).
    ''' </summary>
    Public Class clsPrompts
        ''' <summary>The live values of one list, in PromptValue order.</summary>
        Friend Function GetPrompts(Separator As Long) As DataTable
            Return DB.Fill("SELECT PromptValue, PromptTag FROM ST_Prompts WHERE PromptSeparator=@p0 AND IsDeleted=0 ORDER BY PromptValue", CInt(Separator))
        End Function

        ''' <summary>Fills the combo with the list: it shows PromptTag and its SelectedValue is PromptValue.</summary>
        Public Sub PopulateCombo(Combo As ComboBox, Separator As Long, Optional a As Object = Nothing, Optional b As Boolean = False, Optional c As Boolean = False)
            Combo.DataSource = Nothing
            Combo.DisplayMember = "PromptTag"
            Combo.ValueMember = "PromptValue"
            Combo.DataSource = GetPrompts(Separator)
        End Sub

        ''' <summary>The text of one value of a list ("" when the list has no such value).</summary>
        Public Function GetTag(Value As Long, Separator As Long) As String
            Return Convert.ToString(DB.ExecuteScalar("SELECT PromptTag FROM ST_Prompts WHERE PromptSeparator=@p0 AND PromptValue=@p1 AND IsDeleted=0", CInt(Separator), CInt(Value)))
        End Function

        ''' <summary>Adds a value to a list, numbered one past the list's highest number, and returns that number.</summary>
        Friend Function AddPrompt(Separator As Long, Tag As String) As Integer
            Dim value As Integer = CInt(DB.ExecuteScalar("SELECT ISNULL(MAX(PromptValue),0)+1 FROM ST_Prompts WHERE PromptSeparator=@p0", CInt(Separator)))
            DB.ExecuteNonQuery("INSERT INTO ST_Prompts (PromptSeparator, PromptValue, PromptTag, IsDeleted) VALUES (@p0, @p1, @p2, 0)", CInt(Separator), value, Tag)
            Return value
        End Function
    End Class

    ''' <summary>
    ''' The editor of one code list: shows its values and adds new ones. The result is OK when at
    ''' least one value was added (the caller then refills its combo), otherwise Cancel.
    ''' </summary>
    Public Class Prompt
        Inherits Form
        Public Structure MyResults
            Public ReturnType As MyReturnType
        End Structure

        Private ReadOnly _Separator As Integer
        Private ReadOnly _Values As New ListBox
        Private ReadOnly _NewTag As New TextBox
        Private ReadOnly _Status As New Label
        Private _Result As MyReturnType = MyReturnType.Cancel

        Public Sub New(Separator As Integer, Title As String)
            _Separator = Separator
            Text = Title
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterScreen
            ClientSize = New Size(360, 400)
            MaximizeBox = False
            MinimizeBox = False
            KeyPreview = True
            Dim caption As New Label With {.Text = Title, .Dock = DockStyle.Top, .Height = 28, .TextAlign = ContentAlignment.MiddleLeft}
            Skin.SkinTitle(caption)
            _Values.SetBounds(12, 36, 336, 250)
            _Values.IntegralHeight = False
            Dim lblNew As New Label With {.Text = "New " & Title & ":", .Location = New Point(12, 296), .AutoSize = True}
            _NewTag.SetBounds(12, 316, 250, 24)
            Dim add As New Button With {.Text = "&Add", .Location = New Point(268, 314), .Size = New Size(80, 28)}
            AddHandler add.Click, Sub() AddValue()
            _Status.SetBounds(12, 346, 250, 40)
            Dim close As New Button With {.Text = "&Close", .Location = New Point(268, 360), .Size = New Size(80, 28)}
            AddHandler close.Click, Sub() Me.Close()
            Controls.AddRange({_Values, lblNew, _NewTag, add, _Status, close, caption})
            Skin.SkinForm(Me)
            AcceptButton = add
            CancelButton = close
            LoadValues()
        End Sub

        Private Sub LoadValues()
            _Values.DataSource = Nothing
            _Values.DisplayMember = "PromptTag"
            _Values.ValueMember = "PromptValue"
            _Values.DataSource = Prompts.GetPrompts(_Separator)
        End Sub

        Private Sub AddValue()
            Dim tag As String = _NewTag.Text.Trim
            If tag = "" Then
                DisplayStatusMessage("Enter a value.", _Status, Color.Red)
                _NewTag.Focus()
                Exit Sub
            End If
            Dim same = CType(_Values.DataSource, DataTable).Select("PromptTag='" & tag.Replace("'", "''") & "'")
            If same.Length > 0 Then
                DisplayStatusMessage("'" & tag & "' already exists.", _Status, Color.Red)
                _NewTag.SelectAll()
                _NewTag.Focus()
                Exit Sub
            End If
            Dim value As Integer = Prompts.AddPrompt(_Separator, tag)
            _Result = MyReturnType.OK
            LoadValues()
            _Values.SelectedValue = value
            DisplayStatusMessage("'" & tag & "' added.", _Status, Color.Green)
            _NewTag.Text = ""
            _NewTag.Focus()
        End Sub

        Public Function GetResults() As MyResults
            Return New MyResults With {.ReturnType = _Result}
        End Function
    End Class
End Namespace
