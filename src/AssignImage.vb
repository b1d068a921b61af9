' Shows and assigns one picture to an item, stored as a png whose path is built from _MyPath, the
' item ID and ".png". The constructor keeps the ID and name. FormLoad shows the stored file if it
' exists. Clicking the picture lets the user browse for a file to preview, and clicking lblSelect
' copies the previewed file over the stored one. _MyImage carries the previewed path from
' BrowseImage to SaveImage.
Imports LiveLineD20
Imports LiveLineD20.LiveLine20Functions

Public Class AssignImage

    Private _ItemDAutoID As String = Nothing
    Private _ItemName As String = Nothing
    ''' <summary>
    ''' Holds the full path of the image on display: the stored file, the last browsed file, or
    ''' Nothing when no image is shown.
    ''' </summary>
    Private _MyImage As String = Nothing
#Region "FORM EVENTS"
    Sub New(ByVal ItemDAutoID As String, _
            ByVal ItemName As String)
        'This method creates new form
        InitializeComponent()
        ' ApplySkin traps its own errors, so a skinning failure does not stop the fields below
        ' from being set.
        ApplySkin()

        _ItemDAutoID = ItemDAutoID
        _ItemName = ItemName
    End Sub

    '    APPLY SKIN PROPERTIES
    Private Sub ApplySkin()
        Try
            'CALL FUNCTIONS
            LiveLineD20.DLLObjects.Skin.SkinForm(Me)
            LiveLineD20.DLLObjects.Skin.SkinPanel(pnlMain, Nothing)
            LiveLineD20.DLLObjects.Skin.SkinTitle(Me.lblTitle, Nothing)

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    Private Sub FormLoad(ByVal sender As System.Object, _
                     ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            lblItemName.Text = _ItemName
            ' The ID kept in Tag is what SaveImage and FormLoad join with _MyPath to form the
            ' target file name.
            lblItemName.Tag = _ItemDAutoID

            If IO.File.Exists(_MyPath & lblItemName.Tag & ".png") Then
                _MyImage = _MyPath & lblItemName.Tag & ".png"
                picImage.Image = System.Drawing.Image.FromFile(_MyImage)
            Else
                _MyImage = Nothing
                picImage.Image = Nothing
            End If

            lblStatus.Text = "Image Size :125X75 and Type .png"

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
    '    ALLOW KEYS
    Private Sub KeyOperation(ByVal sender As Object, _
                             ByVal e As System.Windows.Forms.KeyEventArgs) _
                             Handles MyBase.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Escape : CloseForm(Nothing, Nothing)
            End Select

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
#End Region

#Region "SAVE IMAGE"
    Private Sub SaveImage(ByVal sender As System.Object, _
                          ByVal e As System.EventArgs) Handles lblSelect.Click
        Try
            ' With no image on display, the click does nothing and no message appears.
            If (picImage.Image Is Nothing) = False Then
                '                FILE COPY
                If Not String.Equals(_MyImage, _MyPath & lblItemName.Tag.ToString & ".png", _
                                     StringComparison.OrdinalIgnoreCase) Then
                    ' Passing True overwrites any png already stored for this item.
                    IO.File.Copy(_MyImage, _MyPath & _
                    lblItemName.Tag.ToString & ".png", True)
                End If

                Dim _Message2 As New MessageBox2("Image assign successfully to " & _
                                                 lblItemName.Text.ToString, "Assign Image", _
                                                 MessageBox2.MessageIcons.Information, _
                                                 False, 5, Nothing, False)
                _Message2.ShowDialog()
            End If

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

#End Region

#Region "BROWSE BUTTON EVENTS"
    Private Sub BrowseImage(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) Handles picImage.Click
        Try
            Dim _OpenFileDialog As New OpenFileDialog
            With _OpenFileDialog
                .Filter = "JPEG files (*.png)|*.png|GIF files (*.gif)|*.gif"
                .FilterIndex = 1
                .Title = "Browse.."
            End With

            ' On Cancel, both _MyImage and the picture stay as they were.
            If _OpenFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                _MyImage = _OpenFileDialog.FileName.ToString
            Else
                _OpenFileDialog.Dispose()
                Exit Sub
            End If

            '            RELEASE RESOURCES
            _OpenFileDialog.Dispose()
            _OpenFileDialog = Nothing

            ' The previous image is disposed only after the new one is shown. This releases the
            ' file that FromFile held open, so SaveImage can then overwrite the stored png.
            Dim _OldImage As System.Drawing.Image = picImage.Image
            picImage.Image = System.Drawing.Image.FromFile(_MyImage)
            If _OldImage IsNot Nothing Then _OldImage.Dispose()

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
#End Region

#Region "BUTTON EVENT"

    Private Sub CloseForm(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                          Handles lblReturn.Click
        Me.Close()

    End Sub

#End Region
End Class
