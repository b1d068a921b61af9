''' <summary>
''' Answers the program's modal dialogs while a test runs (a test cannot click), and records the
''' texts they showed. Answers queued with Answer are used first, one per dialog; any other
''' dialog is closed, which is its Cancel.
''' </summary>
Public Module TestSupport
    Public ReadOnly Shown As New List(Of String)
    Private ReadOnly _Answers As New Queue(Of Action(Of Form))
    Private _Timer As Timer

    Public Sub Answer(Handler As Action(Of Form))
        Start()
        _Answers.Enqueue(Handler)
    End Sub

    ''' <summary>Starts answering on the test's own thread, and points the program at the SqlServer setting of the tests' App.config.</summary>
    Public Sub Start()
        If _Timer IsNot Nothing Then _Timer.Dispose()
        _Timer = New Timer With {.Interval = 50}
        AddHandler _Timer.Tick, AddressOf Tick
        _Timer.Start()
        If LiveLineD20.DLLObjects.DB.ConnectionString Is Nothing Then
            Dim config = Configuration.ConfigurationManager.OpenExeConfiguration(GetType(TestSupport).Assembly.Location)
            LiveLineD20.DLLObjects.DB.ConnectionString = config.AppSettings.Settings("SqlServer").Value
        End If
    End Sub

    Public Sub Reset()
        Start()
        Shown.Clear()
        _Answers.Clear()
    End Sub

    Private Sub Tick(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).Reverse.ToList
            If Not f.Modal OrElse Not f.Visible Then Continue For
            Shown.Add(f.Text & ": " & String.Join(" ", AllTexts(f)))
            If _Answers.Count > 0 Then _Answers.Dequeue()(f) Else f.Close()
            Exit For
        Next
    End Sub

    Private Function AllTexts(c As Control) As IEnumerable(Of String)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x.Text}.Concat(AllTexts(x)))
    End Function

    ''' <summary>Clicks the first button of the dialog whose text starts with Caption.</summary>
    Public Sub Click(f As Form, Caption As String)
        Dim b = AllControls(f).OfType(Of Button).First(Function(x) x.Text.Replace("&", "").StartsWith(Caption))
        b.PerformClick()
    End Sub

    ''' <summary>Runs a statement for the test's own data, with @p0, @p1… as parameters.</summary>
    Public Sub Sql(Statement As String, ParamArray Values() As Object)
        Using cn As New SqlClient.SqlConnection(LiveLineD20.DLLObjects.DB.ConnectionString), cmd As New SqlClient.SqlCommand(Statement, cn)
            For i As Integer = 0 To Values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, Values(i))
            Next
            cn.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>The rows of a query for the test's own checks, with @p0, @p1… as parameters.</summary>
    Public Function Rows(Statement As String, ParamArray Values() As Object) As List(Of DataRow)
        Using cn As New SqlClient.SqlConnection(LiveLineD20.DLLObjects.DB.ConnectionString), cmd As New SqlClient.SqlCommand(Statement, cn)
            For i As Integer = 0 To Values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, Values(i))
            Next
            Dim dt As New DataTable
            Using da As New SqlClient.SqlDataAdapter(cmd)
                da.Fill(dt)
            End Using
            Return dt.Rows.Cast(Of DataRow).ToList
        End Using
    End Function

    Public Function Value(Statement As String, ParamArray Values() As Object) As Object
        Return Rows(Statement, Values).First()(0)
    End Function

    ''' <summary>Clicks a control as the user would: its Click handlers run, also on labels.</summary>
    Public Sub Click(c As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>No dialog of the test showed an error.</summary>
    Public Sub NoErrors()
        Assert.DoesNotContain(Shown, Function(s) s.StartsWith("Error"))
    End Sub

    ''' <summary>The tests of the screens work as the seeded administrator (a super admin) would.</summary>
    Public Sub SignInAsAdministrator()
        With LiveLineD20.DLLObjects.CurrentUser
            .IsSuperAdmin = True
            .UserInfoAutoID = "ADMIN"
            .UserTitle = "Administrator"
            .OrganizationID = "1"
            .LocationID = "PS"
            .LoginInfo.AuthenticationSignature = "test"
        End With
    End Sub

    ''' <summary>Answers the next Authentication as the seeded administrator.</summary>
    Public Sub Authenticate()
        Answer(Sub(d)
                   AllControls(d).First(Function(c) c.Name = "txtUserName").Text = "admin"
                   AllControls(d).First(Function(c) c.Name = "txtPassword").Text = "admin"
                   Click(d, "OK")
               End Sub)
    End Sub

    Public Function NewID() As String
        Return Guid.NewGuid.ToString
    End Function

    Public Function AllControls(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function
End Module

''' <summary>Base of the test classes: every test starts with its dialogs answered and the program pointed at the database.</summary>
Public MustInherit Class ProgramTest
    Protected Sub New()
        TestSupport.Reset()
    End Sub
End Class
