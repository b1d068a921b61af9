' Declares the designer-managed part of a Windows Forms form: the grid columns, labels, panel,
' picture box and menu item it uses, some private state fields, and the disposal of its component
' container. Dispose releases the container first and then always hands off to the base form.
Imports LiveLineD20

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ItemManagement
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' disposing is True only for an explicit Dispose call, not finalization, so the
            ' container is released only then; the Nothing check covers a form that never created
            ' a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sitting in Finally, the base form's cleanup still runs if disposing the container
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' With WithEvents, assigning a new object to one of these fields detaches Handles-bound
    ''' handlers from the old object and attaches them to the new one; Friend makes the fields
    ''' reachable from anywhere in the assembly.
    ''' </summary>
    Friend WithEvents colSubItem As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPriceListTitle As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colItemDAutoID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colItemMAutoID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colApplicablePurchaseUnitPrice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colApplicableUOMID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSubItemID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colShelfLife As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFoodCost As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPriceListTitleID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMEID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colIsFavorite As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSerialNumber As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colIsDeleted As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblPriceList As System.Windows.Forms.Label
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents tsmAssignImage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblMergeItems As System.Windows.Forms.Label
    Friend WithEvents colItemAutoID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colIDAutoID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colItemName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLocation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLocationAutoID As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' Dispose releases none of these fields; only the components container is released there.
    ''' </summary>
    Private _ItemManagement As MyTables30
    Private _ItemDAutoID As String
    Private _ReferenceItemDAutoID As String
    Private _MySQL As String
    Private _POSMode As AppEnums.ITEMPOSMODE
End Class
