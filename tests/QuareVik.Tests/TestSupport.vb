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

    Public Sub Start()
        If _Timer Is Nothing Then
            _Timer = New Timer With {.Interval = 50}
            AddHandler _Timer.Tick, AddressOf Tick
        End If
        _Timer.Start()
    End Sub

    Public Sub Reset()
        Start()
        Shown.Clear()
        _Answers.Clear()
    End Sub

    Private Sub Tick(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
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

    Public Function AllControls(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function
End Module
