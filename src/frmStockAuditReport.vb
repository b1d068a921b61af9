''' <summary>
''' A Windows form that lets the user pick a location and a date range, then exports either a stock
''' audit or a stock variance report for that location to a CSV file. On load it takes the current
''' location and sets the range to run from the first day of the current month to today, using the
''' date returned by the database. Clicking the title changes the location, and clicking either date
''' label edits that date. The export reads the checked radio button, loads a DataTable through
''' _MyReports and passes it to ExportCSV, or shows a message when no rows come back.
''' </summary>
Public Class frmStockAuditReport

    ''' <summary>
    ''' Supplies the ID and title used by the title label and by both report loads; it is replaced
    ''' only when a location is chosen.
    ''' </summary>
    Private _Location As LocationR 'Gets the Location details

    Public Sub New()
        InitializeComponent()
        ApplySkin()
    End Sub

    '...............................................
    ' :: Begin :: Form Load And Skin
    '...............................................

    Private Sub ApplySkin()
        LiveLineD20.DLLObjects.Skin.SkinForm(Me)
        LiveLineD20.DLLObjects.Skin.SkinTitle(lblTitle)
        LiveLineD20.DLLObjects.Skin.SkinPanel(pnlStockAudit)
    End Sub

    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            _Location = MyLocation 'Set Current Location
            With LiveLineD20.DLLObjects.DB.GetDateTime
                ' Stepping back Day - 1 days lands on the 1st, e.g. the 17th plus -16 days gives
                ' the 1st; the format drops any time part.
                lblFromDate.Text = Format(.AddDays(.Day * -1 + 1), "dd MMM yyyy") 'Set From Date To Current Month's First Day
                lblToDate.Text = Format(.Date, "dd MMM yyyy") 'Set To Date To Current Date
            End With
            lblTitle.Text = "Stock Audit @ " & _Location.LocationTitle 
            ' The tag keeps the location ID beside the displayed title.
            lblTitle.Tag = _Location.LocationAutoID
            Text = lblTitle.Text
        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

    '...............................................
    ' :: End :: Form Load And Skin
    '...............................................

    '...............................................
    ' :: Begin :: Show Select Location, Dates and Export To Excel
    '...............................................

    Private Sub KeyOperations(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Escape
                    Me.Close()
                Case e.Modifiers = Keys.Control And Keys.NumPad1, e.Modifiers = Keys.Control And Keys.D1
                    ' Passing the label as sender makes the shortcut edit the from-date exactly as
                    ' a click on that label would.
                    ShowModifyDate(lblFromDate, Nothing)
                Case e.Modifiers = Keys.Control And Keys.NumPad2, e.Modifiers = Keys.Control And Keys.D2
                    ShowModifyDate(lblToDate, Nothing)
                Case e.Modifiers = Keys.Control And Keys.P
                Case e.Modifiers = Keys.Control And Keys.E
                    ShowExcelSheetReport(Nothing, Nothing)
            End Select
        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

    Private Sub ShowSelectLocation(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTitle.Click
        Try
            Dim LocationID As String = SelectLocation(_Location.LocationAutoID)
            ' A String compared with Nothing is also equal for an empty string, so a cancelled or
            ' empty selection keeps the current location, but the title is still rebuilt.
            If Not LocationID = Nothing Then _Location = New LocationR(LocationID)
            lblTitle.Text = "Stock Audit Reports @ " & _Location.LocationTitle
            lblTitle.Tag = _Location.LocationAutoID
            Text = lblTitle.Text
        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

    Private Sub ShowModifyDate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFromDate.Click, lblToDate.Click
        Try
            ' The cast requires the sender to be a Label; both click events and the shortcuts pass
            ' one of the two date labels.
            Dim lblText As Label = DirectCast(sender, Label)
            ModifyDate(lblText)
        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

    Private Sub ShowExcelSheetReport(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblExcelSheet.Click
        Dim dtReportData As New DataTable
        Try
            ' The labels' display text serves as both the heading and the date arguments, so the
            ' loads receive dates as "dd MMM yyyy" strings.
            Dim ReportHeading As String = "Between " & lblFromDate.Text & " - " & lblToDate.Text & vbCrLf
            Dim Location As String = Nothing
            ' The first checked button wins; if neither is checked, dtReportData stays the empty
            ' table created above and the no-results branch runs.
            Select Case True
                Case rbStockAudit.Checked
                    dtReportData = _MyReports.LoadStockAudit(_Location.LocationAutoID, lblFromDate.Text, lblToDate.Text)
                    Location = "Stock Audit @ " & _Location.LocationTitle
                Case rbStockVarianceReport.Checked
                    dtReportData = _MyReports.LoadStockVarianceReport(_Location.LocationAutoID, lblFromDate.Text, lblToDate.Text)
                    Location = "Stock Variance @ " & _Location.LocationTitle
            End Select
            If dtReportData.Rows.Count = 0 Then
                LiveLineD20.LiveLine20Functions.ShowWait(objWaiting, False, "Please Wait ...")
                Dim MsgBox As New LiveLineD20.MessageBox2("No results were found for specified criteria." & vbCrLf & vbCrLf & _
                                                          "Revise dates or other filters applicable and try again.", "No results were found", LiveLineD20.MessageBox2.MessageIcons.Information, False, 5)
                MsgBox.ShowDialog()
                ' Leaving here skips the export, so no file is written for an empty result.
                Exit Sub
            End If
            ' The title doubles as the file name, e.g. "Stock Variance @ Main" becomes "Stock
            ' Variance @ Main.CSV".
            LiveLineD20.DLLObjects.DB.ExportCSV(dtReportData, Location & ".CSV", Location, ReportHeading, True, True, True)
        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

    Private Sub CloseForm(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblReturn.Click
        ' Does the same as pressing Escape.
        Me.Close()
    End Sub

    '...............................................
    ' :: End :: Show Select Location, Dates and Export To Excel
    '...............................................

End Class
