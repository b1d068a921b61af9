Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports LiveLineD20.LiveLine20Functions
''' <summary>
''' Holds the values of one item row; SetValues fills every property from a DataRow and ResetValues
''' clears them again, and neither method touches the database.
''' </summary>
Public Class ItemD

#Region "Defining Properties"
    Public Property FullItemName As String
    Public Property ItemMAutoID As String
    Public Property ItemName As String
    Public Property CounterID As Integer
    Public Property InvoiceGroupID As Integer
    Public Property ItemCategoryID As Integer
    Public Property ItemGroupID As Integer
    Public Property ItemSubGroupID As Integer
    Public Property ItemTypeID As Integer
    Public Property DiscountApplicable As Boolean
    Public Property AllowPriceEditing As Boolean
    Public Property VATPercentage As Double
    Public Property ServiceTaxPrecentage As Double
    Public Property ServiceChargesPercentage As Double
    Public Property FlavorTitles As String
    Public Property ItemDAutoID As String
    Public Property ItemCode As String
    Public Property PriceListTitleID As Integer
    Public Property SubItemID As Integer
    Public Property SubItem As String
    Public Property FoodCost As Double
    Public Property Amount As Double
    Public Property ApplicablePurchaseUnitPrice As Double
    Public Property MEID As Integer
    Public Property IsFavorite As Boolean

#End Region

#Region "New Entry"
    Sub New()


    End Sub

    ''' <summary>
    ''' Copies each named column of drDataRow into the property of the same name, so the row must
    ''' contain all of these columns. Text columns have every straight apostrophe replaced with ´.
    ''' Numeric columns go through Val, which reads only the leading number, so "12abc" gives 12 and
    ''' text without a leading number gives 0. When Val's Double lands in an Integer property it is
    ''' rounded, so 3.7 becomes 4.
    ''' </summary>
    Public Sub SetValues(ByVal drDataRow As DataRow)
        Try
            With drDataRow
                FullItemName = .Item("FullItemName").ToString.Replace("'", "´")
                ItemMAutoID = .Item("ItemMAutoID").ToString.Replace("'", "´")
                ItemName = .Item("ItemName").ToString.Replace("'", "´")
                CounterID = Val(.Item("CounterID"))
                InvoiceGroupID = Val(.Item("InvoiceGroupID"))
                ItemCategoryID = Val(.Item("ItemCategoryID"))
                ItemGroupID = Val(.Item("ItemGroupID"))
                ItemSubGroupID = Val(.Item("ItemSubGroupID"))
                ItemTypeID = Val(.Item("ItemTypeID"))
                ' The Boolean columns are converted directly, so a DBNull or non-Boolean value
                ' here throws. The catch below then reports it, and every property after the
                ' failing one keeps its previous value.
                DiscountApplicable = .Item("DiscountApplicable")
                AllowPriceEditing = .Item("AllowPriceEditing")
                VATPercentage = Val(.Item("VATPercentage"))
                ServiceTaxPrecentage = Val(.Item("ServiceTaxPrecentage"))
                ServiceChargesPercentage = Val(.Item("ServiceChargesPercentage"))
                FlavorTitles = .Item("FlavorTitles").ToString.Replace("'", "´")
                ItemDAutoID = .Item("ItemDAutoID").ToString.Replace("'", "´")
                ItemCode = .Item("ItemCode").ToString.Replace("'", "´")
                PriceListTitleID = Val(.Item("PriceListTitleID"))
                SubItemID = Val(.Item("SubItemID"))
                SubItem = .Item("SubItem").ToString.Replace("'", "´")
                ' Calling ToString first turns a DBNull value into an empty string, and Val of an
                ' empty string is 0, so a null cost, amount, price or MEID becomes 0 instead of
                ' failing.
                FoodCost = Val(.Item("FoodCost").ToString)
                Amount = Val(.Item("Amount").ToString)
                ApplicablePurchaseUnitPrice = Val(.Item("ApplicablePurchaseUnitPrice").ToString)
                MEID = Val(.Item("MEID").ToString)
                IsFavorite = .Item("IsFavorite")

            End With
        Catch ex As Exception
            ShowError(Err)
        End Try

    End Sub

    ''' <summary>
    ''' Assigning Nothing gives each property its type's default: strings become null, numbers
    ''' become 0 and Booleans become False.
    ''' </summary>
    Public Sub ResetValues()
        Try
            FullItemName = Nothing
            ItemMAutoID = Nothing
            ItemName = Nothing
            CounterID = Nothing
            InvoiceGroupID = Nothing
            ItemCategoryID = Nothing
            ItemGroupID = Nothing
            ItemSubGroupID = Nothing
            ItemTypeID = Nothing
            DiscountApplicable = Nothing
            AllowPriceEditing = Nothing
            VATPercentage = Nothing
            ServiceTaxPrecentage = Nothing
            ServiceChargesPercentage = Nothing
            FlavorTitles = Nothing
            ItemDAutoID = Nothing
            ItemCode = Nothing
            PriceListTitleID = Nothing
            SubItemID = Nothing
            SubItem = Nothing
            FoodCost = Nothing
            Amount = Nothing
            ApplicablePurchaseUnitPrice = Nothing
            MEID = Nothing
            IsFavorite = Nothing

        Catch ex As Exception
            ShowError(Err)
        End Try

    End Sub
#End Region


End Class
