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
        Public Sub New(Title As String, Mode As FORM_MODE, Table As DataTable, ValueField As String, TitleField As String, Optional a As Boolean = False, Optional b As Boolean = True, Optional c As Object = Nothing, Optional d As Boolean = False, Optional SearchText As String = Nothing, Optional e As Object = Nothing)
        End Sub
        Public Function GetResults() As MyResults
            Return Nothing
        End Function
    End Class

    Public Class ShowSearch
        Inherits Form
        Public Structure MyResults
            Public ReturnColumnID As Object
            Public ReturnColumnValue1 As String
            Public ReturnColumnValue2 As String
        End Structure
        Public Sub New(Title As String, Table As DataTable, Caption1 As String, Caption2 As String, ValueField As String, Field1 As String, Field2 As String, b As Boolean, SearchText As String)
        End Sub
        Public Function GetResults() As MyResults
            Return Nothing
        End Function
    End Class

    Public Class SelectMyDate
        Inherits Form
        Public MyDate As Date
        Public MyDateString As String
        Public Sub New(b As Boolean)
        End Sub
        Public Function GetResults() As MyReturnType
            Return Nothing
        End Function
    End Class

    Public Class NumericInputBox
        Inherits Form
        Public Structure MyResults
            Public ReturnType As MyReturnType
            Public ReturnValue As Double
        End Structure
        Public Sub New(Title As String, Value As Double, o As Object)
        End Sub
        Public Function GetResults() As MyResults
            Return Nothing
        End Function
    End Class

    Public Class NoteID
        Inherits Form
        Public Sub New(KeyID As String, Title As String, o As Object)
        End Sub
    End Class
End Namespace
