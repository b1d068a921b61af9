' Declares the controls of a Windows Forms purchase form: text boxes, labels, panels, a logo
' picture box and a set of DataGridView text columns, along with a few private working fields. Its
' Dispose override releases the designer's component container before the base Form disposes
' itself.
Imports System.Data.OleDb
Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPurchase
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally guarantees that base disposal runs even if disposing the component
        ' container throws an exception.
        Try
            ' The component container is released only on an explicit Dispose call (disposing is
            ' True), and only if one was ever created, since components stays Nothing until
            ' something is added to it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets code anywhere in the same assembly reach these controls, and lets
    ''' handlers declared with Handles attach to their events automatically.
    ''' </summary>
    Friend WithEvents txtDiscountAmount As System.Windows.Forms.TextBox
    Friend WithEvents txtSearchItem As System.Windows.Forms.TextBox
    Friend WithEvents lblItemName As System.Windows.Forms.Label
    Friend WithEvents lbldgvNetAmount As System.Windows.Forms.Label
    Friend WithEvents lblMoreItems As System.Windows.Forms.Label
    Friend WithEvents lblLastUnitPrice As System.Windows.Forms.Label
    Friend WithEvents lbldgvApplicableQuantity As System.Windows.Forms.Label
    Friend WithEvents lblItemUnit As System.Windows.Forms.Label
    Friend WithEvents txtPurchaseQuantity As System.Windows.Forms.TextBox
    Friend WithEvents lblVATAmount As System.Windows.Forms.Label
    Friend WithEvents lblServiceTaxAmount As System.Windows.Forms.Label
    Friend WithEvents lblClosingBalance As System.Windows.Forms.Label
    Friend WithEvents lblApplicableUOMID As System.Windows.Forms.Label
    Friend WithEvents pnlItemDetails As System.Windows.Forms.Panel
    ''' <summary>
    ''' Each field here is a text column for a DataGridView; a column's place in a grid depends on
    ''' where it is added, not on the order of these declarations.
    ''' </summary>
    Friend WithEvents colPurchaseDAutoID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPurchaseMAutoID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colItemMAutoID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colItemDAutoID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSubItemID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSerialNumber As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colItemName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPurchaseQuantity As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colApplicableQuantity As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPurchasePrice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colVATAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colServiceTaxAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colServiceChargeAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDiscountAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colNetAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblSTN As System.Windows.Forms.Label
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents pnlContentDetails As System.Windows.Forms.Panel
    Friend WithEvents pnlInput As System.Windows.Forms.Panel
    Friend WithEvents pnlSearch As System.Windows.Forms.Panel
    Friend WithEvents pnlDisplay As System.Windows.Forms.Panel
    Friend WithEvents lblAdjust As System.Windows.Forms.Label

#Region "Variables and Methods"
    ''' <summary>
    ''' Dim at class level makes these fields Private to the form, so they keep state between its
    ''' other members.
    ''' </summary>
    Dim _Purchase As LiveLineD20.MyTables30
    Dim _MySql As String
    Dim _PurchaseDAutoID As String
    ''' <summary>
    ''' Until assigned, both Date fields hold Date.MinValue (midnight, 1 January of year 1), so code
    ''' must set them before comparing or displaying them.
    ''' </summary>
    Dim _MyPurchaseDate As Date
    Dim _MyTodaysDate As Date
#End Region
End Class
