Partial Class frmPurchase
    Inherits System.Windows.Forms.Form

    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents lblExit As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents pnlTopLeft As System.Windows.Forms.Panel
    Friend WithEvents lblReferenceType As System.Windows.Forms.Label
    Friend WithEvents txtReferenceNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblReferenceDate As System.Windows.Forms.Label
    Friend WithEvents txtDueDays As System.Windows.Forms.TextBox
    Friend WithEvents lblDueDays As System.Windows.Forms.Label
    Friend WithEvents lblSuppierName As System.Windows.Forms.Label
    Friend WithEvents txtSearchSupplier As System.Windows.Forms.TextBox
    Friend WithEvents pnlContent As System.Windows.Forms.Panel
    Friend WithEvents lblShippingAmount As System.Windows.Forms.Label
    Friend WithEvents txtShippingAmount As System.Windows.Forms.TextBox
    Friend WithEvents lblServiceCharge As System.Windows.Forms.Label
    Friend WithEvents lblTotalDiscountAmount As System.Windows.Forms.Label
    Friend WithEvents txtTotalDiscountAmount As System.Windows.Forms.TextBox
    Friend WithEvents lblAdjustmentAmount As System.Windows.Forms.Label
    Friend WithEvents txtAdjustmentAmount As System.Windows.Forms.TextBox
    Friend WithEvents lblShowTotalNetAmount As System.Windows.Forms.Label
    Friend WithEvents lblUpdate As System.Windows.Forms.Label
    Friend WithEvents lblAddNew As System.Windows.Forms.Label
    Friend WithEvents ttPurchase As System.Windows.Forms.ToolTip
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblExportToExcel As System.Windows.Forms.Label
    Friend WithEvents lblGoLast As System.Windows.Forms.Label
    Friend WithEvents lblCopy As System.Windows.Forms.Label
    Friend WithEvents lblNoteTag As System.Windows.Forms.Label
    Friend WithEvents lblFind As System.Windows.Forms.Label
    Friend WithEvents pnlTopRight As System.Windows.Forms.Panel
    Friend WithEvents txtServiceCharge As System.Windows.Forms.TextBox
    Friend WithEvents lblBarcode As System.Windows.Forms.Label
    Friend WithEvents cmsRemove As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblApplicableUnitPrice As System.Windows.Forms.Label
    Friend WithEvents dgvPurchaseDetails As System.Windows.Forms.DataGridView
    Friend WithEvents lbldgvItemName As System.Windows.Forms.Label
    Friend WithEvents lbldgvQuantity As System.Windows.Forms.Label
    Friend WithEvents lbldgvUnitPrice As System.Windows.Forms.Label
    Friend WithEvents lbldgvTaxAmount As System.Windows.Forms.Label
    Friend WithEvents lbldgvDiscount As System.Windows.Forms.Label
    Friend WithEvents cmdSaveDetails As System.Windows.Forms.Button
    Friend WithEvents txtApplicableQuantity As System.Windows.Forms.TextBox
    Friend WithEvents txtPurchasePrice As System.Windows.Forms.TextBox
    Friend WithEvents txtVAT As System.Windows.Forms.TextBox
    Friend WithEvents lbldgvServiceTaxAmount As System.Windows.Forms.Label
    Friend WithEvents txtServiceTaxAmount As System.Windows.Forms.TextBox
    Friend WithEvents lbldgvServiceChargeAmount As System.Windows.Forms.Label
    Friend WithEvents txtServiceChargeAmount As System.Windows.Forms.TextBox

End Class
