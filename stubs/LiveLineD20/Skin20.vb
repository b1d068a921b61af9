' Stand-in for the maker's library LiveLineD20 (not available here): the colour theme of the forms.
Namespace LiveLineD20
    Public Class clsMySkin
        Public TitleColor As Color = Color.FromArgb(255, 45, 62, 80)
        Public TextNarrationColor As Color = Color.FromArgb(255, 255, 254, 238)
        Public BackColor As Color = Color.FromArgb(255, 236, 240, 241)
        Public HeaderColor As Color = Color.FromArgb(255, 52, 73, 94)
        Public FocusColor As Color = Color.FromArgb(255, 255, 250, 205)
    End Class

    Public Class Skin20
        Public Enum FocusType
            LostFocus = 0
            LOSE_FOCUS = 0
            LOST_FOCUS = 0
            Lost = 0
            GotFocus = 1
            GOT_FOCUS = 1
            GetFocus = 1
            Got = 1
        End Enum

        Public MySkin As New clsMySkin
        Public NarrationColor As Color = MySkin.TextNarrationColor

        Public Sub SkinForm(Form As Form)
            Form.BackColor = MySkin.BackColor
        End Sub

        Public Sub SkinPanel(Panel As Control, Optional Unused As Object = Nothing)
            Panel.BackColor = MySkin.BackColor
        End Sub

        Public Sub SkinTitle(Title As Control, Optional Unused As Object = Nothing)
            Title.BackColor = MySkin.TitleColor
            Title.ForeColor = Color.White
        End Sub

        Public Sub SkinLogo(Logo As Control)
            Logo.BackColor = MySkin.TitleColor
        End Sub

        Public Sub SkinGrid(Grid As DataGridView, Optional Unused As Object = Nothing)
            Grid.BackgroundColor = Color.White
            Grid.ColumnHeadersDefaultCellStyle.BackColor = MySkin.HeaderColor
            Grid.ColumnHeadersDefaultCellStyle.ForeColor = Color.White
        End Sub

        Public Sub SkinCellHeader(Header As Control, Optional Unused As Object = Nothing)
            Header.BackColor = MySkin.HeaderColor
            Header.ForeColor = Color.White
        End Sub

        Public Sub SkinButton(Button As Control, Optional Unused As Object = Nothing)
            Button.BackColor = MySkin.HeaderColor
            Button.ForeColor = Color.White
        End Sub

        ''' <summary>Highlights the box that has the focus and restores it when the focus leaves.</summary>
        Public Sub SetHoverColor(sender As Object, Focus As FocusType)
            Dim box = TryCast(sender, Control)
            If box Is Nothing Then Exit Sub
            box.BackColor = If(Focus = FocusType.GotFocus, MySkin.FocusColor, Color.White)
        End Sub
    End Class
End Namespace
