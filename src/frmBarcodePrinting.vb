' Hosts a skinned barcode printing form that reads the current date and time from the database
' when it loads and handles keyboard shortcuts for the whole form. ApplySkin runs from the
' constructor, FormLoad fills _MyTodaysDate, and KeyOperations maps keys to actions. Escape and
' the lblExit label both close the form, which raises FormClosed. Each handler catches its own
' exceptions and reports them through ShowError with the Err object.
Imports LiveLineD20
Imports LiveLineD20.LiveLine20Functions

Public Class frmBarcodePrinting
    ''' <summary>
    ''' Holds the value returned by DLLObjects.DB.GetDateTime at load time, so later code works with
    ''' that one captured value instead of calling the database again.
    ''' </summary>
    Private _MyTodaysDate As Date

    Public Sub New()
        InitializeComponent()
        ' Skinning comes after InitializeComponent because SkinForm and SkinTitle act on the form
        ' and lblTitle, which exist only once the designer code has run.
        ApplySkin()
    End Sub

#Region " Apply Skin "

    Private Sub ApplySkin()
        Try
            DLLObjects.Skin.SkinForm(Me)
            DLLObjects.Skin.SkinTitle(lblTitle)
        Catch ex As Exception
            ' ShowError is passed the Visual Basic Err object rather than ex, which is the pattern
            ' every handler in this form follows.
            ShowError(Err)
        End Try
    End Sub

#End Region

#Region " Form Load "

    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'Set the Date Values
            _MyTodaysDate = DLLObjects.DB.GetDateTime
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

#End Region

#Region " KeyDown for all Forms "

    Private Sub KeyOperations(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            Select Case e.KeyCode
                ' Closing here raises FormClosed, so CloseFormEvent runs just as it does after a
                ' click on lblExit.
                Case Keys.Escape
                    Me.Close()
                Case e.Modifiers = Keys.Control And Keys.N
                Case e.Modifiers = Keys.Control And Keys.S
                Case e.Modifiers = Keys.Control And Keys.E
                Case e.Modifiers = Keys.Control And Keys.P
                Case e.Modifiers = Keys.Control And Keys.T
                Case Keys.Enter
                    ' Pressing Enter is turned into a Tab keystroke, so focus moves to the next
                    ' control in tab order.
                    SendKeys.Send("{TAB}")
                Case Keys.F3
                Case Keys.F5
                Case e.Modifiers = Keys.Control And Keys.F
                Case e.Modifiers = Keys.Control And Keys.D1, e.Modifiers = Keys.Control And Keys.NumPad1
                Case e.Modifiers = Keys.Control And Keys.D2, e.Modifiers = Keys.Control And Keys.NumPad2
            End Select
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

#End Region

#Region " Fill Combos "

    Private Sub PopulateCombo()
        Try

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

#End Region

#Region " Add New "

    Private Sub AddNew(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

#End Region

#Region " Update Data "

    Private Sub UpdateData(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            'Show the wait form
            ShowWait(objWaiting, True, "Please Wait ...")

            'Close the wait form
            ShowWait(objWaiting, False, "Please Wait ...")
        Catch ex As Exception
            ' The wait form is hidden here too, so it does not stay on screen when an exception
            ' occurs after the first ShowWait call.
            ShowWait(objWaiting, False, "Please Wait ...")
            ShowError(Err)
        End Try
    End Sub

#End Region

#Region " Set and Get From Objects and Controls "

    Private Sub SetDataToControls()
        Try

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    Private Sub SetDataToObject()
        Try

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

#End Region

#Region " Setting Focus in the control "

    Private Sub LostFocusForTextBox(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Because sender is passed straight through as Object, one handler can serve any text box,
        ' and it differs from GotFocusForTextBox only in the FocusType it passes.
        DLLObjects.Skin.SetHoverColor(sender, Skin20.FocusType.LostFocus)
    End Sub

    Private Sub GotFocusForTextBox(ByVal sender As Object, ByVal e As System.EventArgs)
        DLLObjects.Skin.SetHoverColor(sender, Skin20.FocusType.GotFocus)
    End Sub

#End Region

#Region " Closing Form both button and Form Event "

    Private Sub CloseFormEvent(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    Private Sub CloseForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblExit.Click
        ' Clicking the label closes the form through the same path as Escape, which raises
        ' FormClosed.
        Me.Close()
    End Sub

#End Region

    Private Sub lblExcelSheet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblExcelSheet.Click

    End Sub
End Class
