''' <summary>
''' Keeps ten Boolean flags that persist in a local text file, one line per flag from Setting1 to
''' Setting10. The constructor reads the file through ReadFile, split on newlines; with no content
''' all flags stay False, and otherwise SetValues turns on each flag whose line reads "true" in any
''' case. Callers change properties and then call UpdateSettings, which writes all ten values back
''' in the same order, so the line order is the format both sides rely on.
''' </summary>
Public Class InventoryEnvironment
    ''' <summary>
    ''' The same name is passed to ReadFile and WriteFile, so loading and saving use one file.
    ''' </summary>
    Dim _FileName As String = "Environment.Setting"

    Dim _Setting1 As Boolean = False
    Dim _Setting2 As Boolean = False
    Dim _Setting3 As Boolean = False
    Dim _Setting4 As Boolean = False
    Dim _Setting5 As Boolean = False
    Dim _Setting6 As Boolean = False
    Dim _Setting7 As Boolean = False
    Dim _Setting8 As Boolean = False
    Dim _Setting9 As Boolean = False
    Dim _Setting10 As Boolean = False

    Public Property Setting1() As Boolean
        Get
            Return _Setting1
        End Get
        Set(ByVal value As Boolean)
            _Setting1 = value
        End Set
    End Property
    Public Property Setting2() As Boolean
        Get
            Return _Setting2
        End Get
        Set(ByVal value As Boolean)
            _Setting2 = value
        End Set
    End Property
    Public Property Setting3() As Boolean
        Get
            Return _Setting3
        End Get
        Set(ByVal value As Boolean)
            _Setting3 = value
        End Set
    End Property
    Public Property Setting4() As Boolean
        Get
            Return _Setting4
        End Get
        Set(ByVal value As Boolean)
            _Setting4 = value
        End Set
    End Property
    Public Property Setting5() As Boolean
        Get
            Return _Setting5
        End Get
        Set(ByVal value As Boolean)
            _Setting5 = value
        End Set
    End Property
    Public Property Setting6() As Boolean
        Get
            Return _Setting6
        End Get
        Set(ByVal value As Boolean)
            _Setting6 = value
        End Set
    End Property
    Public Property Setting7() As Boolean
        Get
            Return _Setting7
        End Get
        Set(ByVal value As Boolean)
            _Setting7 = value
        End Set
    End Property
    Public Property Setting8() As Boolean
        Get
            Return _Setting8
        End Get
        Set(ByVal value As Boolean)
            _Setting8 = value
        End Set
    End Property
    Public Property Setting9() As Boolean
        Get
            Return _Setting9
        End Get
        Set(ByVal value As Boolean)
            _Setting9 = value
        End Set
    End Property

    Public Property Setting10() As Boolean
        Get
            Return _Setting10
        End Get
        Set(ByVal value As Boolean)
            _Setting10 = value
        End Set
    End Property


    Public Sub New()
        Try
            Dim _MyString() As String = LiveLineD20.LiveLine20Functions.ReadFile(_FileName, vbNewLine)

            ' A Nothing result and an empty array are both treated as "no saved settings".
            If _MyString Is Nothing Then
                ResetValues()
                Exit Sub
            End If

            If _MyString.Length = 0 Then
                ResetValues()
                Exit Sub
            End If

            SetValues(_MyString)
        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
    Private Sub ResetValues()
        Try
            _Setting1 = False
            _Setting2 = False
            _Setting3 = False
            _Setting4 = False
            _Setting5 = False
            _Setting6 = False
            _Setting7 = False
            _Setting8 = False
            _Setting9 = False
            _Setting10 = False
        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
    ''' <summary>
    ''' Only True is ever assigned, so any other text, such as "false", "yes" or a blank line,
    ''' leaves the flag at its initial False. With fewer than ten lines, indexing past the end
    ''' throws. For example, a three-line file sets Settings 1–3, after which ShowError reports the
    ''' index error and the rest stay False. Lines after the tenth are ignored.
    ''' </summary>
    Private Sub SetValues(ByVal MyString() As String)
        Try
            If MyString(0).ToString.ToUpper().Trim() = "TRUE" Then _Setting1 = True
            If MyString(1).ToString.ToUpper().Trim() = "TRUE" Then _Setting2 = True
            If MyString(2).ToString.ToUpper().Trim() = "TRUE" Then _Setting3 = True
            If MyString(3).ToString.ToUpper().Trim() = "TRUE" Then _Setting4 = True
            If MyString(4).ToString.ToUpper().Trim() = "TRUE" Then _Setting5 = True
            If MyString(5).ToString.ToUpper().Trim() = "TRUE" Then _Setting6 = True
            If MyString(6).ToString.ToUpper().Trim() = "TRUE" Then _Setting7 = True
            If MyString(7).ToString.ToUpper().Trim() = "TRUE" Then _Setting8 = True
            If MyString(8).ToString.ToUpper().Trim() = "TRUE" Then _Setting9 = True
            If MyString(9).ToString.ToUpper().Trim() = "TRUE" Then _Setting10 = True

        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
    Public Sub UpdateSettings()
        Try
            ' Assigning a Boolean to a String gives "True" or "False", which SetValues reads back
            ' correctly once it is upper-cased.
            Dim _Line As String = _Setting1
            _Line += vbNewLine & _Setting2
            _Line += vbNewLine & _Setting3
            _Line += vbNewLine & _Setting4
            _Line += vbNewLine & _Setting5
            _Line += vbNewLine & _Setting6
            _Line += vbNewLine & _Setting7
            _Line += vbNewLine & _Setting8
            _Line += vbNewLine & _Setting9
            _Line += vbNewLine & _Setting10

            ' Lines are joined only between values, so there is no trailing newline; Trim removes
            ' only outer whitespace.
            LiveLineD20.LiveLine20Functions.WriteFile(_FileName, _Line.Trim(), True)
        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

End Class
