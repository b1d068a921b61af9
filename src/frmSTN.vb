' Designer-generated partial form class that declares the search panel and the form's private
' state: the _STN tables object, a destination location, a number, an auto flag, SQL text and two
' dates. Its Dispose override releases the designer's components.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSTN
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlSearch As System.Windows.Forms.Panel

    Private _STN As LiveLineD20.MyTables30
    Private _DestinationLocation As LocationR
    Private sStockTransactionDAutoID As String
    Private _STNNumber As Integer
    Private _AutoSTN As Boolean
    Private _MySQL As String
    Private _MyTodaysDate As Date
    Private _MySTNDate As Date

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only when disposing is True, and only if the container
            ' exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This sits in Finally so the base form is disposed even if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
