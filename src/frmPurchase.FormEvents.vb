' Prepares the purchase entry form. The constructor skins the form and sizes its panels, grid
' columns and entry controls to the primary screen. The Load handler then sets up the purchase
' master/detail table set and the reference-type list, filters the item list, and calls
' CreateVirtualTable and AddNewPurchase. Layout runs in the constructor, so the controls are
' already placed when Load fires. The fields are declared at class level, so every member of this
' partial class can reach them.
Option Explicit On
Option Strict On

Imports LiveLineD20

Partial Public Class frmPurchase
    Inherits System.Windows.Forms.Form

#Region "Decleration"


    Private _PurchaseNumber As Int32 = 0

    ''' <summary>
    ''' Has no columns until FormLoad adds them and its three rows, so it is an empty table before
    ''' Load runs.
    ''' </summary>
    Dim dtReferenceType As New DataTable

    Dim dtChallanItems As New DataTable
    Dim dtPurchaseDetails As New DataTable
    Private _ApplicableTaxAmount As Double = 0.0

    Private _PreviousNetAmount As Double = 0.0

    Private bOverWriteItem As Boolean = True

#End Region

#Region "Form Events"

    ''' <summary>
    ''' Starts as an empty table rather than Nothing, and FormLoad replaces it with the filtered
    ''' item list.
    ''' </summary>
    Public _PurchaseItemsDataTable As New DataTable

    Public Sub New()
        InitializeComponent()
        ApplySkin()
    End Sub

    ''' <summary>
    ''' Skins first, then positions. Each layout chain passes its running left edge from one call to
    ''' the next, so the order of calls is the left-to-right order on screen.
    ''' </summary>
    Private Sub ApplySkin()
        Dim intGridWidth As Integer
        Dim pGridLocation As Point
        Dim dblPercentWidth As Double
        Dim intLeft As Integer

        DLLObjects.Skin.SkinForm(Me)
        DLLObjects.Skin.SkinTitle(lblTitle, Nothing)
        DLLObjects.Skin.SkinLogo(picLogo)
        DLLObjects.Skin.SkinPanel(pnlContent, Nothing)
        DLLObjects.Skin.SkinPanel(pnlMain, Nothing)
        DLLObjects.Skin.SkinPanel(pnlTopLeft, Nothing)
        DLLObjects.Skin.SkinPanel(pnlTopRight, Nothing)
        DLLObjects.Skin.SkinPanel(pnlItemDetails, Nothing)
        DLLObjects.Skin.SkinPanel(pnlContentDetails, Nothing)
        DLLObjects.Skin.SkinPanel(pnlInput, Nothing)
        DLLObjects.Skin.SkinGrid(dgvPurchaseDetails, Nothing)
        DLLObjects.Skin.SkinCellHeader(lbldgvDiscount, Nothing)
        DLLObjects.Skin.SkinCellHeader(lbldgvItemName, Nothing)
        DLLObjects.Skin.SkinCellHeader(lbldgvNetAmount, Nothing)
        DLLObjects.Skin.SkinCellHeader(lbldgvQuantity, Nothing)
        DLLObjects.Skin.SkinCellHeader(lbldgvServiceChargeAmount, Nothing)
        DLLObjects.Skin.SkinCellHeader(lbldgvServiceTaxAmount, Nothing)
        DLLObjects.Skin.SkinCellHeader(lbldgvTaxAmount, Nothing)
        DLLObjects.Skin.SkinCellHeader(lbldgvUnitPrice, Nothing)
        DLLObjects.Skin.SkinCellHeader(lbldgvApplicableQuantity, Nothing)
        ' The skin value is cast to Color, which Option Strict On requires for this assignment.
        txtSearch.BackColor = CType(DLLObjects.Skin.NarrationColor, Color)
        txtSearchItem.BackColor = CType(DLLObjects.Skin.NarrationColor, Color)
        txtSearchSupplier.BackColor = CType(DLLObjects.Skin.NarrationColor, Color)

        ' Each panel spans the working area less 50 pixels, leaving a 25 pixel margin on each
        ' side.
        pnlMain.Width = Screen.PrimaryScreen.WorkingArea.Width - 50
        pnlMain.Left = 25
        pnlItemDetails.Width = Screen.PrimaryScreen.WorkingArea.Width - 50
        pnlItemDetails.Left = 25
        pnlContent.Width = Screen.PrimaryScreen.WorkingArea.Width - 50
        pnlContent.Left = 25
        pnlInput.Width = Screen.PrimaryScreen.WorkingArea.Width - 50
        pnlInput.Left = 25
        pnlDisplay.Width = Screen.PrimaryScreen.WorkingArea.Width - 50
        pnlDisplay.Left = 25

        intGridWidth = pnlItemDetails.Width - 10
        ' One percent of the grid width. For a 1330 pixel working area, the panel is 1280, the
        ' grid 1270, and this is 12.7, so the item name column's 20 is about 254 pixels.
        dblPercentWidth = intGridWidth / 100
        intLeft = 5
        ' The grid sits 5 pixels in and starts just below the caption labels, whose height sets
        ' its top.
        pGridLocation = New Point(5, 5 + lbldgvItemName.Height)
        intLeft = 5
        ' TotalWidth is module-level state, so it is set to zero before this pass instead of
        ' keeping a value from an earlier layout.
        DefaultModule.TotalWidth = 0
        ' The caption shares here are 20+10+10+10+8+8+8+10+16, which total 100, so the columns
        ' fill the grid width.
        intLeft = DefaultModule.SetCaptionPosition(lbldgvItemName, dblPercentWidth, 20, intLeft, "colItemName", dgvPurchaseDetails)
        intLeft = DefaultModule.SetCaptionPosition(lbldgvQuantity, dblPercentWidth, 10, intLeft, "colPurchaseQuantity", dgvPurchaseDetails)
        intLeft = DefaultModule.SetCaptionPosition(lbldgvApplicableQuantity, dblPercentWidth, 10, intLeft, "colApplicableQuantity", dgvPurchaseDetails)
        intLeft = DefaultModule.SetCaptionPosition(lbldgvUnitPrice, dblPercentWidth, 10, intLeft, "colPurchasePrice", dgvPurchaseDetails)
        intLeft = DefaultModule.SetCaptionPosition(lbldgvTaxAmount, dblPercentWidth, 8, intLeft, "colVATAmount", dgvPurchaseDetails)
        intLeft = DefaultModule.SetCaptionPosition(lbldgvServiceTaxAmount, dblPercentWidth, 8, intLeft, "colServiceTaxAmount", dgvPurchaseDetails)
        intLeft = DefaultModule.SetCaptionPosition(lbldgvServiceChargeAmount, dblPercentWidth, 8, intLeft, "colServiceChargeAmount", dgvPurchaseDetails)
        intLeft = DefaultModule.SetCaptionPosition(lbldgvDiscount, dblPercentWidth, 10, intLeft, "colDiscountAmount", dgvPurchaseDetails)
        intLeft = DefaultModule.SetCaptionPosition(lbldgvNetAmount, dblPercentWidth, 16, intLeft, "colNetAmount", dgvPurchaseDetails)
        dgvPurchaseDetails.Width = intGridWidth
        ' The grid takes what is left of the item panel after the input and display panels and a 5
        ' pixel gap.
        dgvPurchaseDetails.Height = pnlItemDetails.Height - (pnlInput.Height + pnlDisplay.Height + 5)
        dgvPurchaseDetails.Location = pGridLocation

        ' The entry row starts again at 5 so each input sits under its caption. Its shares
        ' (5+15+10+10+10+8+8+8+10+13+3) also total 100.
        intLeft = 5
        intLeft = DefaultModule.SetControlPosition(txtSearchItem, dblPercentWidth, 5, intLeft)
        intLeft = DefaultModule.SetControlPosition(lblItemName, dblPercentWidth, 15, intLeft)
        intLeft = DefaultModule.SetControlPosition(txtPurchaseQuantity, dblPercentWidth, 10, intLeft)
        intLeft = DefaultModule.SetControlPosition(txtApplicableQuantity, dblPercentWidth, 10, intLeft)
        intLeft = DefaultModule.SetControlPosition(txtPurchasePrice, dblPercentWidth, 10, intLeft)
        intLeft = DefaultModule.SetControlPosition(txtVAT, dblPercentWidth, 8, intLeft)
        intLeft = DefaultModule.SetControlPosition(txtServiceTaxAmount, dblPercentWidth, 8, intLeft)
        intLeft = DefaultModule.SetControlPosition(txtServiceChargeAmount, dblPercentWidth, 8, intLeft)
        intLeft = DefaultModule.SetControlPosition(txtDiscountAmount, dblPercentWidth, 10, intLeft)
        intLeft = DefaultModule.SetControlPosition(lblAdjust, dblPercentWidth, 13, intLeft)
        intLeft = DefaultModule.SetControlPosition(cmdSaveDetails, dblPercentWidth, 3, intLeft)

        ' The second information row starts at the item name label's left edge rather than at 5,
        ' and its own total, MyTotalWidth, is cleared first.
        intLeft = lblItemName.Location.X
        DefaultModule.MyTotalWidth = 0
        intLeft = DefaultModule.SetControlPosition(lblMoreItems, dblPercentWidth, 8, intLeft)
        intLeft = DefaultModule.SetControlPosition(lblClosingBalance, dblPercentWidth, 7, intLeft)
        intLeft = DefaultModule.SetControlPosition(lblItemUnit, dblPercentWidth, 10, intLeft)
        intLeft = DefaultModule.SetControlPosition(lblApplicableUOMID, dblPercentWidth, 10, intLeft)
        intLeft = DefaultModule.SetControlPosition(lblLastUnitPrice, dblPercentWidth, 10, intLeft)
        intLeft = DefaultModule.SetControlPosition(lblVATAmount, dblPercentWidth, 8, intLeft)
        intLeft = DefaultModule.SetControlPosition(lblServiceTaxAmount, dblPercentWidth, 8, intLeft)

        txtSearchSupplier.Left = 5
        ' The supplier name label starts exactly where the supplier search box ends.
        lblSuppierName.Left = txtSearchSupplier.Left + txtSearchSupplier.Width
    End Sub

    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Today's date comes from the database call, not the local clock.
            _MyTodaysDate = DB.GetDateTime(0)
            Me.Text = "Purchase [" & CurrentUser.UserTitle & " : " & MyLocation.LocationTitle & "]"

            _Purchase = New MyTables30(DB.SqlConnection)
            ' One master table and two detail tables. Each detail table is linked to the master
            ' through PurchaseMAutoID.
            _Purchase.AddTable(MyTables30.TableType.TransactionMaster, "tblPurchaseM", "PurchaseMAutoID", "PurchaseMAutoID", "PurchaseDate", True)
            _Purchase.AddTable(MyTables30.TableType.TransactionDetails, "tblPurchaseD", "PurchaseDAutoID", "PurchaseMAutoID", "ItemName", True)
            _Purchase.AddTable(MyTables30.TableType.TransactionDetails, "tblPurchaseT", "PurchaseTAutoID", "PurchaseMAutoID", "TaxID", True)

            '***********reference type shattim**********
            dtReferenceType.Columns.Add("ReferenceTypeID")
            dtReferenceType.Columns.Add("ReferenceType")
            Dim drReferenceType As DataRow
            ' Rows are added in display order Challan (1), Challan / Invoice (0), Invoice (2). The
            ' combined choice sits in the middle while carrying ID 0.
            For i As Integer = 1 To 3
                drReferenceType = dtReferenceType.NewRow
                Select Case i
                    Case 1
                        drReferenceType.Item("ReferenceTypeID") = 1
                        drReferenceType.Item("ReferenceType") = "Challan"
                    Case 2
                        drReferenceType.Item("ReferenceTypeID") = 0
                        drReferenceType.Item("ReferenceType") = "Challan / Invoice"
                    Case 3
                        drReferenceType.Item("ReferenceTypeID") = 2
                        drReferenceType.Item("ReferenceType") = "Invoice"
                End Select
                dtReferenceType.Rows.Add(drReferenceType)
            Next

            '*******************************************

            'no need to reload for every purchases 
            Me._PurchaseItemsDataTable = DB.FilterDataTable(DefaultModule.dtItems, "ItemTypeID IN(" & ItemType.Product & "," & ItemType.RawMaterial & "," & ItemType.SemiProcessed & "," & ItemType.NonInventoryItem & ") ", "FullItemName")

            ' CreateVirtualTable runs before AddNewPurchase. AddNewPurchase is called directly
            ' with Nothing for sender and event args.
            CreateVirtualTable()
            AddNewPurchase(Nothing, Nothing)
        Catch ex As Exception
            ' Any failure goes to ShowError and skips the remaining steps, but Load still finishes
            ' and the form opens.
            ShowError(Err)
        End Try
    End Sub


#End Region



End Class
