Imports LiveLineD20
Imports LiveLineD20.DLLObjects

''' <summary>
''' Setting1..10 of InventoryEnvironment (the Environment.Setting file), one check box each, saved with
''' UpdateSettings. Setting1 makes purchase prices and taxes come from the item master.
''' </summary>
Public Class frmEnvironmentSettings
    ''' <summary>
    ''' Box i holds Setting(i+1), so _Boxes(0) is Setting1 and _Boxes(9) is Setting10; Load and
    ''' SaveSettings both depend on this order.
    ''' </summary>
    Private _Boxes(9) As CheckBox

    Public Sub New()
        InitializeComponent()
        For i As Integer = 0 To 9
            _Boxes(i) = New CheckBox With {.AutoSize = True, .Text = "Setting" & (i + 1)}
            pnlSettings.Controls.Add(_Boxes(i))
        Next
        ' Only the first box gets a descriptive caption; the other nine keep their plain
        ' "SettingN" text.
        _Boxes(0).Text = "Setting1: purchase price and taxes from the item master"
    End Sub

    Private Sub frmEnvironmentSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Skin.SkinForm(Me)
        Skin.SkinTitle(lblTitle)
        With _Enivornment
            ' The values are listed in the same order as _Boxes, so values(i) goes to box i.
            Dim values() As Boolean = { .Setting1, .Setting2, .Setting3, .Setting4, .Setting5, .Setting6, .Setting7, .Setting8, .Setting9, .Setting10}
            For i As Integer = 0 To 9
                _Boxes(i).Checked = values(i)
            Next
        End With
    End Sub

    Private Sub SaveSettings(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUpdate.Click
        With _Enivornment
            .Setting1 = _Boxes(0).Checked
            .Setting2 = _Boxes(1).Checked
            .Setting3 = _Boxes(2).Checked
            .Setting4 = _Boxes(3).Checked
            .Setting5 = _Boxes(4).Checked
            .Setting6 = _Boxes(5).Checked
            .Setting7 = _Boxes(6).Checked
            .Setting8 = _Boxes(7).Checked
            .Setting9 = _Boxes(8).Checked
            .Setting10 = _Boxes(9).Checked
            ' All ten flags are copied from the boxes before UpdateSettings runs, and the form
            ' closes only after it returns.
            .UpdateSettings()
        End With
        Me.Close()
    End Sub

    Private Sub frmEnvironmentSettings_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape closes without writing anything; Ctrl+S saves through SaveSettings, which also
        ' closes the form.
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.S AndAlso e.Modifiers = Keys.Control Then SaveSettings(Nothing, Nothing)
    End Sub

    Private Sub lblExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblExit.Click
        Me.Close()
    End Sub
End Class
