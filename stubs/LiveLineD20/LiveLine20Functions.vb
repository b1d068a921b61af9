' Stand-in for the maker's library LiveLineD20 (not available here): the helper functions QuareVik calls.
Imports System.IO

Namespace LiveLineD20
    Public Module LiveLine20Functions
        Public Enum FormatType
            [Date]
            DateMMMDDYYYY
            DateString
            ShortDate
            MyDateShortDateDayOfWeek
            Amount
            MONETARY_VALUE_6
        End Enum

        Public Enum InputType
            Text
            Mandatory
            NO_NUMBER
            Amt
        End Enum

        ''' <summary>Reports an error from a Catch block; never throws.</summary>
        Public Sub ShowError(e As ErrObject)
            Try
                Dim text As String = If(e.GetException IsNot Nothing, e.GetException.Message, e.Description)
                Console.Error.WriteLine("Error: " & text & If(e.GetException IsNot Nothing, vbNewLine & e.GetException.StackTrace, ""))
                Dim msg As New MessageBox2(text, "Error", MessageBox2.MessageIcons.Error)
                msg.ShowDialog()
            Catch
            End Try
        End Sub

        Public Sub ShowWait(Window As Waiting, Show As Boolean, Optional Message As String = Nothing)
            If Window Is Nothing Then Exit Sub
            If Show Then
                If Message IsNot Nothing Then Window.SetMessage = Message
                If Not Window.Visible Then Window.Show()
                Window.Refresh()
            Else
                Window.Hide()
            End If
        End Sub

        Public Sub DisplayStatusMessage(Message As String, Status As Label, MessageColor As Color, Optional Beep As Boolean = True)
            Status.ForeColor = MessageColor
            Status.Text = Message
        End Sub

        ''' <summary>False (and the message in Status) when the box breaks the rule of InputType.</summary>
        Public Function ValidateTextInput(Box As TextBox, Message As String, Status As Label, Optional Rule As InputType = InputType.Text) As Boolean
            Dim text As String = Box.Text.Trim
            Dim valid As Boolean = text <> ""
            If valid AndAlso Rule = InputType.NO_NUMBER Then valid = Not text.Any(Function(c) Char.IsDigit(c))
            If valid AndAlso Rule = InputType.Amt Then valid = IsNumeric(text)
            If Not valid Then
                DisplayStatusMessage(Message, Status, Color.Red)
                Box.Focus()
            End If
            Return valid
        End Function

        Public Function FormatText(Value As Object, Format As FormatType, Optional Decimals As Integer = 0) As String
            Select Case Format
                Case FormatType.Amount, FormatType.MONETARY_VALUE_6
                    Return CDbl(Value).ToString("F" & Decimals)
                Case FormatType.DateMMMDDYYYY
                    Return CDate(Value).ToString("MMM dd yyyy")
                Case FormatType.DateString
                    Return CDate(Value).ToString("dddd, dd MMMM yyyy")
                Case FormatType.MyDateShortDateDayOfWeek
                    Return CDate(Value).ToString("dd MMM yyyy, ddd")
                Case FormatType.ShortDate
                    Return CDate(Value).ToString("dd MMM yy")
                Case Else
                    Return CDate(Value).ToString("dd MMM yyyy")
            End Select
        End Function

        ''' <summary>Financial-year id: with the year starting in StartMonth, 15 Feb 2024 gives "20232024" for April.</summary>
        Public Function GetYearID(MyDate As Date, Optional StartMonth As Integer = 4) As String
            Dim first As Integer = If(MyDate.Month < StartMonth, MyDate.Year - 1, MyDate.Year)
            Return first.ToString & (first + 1).ToString
        End Function

        ''' <summary>The lines of a text file split at Separator, or Nothing when there is no such file.</summary>
        Public Function ReadFile(FileName As String, Separator As String) As String()
            Dim path As String = LocalPath(FileName)
            If Not File.Exists(path) Then Return Nothing
            Return File.ReadAllText(path).Split({Separator}, StringSplitOptions.None)
        End Function

        Public Sub WriteFile(FileName As String, Text As String, Overwrite As Boolean)
            Dim path As String = LocalPath(FileName)
            If Overwrite Then File.WriteAllText(path, Text) Else File.AppendAllText(path, Text)
        End Sub

        Private Function LocalPath(FileName As String) As String
            Dim path As String = FileName.Replace("\"c, IO.Path.DirectorySeparatorChar)
            If IO.Path.IsPathRooted(path) Then Return path
            Return IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, path)
        End Function

        ''' <summary>Appends an audit-trail row for a record or batch key.</summary>
        Public Sub UpdateAccessLog(KeyID As String, UserInfoAutoID As String, AuthenticationSignature As String)
            DB.ExecuteNonQuery("INSERT INTO tblAccessLog (AccessLogAutoID, KeyID, UserInfoAutoID, AuthenticationSignature, LogDateTime) VALUES (@p0, @p1, @p2, @p3, GETDATE())",
                               Guid.NewGuid.ToString, KeyID, UserInfoAutoID, AuthenticationSignature)
        End Sub
    End Module
End Namespace
