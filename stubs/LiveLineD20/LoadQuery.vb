' Stand-in for the maker's library LiveLineD20 (not available here): the stored T-SQL queries QuareVik asks for.
Namespace LiveLineD20
    ''' <summary>
    ''' The stored queries, by number (QuareVik's AppEnums.Query) or by the keys below. Each text is T-SQL with the
    ''' var… placeholders its caller replaces; conditions the callers put in are written with unqualified or
    ''' full table names, so the tables they name are never given another name here.
    ''' </summary>
    Public Class clsLoadQuery
        Private Shared ReadOnly _QueryTexts As New QueryTexts

        ''' <summary>Keys of the item queries of Items20.</summary>
        Public Enum ObjectUsed
            GET_FULL_ITEM_DETAILS = 1101
            SELECT_ITEM_CATEGORIES_LIST = 1102
        End Enum

        ''' <summary>Keys of the price-list queries of ManagePriceList.</summary>
        Public Enum QueryName
            SearchPriceList = 1201
            GetDefaultPriceListID = 1202
        End Enum

        ''' <summary>The named report queries (their texts are the fields of QueryTexts).</summary>
        Public Function GetQuery() As QueryTexts
            Return _QueryTexts
        End Function

        ' An item's display name, as viewItemINV builds it: the item name, then the sub-item's name (prompt 2005) in
        ' brackets when SubItemID is not 0. "im" is tblItemM and "sp" the prompt joined by SubItemJoin.
        Private Const FullName As String = "im.ItemName + ISNULL(' (' + sp.PromptTag + ')', '')"

        Private Shared Function SubItemJoin(subItemID As String) As String
            Return " LEFT JOIN ST_Prompts sp ON sp.PromptSeparator=2005 AND sp.PromptValue=" & subItemID & " AND " & subItemID & "<>0 "
        End Function

        ' Joins a line table (tblPurchaseD, tblStockTransactionD, tblStockLevel) to its item for FullName.
        Private Shared Function ItemJoin(lineTable As String) As String
            Return " LEFT JOIN tblItemM im ON im.ItemMAutoID=" & lineTable & ".ItemMAutoID" & SubItemJoin(lineTable & ".SubItemID")
        End Function

        ' Every column of an item row (tblItemD with its tblItemM), one row per item, sub-item and price list.
        Private Const ItemDetails As String =
            "SELECT tblItemD.ItemDAutoID, tblItemD.ItemMAutoID, tblItemD.SubItemID, tblItemD.PriceListTitleID, ISNULL(tblItemD.ItemCode,'') AS ItemCode, " &
            "ISNULL(tblItemD.Amount,0) AS Amount, ISNULL(tblItemD.ApplicablePurchaseUnitPrice,0) AS ApplicablePurchaseUnitPrice, tblItemD.ApplicableUOMID, " &
            "ISNULL(tblItemD.FoodCost,0) AS FoodCost, ISNULL(tblItemD.Margin,0) AS Margin, ISNULL(tblItemD.ShelfLife,0) AS ShelfLife, " &
            "ISNULL(tblItemD.IsFavorite,CONVERT(BIT,0)) AS IsFavorite, ISNULL(tblItemD.MEID,0) AS MEID, " &
            "im.ItemName, " & FullName & " AS FullItemName, ISNULL(sp.PromptTag,'') AS SubItem, " &
            "ISNULL(im.ItemTypeID,0) AS ItemTypeID, ISNULL(im.ItemCategoryID,0) AS ItemCategoryID, ISNULL(im.ItemGroupID,0) AS ItemGroupID, " &
            "ISNULL(im.ItemSubGroupID,0) AS ItemSubGroupID, ISNULL(im.CounterID,0) AS CounterID, ISNULL(im.InvoiceGroupID,0) AS InvoiceGroupID, " &
            "im.IsDead, im.DiscountApplicable, im.AllowPriceEditing, ISNULL(im.VATPercentage,0) AS VATPercentage, " &
            "ISNULL(im.ServiceTaxPrecentage,0) AS ServiceTaxPrecentage, ISNULL(im.ServiceChargesPercentage,0) AS ServiceChargesPercentage, " &
            "ISNULL(im.FlavorTitles,'') AS FlavorTitles, im.LocationAutoID " &
            "FROM tblItemD INNER JOIN tblItemM im ON im.ItemMAutoID=tblItemD.ItemMAutoID AND im.IsDeleted=0" & SubItemJoin_tblItemD &
            "WHERE tblItemD.IsDeleted=0 ORDER BY FullItemName, tblItemD.PriceListTitleID"
        Private Const SubItemJoin_tblItemD As String = " LEFT JOIN ST_Prompts sp ON sp.PromptSeparator=2005 AND sp.PromptValue=tblItemD.SubItemID AND tblItemD.SubItemID<>0 "

        ' The transfers of one source between two dates (the STN report combos 77 to 82).
        Private Const STNFromSource As String =
            " FROM tblStockTransactionD INNER JOIN tblStockTransactionM ON tblStockTransactionM.StockTransactionMAutoID=tblStockTransactionD.StockTransactionMAutoID " &
            "AND tblStockTransactionM.IsDeleted=0 AND tblStockTransactionD.IsDeleted=0 "
        Private Const STNFromSourceWhere As String =
            " WHERE tblStockTransactionM.SourceAutoID='varSourceAutoID' AND tblStockTransactionM.TransactionDateTime BETWEEN 'varFromDate' AND 'varToDate' "

        ' The purchases of one store between two dates (the purchase report combos 84 and 85).
        Private Const PurchasesOfStoreWhere As String =
            " WHERE tblPurchaseM.IsDeleted=0 AND tblPurchaseM.StoreAutoID='varStoreAutoID' AND tblPurchaseM.PurchaseDate BETWEEN 'varFromDate' AND 'varToDate' "

        ' A code list of the stock items (types 1, 3, 4, 5) for the stock analysis combos 107 to 109.
        Private Shared Function StockItemCodes(column As String, separator As Integer) As String
            Return "SELECT DISTINCT ISNULL(p.PromptTag, CONVERT(VARCHAR, tblItemM." & column & ")) AS DisplayMember, tblItemM." & column & " AS ValueMember " &
                "FROM tblItemM LEFT JOIN ST_Prompts p ON p.PromptSeparator=" & separator & " AND p.PromptValue=tblItemM." & column & " " &
                "WHERE tblItemM.IsDeleted=0 AND tblItemM." & column & " IS NOT NULL AND tblItemM.ItemTypeID IN (1,3,4,5) ORDER BY DisplayMember"
        End Function

        ' A code list of the transfer lines of the source (combos 80 to 82), named by prompt varPromptSeparator.
        Private Shared Function STNCodes(column As String) As String
            Return "SELECT DISTINCT ISNULL(p.PromptTag, CONVERT(VARCHAR, tblStockTransactionD." & column & ")) AS DisplayMember, tblStockTransactionD." & column & " AS ValueMember" &
                STNFromSource & "LEFT JOIN ST_Prompts p ON p.PromptSeparator=varPromptSeparator AND p.PromptValue=tblStockTransactionD." & column &
                STNFromSourceWhere & "AND tblStockTransactionD." & column & " IS NOT NULL ORDER BY DisplayMember"
        End Function

        ' One date of an item's purchases (184, 185, 189, 190): the latest (DESC) or earliest (ASC) up to varPurchaseDate.
        Private Shared Function PurchaseDate(order As String, store As Boolean) As String
            Return "SELECT TOP 1 tblPurchaseM.PurchaseDate FROM tblPurchaseD INNER JOIN tblPurchaseM ON tblPurchaseM.PurchaseMAutoID=tblPurchaseD.PurchaseMAutoID " &
                "AND tblPurchaseM.IsDeleted=0 WHERE tblPurchaseD.IsDeleted=0 AND tblPurchaseD.ItemMAutoID='varItemMAutoID' AND tblPurchaseD.SubItemID=varSubItemID " &
                If(store, "AND tblPurchaseM.StoreAutoID='varStoreAutoID' ", "") &
                "AND tblPurchaseM.PurchaseDate<='varPurchaseDate' ORDER BY tblPurchaseM.PurchaseDate " & order
        End Function

        ''' <summary>The T-SQL text of a stored query; an id with no query throws ArgumentException.</summary>
        Public Function GetQuery(id As Integer) As String
            Select Case id
                Case 23 ' INGREDIENT_GET_INGREDIENTS: the ingredient lines of a recipe item; UnitPrice holds the line total.
                    Return "SELECT tblIngredientSetup.IngredientSetupAutoID, tblIngredientSetup.ReferenceItemMAutoID, tblIngredientSetup.ReferenceSubItemID, " &
                        "ISNULL(" & FullName & ",'') AS Ingredient, tblIngredientSetup.IngredientQuantity, ISNULL(ST_UOM.UOMTitle,'') AS UOM, " &
                        "tblIngredientSetup.UOMID, tblIngredientSetup.UnitPrice " &
                        "FROM tblIngredientSetup LEFT JOIN tblItemM im ON im.ItemMAutoID=tblIngredientSetup.ReferenceItemMAutoID" &
                        SubItemJoin("tblIngredientSetup.ReferenceSubItemID") &
                        "LEFT JOIN ST_UOM ON ST_UOM.UOMID=tblIngredientSetup.UOMID " &
                        "WHERE tblIngredientSetup.IsDeleted=0 AND tblIngredientSetup.ItemMAutoID='varItemMAutoID' AND tblIngredientSetup.SubItemID=varSubItemID " &
                        "ORDER BY Ingredient"
                Case 25 ' INGREDIENT_GET_INHOUSE_COST
                    Return "SELECT ISNULL(FoodCost,0) AS FoodCost, ISNULL(IsFavorite,CONVERT(BIT,0)) AS IsFavorite, ISNULL(ShelfLife,0) AS ShelfLife " &
                        "FROM tblItemD WHERE ItemDAutoID='varItemDAutoID' AND IsDeleted=0"
                Case 66 ' GET_PRICE_LISTS
                    Return "SELECT PriceListTitleID, PriceListTitle, PriceListAutoID, ActivationDate, ExpiryDate, StartTime, EndTime, WeekDays, " &
                        "IsDefault, IsForce, IsPause, IsSystemDefined FROM tblPriceList WHERE IsDeleted=0 ORDER BY PriceListTitleID"
                Case 69 ' GET_LOCATION_DETAILS
                    Return "SELECT tblLocation.LocationAutoID, tblLocation.LocationTitle, tblLocation.LocationType, ISNULL(p.PromptTag,'') AS LocationCategory, " &
                        "tblLocation.LocationCategoryID, tblLocation.Description, tblLocation.IsSystemDefined " &
                        "FROM tblLocation LEFT JOIN ST_Prompts p ON p.PromptSeparator=varLocationCategorySeparator AND p.PromptValue=tblLocation.LocationCategoryID " &
                        "WHERE tblLocation.IsDeleted=0 ORDER BY tblLocation.LocationTitle"
                Case 77 ' INVENTORY_ST_GET_TRANSACTION_TYPE: the transfer types the source used.
                    Return "SELECT DISTINCT ISNULL(p.PromptTag, CONVERT(VARCHAR, tblStockTransactionM.TransactionTypeID)) AS DisplayMember, " &
                        "tblStockTransactionM.TransactionTypeID AS ValueMember" & STNFromSource &
                        "LEFT JOIN ST_Prompts p ON p.PromptSeparator=varPromptSeparator AND p.PromptValue=tblStockTransactionM.TransactionTypeID" &
                        STNFromSourceWhere & "ORDER BY DisplayMember"
                Case 78 ' INVENTORY_ST_GET_LOCATION: the destinations the source sent to; '0', 'RS', 'SS' are named by the transfer type.
                    Return "SELECT DISTINCT ISNULL(tblLocation.LocationTitle, ISNULL(p.PromptTag, tblStockTransactionM.DestinationAutoID)) AS DisplayMember, " &
                        "tblStockTransactionM.DestinationAutoID AS ValueMember" & STNFromSource &
                        "LEFT JOIN tblLocation ON tblLocation.LocationAutoID=tblStockTransactionM.DestinationAutoID " &
                        "LEFT JOIN ST_Prompts p ON p.PromptSeparator=2055 AND p.PromptValue=tblStockTransactionM.TransactionTypeID" &
                        STNFromSourceWhere & "ORDER BY DisplayMember"
                Case 79 ' INVENTORY_ST_GET_ITEMS: the items the source sent; the caller swaps ValueMember for dtItems' ItemAutoID.
                    Return "SELECT DISTINCT ISNULL(" & FullName & ", tblStockTransactionD.ItemName) AS DisplayMember, " &
                        "tblStockTransactionD.ItemMAutoID+'>>'+CONVERT(VARCHAR,tblStockTransactionD.SubItemID) AS ValueMember, " &
                        "tblStockTransactionD.ItemMAutoID, tblStockTransactionD.SubItemID" & STNFromSource & ItemJoin("tblStockTransactionD") &
                        STNFromSourceWhere & "ORDER BY DisplayMember"
                Case 80 ' INVENTORY_ST_GET_CATEGORY
                    Return STNCodes("ItemCategoryID")
                Case 81 ' INVENTORY_ST_GET_ITEM_GROUP
                    Return STNCodes("ItemGroupID")
                Case 82 ' INVENTORY_ST_GET_ITEM_SUBGROUP
                    Return STNCodes("ItemSubGroupID")
                Case 84 ' INVENTORY_PR_GET_SUPPLIERS
                    Return "SELECT DISTINCT ISNULL(ST_ContactManager.ContactTitle, tblPurchaseM.SupplierAutoID) AS DisplayMember, tblPurchaseM.SupplierAutoID AS ValueMember " &
                        "FROM tblPurchaseM LEFT JOIN ST_ContactManager ON ST_ContactManager.ContactManagerAutoID=tblPurchaseM.SupplierAutoID" &
                        PurchasesOfStoreWhere & "ORDER BY DisplayMember"
                Case 85 ' INVENTORY_PR_GET_PURCHASE_ITEMS: the caller swaps ValueMember for dtItems' ItemAutoID.
                    Return "SELECT DISTINCT ISNULL(" & FullName & ", tblPurchaseD.ItemName) AS DisplayMember, " &
                        "tblPurchaseD.ItemMAutoID+'>>'+CONVERT(VARCHAR,tblPurchaseD.SubItemID) AS ValueMember, tblPurchaseD.ItemMAutoID, tblPurchaseD.SubItemID " &
                        "FROM tblPurchaseD INNER JOIN tblPurchaseM ON tblPurchaseM.PurchaseMAutoID=tblPurchaseD.PurchaseMAutoID AND tblPurchaseD.IsDeleted=0" &
                        ItemJoin("tblPurchaseD") & PurchasesOfStoreWhere & "ORDER BY DisplayMember"
                Case 86 ' Get_Item20_Content: one row per item and sub-item (the base price list) for the merge picker.
                    Return "SELECT tblItemD.ItemDAutoID, " & FullName & " AS FullItemName, tblItemD.ItemMAutoID, tblItemD.SubItemID, " &
                        "ISNULL(im.InvoiceGroupID,0) AS InvoiceGroupID, ISNULL(im.ItemCategoryID,0) AS ItemCategoryID, ISNULL(im.ItemGroupID,0) AS ItemGroupID, " &
                        "ISNULL(im.ItemSubGroupID,0) AS ItemSubGroupID, ISNULL(tblItemD.ItemCode,'') AS ItemCode, tblItemD.PriceListTitleID " &
                        "FROM tblItemD INNER JOIN tblItemM im ON im.ItemMAutoID=tblItemD.ItemMAutoID AND im.IsDeleted=0" & SubItemJoin_tblItemD &
                        "WHERE tblItemD.IsDeleted=0 AND tblItemD.PriceListTitleID=0 ORDER BY FullItemName"
                Case 89 ' INVENTORY_PR_GET_PURCHASE_DETAILS_SUPPLIERWISE: one row per purchase (CSV).
                    Return "SELECT tblPurchaseM.PurchaseNumber AS [Purchase No], CONVERT(VARCHAR, tblPurchaseM.PurchaseDate, 106) AS [Purchase Date], " &
                        "ISNULL(ST_ContactManager.ContactTitle,'') AS Supplier, " &
                        "CASE tblPurchaseM.ReferenceTypeID WHEN 1 THEN 'Challan' WHEN 2 THEN 'Invoice' ELSE 'Challan / Invoice' END AS [Reference Type], " &
                        "ISNULL(tblPurchaseM.ReferenceNumber,'') AS [Reference No], CONVERT(VARCHAR, tblPurchaseM.ReferenceDate, 106) AS [Reference Date], " &
                        "tblPurchaseM.VATAmount AS VAT, tblPurchaseM.ServiceTaxAmount AS [S.T.], tblPurchaseM.ServiceChargeAmount AS [S.C.], " &
                        "tblPurchaseM.ShippingAmount AS Shipping, tblPurchaseM.DiscountAmount AS Discount, tblPurchaseM.Adjustment, " &
                        "tblPurchaseM.TotalNetAmount AS [Net Amount] " &
                        "FROM tblPurchaseM LEFT JOIN ST_ContactManager ON ST_ContactManager.ContactManagerAutoID=tblPurchaseM.SupplierAutoID " &
                        "WHERE tblPurchaseM.IsDeleted=0 AND tblPurchaseM.StoreAutoID='varStoreAutoID' " &
                        "AND tblPurchaseM.PurchaseDate BETWEEN 'varFromDate' AND 'varToDate' varSupplierCondition varReferenceTypeCondition " &
                        "AND EXISTS (SELECT tblPurchaseD.PurchaseDAutoID FROM tblPurchaseD WHERE tblPurchaseD.PurchaseMAutoID=tblPurchaseM.PurchaseMAutoID " &
                        "AND tblPurchaseD.IsDeleted=0 varItemCondition) " &
                        "ORDER BY tblPurchaseM.PurchaseDate, tblPurchaseM.PurchaseNumber"
                Case 90 ' INVENTORY_PR_GET_PURCHASE_DETAILS_ITEMWISE: one row per purchase line (CSV).
                    Return "SELECT tblPurchaseM.PurchaseNumber AS [Purchase No], CONVERT(VARCHAR, tblPurchaseM.PurchaseDate, 106) AS [Purchase Date], " &
                        "ISNULL(ST_ContactManager.ContactTitle,'') AS Supplier, ISNULL(tblPurchaseM.ReferenceNumber,'') AS [Reference No], " &
                        "tblPurchaseD.ItemName AS [Full Item Name], ISNULL(ST_UOM.UOMTitle,'') AS Unit, tblPurchaseD.PurchaseQuantity AS Quantity, " &
                        "tblPurchaseD.PurchasePrice AS Price, tblPurchaseD.PurchaseAmount AS Amount, tblPurchaseD.NetAmount AS [Net Amount] " &
                        "FROM tblPurchaseD INNER JOIN tblPurchaseM ON tblPurchaseM.PurchaseMAutoID=tblPurchaseD.PurchaseMAutoID AND tblPurchaseM.IsDeleted=0 " &
                        "LEFT JOIN ST_ContactManager ON ST_ContactManager.ContactManagerAutoID=tblPurchaseM.SupplierAutoID " &
                        "LEFT JOIN ST_UOM ON ST_UOM.UOMID=tblPurchaseD.PurchaseItemUnitID " &
                        "WHERE tblPurchaseD.IsDeleted=0 AND tblPurchaseM.StoreAutoID='varStoreAutoID' " &
                        "AND tblPurchaseM.PurchaseDate BETWEEN 'varFromDate' AND 'varToDate' varSupplierCondition varItemCondition varReferenceTypeCondition " &
                        "ORDER BY tblPurchaseM.PurchaseDate, tblPurchaseM.PurchaseNumber"
                Case 99 ' GET_PRICE_LIST_PRINT: the menu card of a price list (CSV).
                    Return "SELECT ISNULL(tblItemD.ItemCode,'') AS [Item Code], " & FullName & " AS [Full Item Name], ISNULL(cat.PromptTag,'') AS Category, " &
                        "ISNULL(tblItemD.Amount,0) AS Price " &
                        "FROM tblItemD INNER JOIN tblItemM im ON im.ItemMAutoID=tblItemD.ItemMAutoID AND im.IsDeleted=0" & SubItemJoin_tblItemD &
                        "LEFT JOIN ST_Prompts cat ON cat.PromptSeparator=2001 AND cat.PromptValue=im.ItemCategoryID " &
                        "WHERE tblItemD.IsDeleted=0 AND tblItemD.PriceListTitleID=varPriceListTitleID ORDER BY cat.PromptTag, im.ItemName, tblItemD.SubItemID"
                Case 100 ' INGREDIENT_GET_COST_DETAILS: the costing of the recipe item, its base price list first.
                    Return "SELECT TOP 1 ISNULL(Margin,0) AS Margin, ISNULL(FoodCost,0) AS FoodCost, ISNULL(Amount,0) AS Amount, ISNULL(ShelfLife,0) AS ShelfLife, IsFavorite " &
                        "FROM tblItemD WHERE IsDeleted=0 AND ItemMAutoID='varItemMAutoID' AND SubItemID=varSubItemID ORDER BY PriceListTitleID"
                Case 106 ' GET_STOCK_ANALYSIS_LOACTION
                    Return "SELECT LocationTitle AS DisplayMember, LocationAutoID AS ValueMember FROM tblLocation WHERE IsDeleted=0 ORDER BY LocationTitle"
                Case 107 ' GET_STOCK_ANALYSIS_ITEM_CATEGORY
                    Return StockItemCodes("ItemCategoryID", 2001)
                Case 108 ' GET_STOCK_ANALYSIS_ITEM_GROUP
                    Return StockItemCodes("ItemGroupID", 2002)
                Case 109 ' GET_STOCK_ANALYSIS_ITEM_SUB_GROUP
                    Return StockItemCodes("ItemSubGroupID", 2033)
                Case 146 ' GET_ITEM_LOACTION_WISE: the items kept at the location; the caller swaps ValueMember for dtItems' ItemAutoID.
                    Return "SELECT DISTINCT ISNULL(" & FullName & ", tblStockLevel.ItemName) AS DisplayMember, " &
                        "tblStockLevel.ItemMAutoID+'>>'+CONVERT(VARCHAR,tblStockLevel.SubItemID) AS ValueMember, tblStockLevel.ItemMAutoID, tblStockLevel.SubItemID " &
                        "FROM tblStockLevel" & ItemJoin("tblStockLevel") &
                        "WHERE tblStockLevel.IsDeleted=0 AND tblStockLevel.IsAvailable=1 AND tblStockLevel.DepartmentAutoID='varLocationAutoID' ORDER BY DisplayMember"
                Case 111 ' GET_PURCHASED_ITEMS_QUANTITY: quantity per item bought from the supplier with one reference type up to the date.
                    Return "SELECT tblPurchaseD.ItemMAutoID, tblPurchaseD.SubItemID, ISNULL(SUM(tblPurchaseD.PurchaseQuantity),0) AS PurchaseQuantity " &
                        "FROM tblPurchaseD INNER JOIN tblPurchaseM ON tblPurchaseM.PurchaseMAutoID=tblPurchaseD.PurchaseMAutoID AND tblPurchaseM.IsDeleted=0 " &
                        "WHERE tblPurchaseD.IsDeleted=0 AND tblPurchaseM.SupplierAutoID='varSupplierAutoID' AND tblPurchaseM.ReferenceTypeID=varReferenceTypeID " &
                        "AND tblPurchaseM.PurchaseDate<='varPurchaseDate' GROUP BY tblPurchaseD.ItemMAutoID, tblPurchaseD.SubItemID"
                Case 112 ' GET_ALL_ITEMS_OF_ALL_LOCATION: stock-level rows per location and item; varItemType opens the WHERE.
                    Return "SELECT tblStockLevel.DepartmentAutoID AS LocationAutoID, tblLocation.LocationTitle, tblStockLevel.ItemMAutoID, tblStockLevel.SubItemID, " &
                        FullName & " AS ItemName, ISNULL(tblStockLevel.ReorderLevel,0) AS ReorderLevel, ISNULL(tblStockLevel.MinimumLevel,0) AS MinimumLevel, " &
                        "ISNULL(tblStockLevel.MaximumLevel,0) AS MaximumLevel, ISNULL(tblStockLevel.BufferLevel,0) AS BufferLevel " &
                        "FROM tblStockLevel INNER JOIN tblItemM im ON im.ItemMAutoID=tblStockLevel.ItemMAutoID AND im.IsDeleted=0 " &
                        "INNER JOIN tblLocation ON tblLocation.LocationAutoID=tblStockLevel.DepartmentAutoID AND tblLocation.IsDeleted=0" &
                        SubItemJoin("tblStockLevel.SubItemID") &
                        "WHERE varItemType varYearID AND tblStockLevel.IsDeleted=0 AND tblStockLevel.IsAvailable=1 " &
                        "ORDER BY tblLocation.LocationTitle, ItemName"
                Case 125 ' GET_OPENING_BALANCE: the year's stock-level rows; ClosingBalance starts as stored and is worked out by the caller.
                    Return "SELECT DepartmentAutoID, ItemMAutoID, SubItemID, ISNULL(OpeningBalance,0) AS OpeningBalance, ISNULL(ClosingBalance,0) AS ClosingBalance " &
                        "FROM tblStockLevel WHERE IsDeleted=0 AND IsAvailable=1 AND YearID='varYearID' varItemCondition varLocationCondition"
                Case 126 ' GET_PURCHASE_QUANTITY: purchases before the date, invoices left out (they follow a challan).
                    Return "SELECT StoreAutoID, ItemMAutoID, SubItemID, ISNULL(SUM(ApplicableQuantity),0) AS PurchaseQuantity " &
                        "FROM tblPurchaseM INNER JOIN tblPurchaseD ON tblPurchaseM.PurchaseMAutoID=tblPurchaseD.PurchaseMAutoID " &
                        "AND tblPurchaseM.IsDeleted=0 AND tblPurchaseD.IsDeleted=0 " &
                        "WHERE PurchaseDate<'varToDate' AND ReferenceTypeID<>2 varItemCondition varLocationCondition " &
                        "GROUP BY StoreAutoID, ItemMAutoID, SubItemID"
                Case 127 ' GET_STN_IN_QUANTITY: transfers into each destination before the date.
                    Return STNQuantity("DestinationAutoID")
                Case 128 ' GET_STN_OUT_QUANTITY: transfers out of each source before the date.
                    Return STNQuantity("SourceAutoID")
                Case 141 ' GET_SALE_QUANTITY: check-ins (sales) per section location before the date.
                    Return "SELECT tblSection.LocationAutoID, ItemAutoID AS ItemMAutoID, SubItemID, ISNULL(SUM(ItemQuantity),0) AS TransactionQuantity " &
                        "FROM tblInvoice30 INNER JOIN tblSection ON tblInvoice30.SectionAutoID=tblSection.SectionAutoID " &
                        "AND tblInvoice30.IsDeleted=0 AND tblSection.IsDeleted=0 " &
                        "WHERE CheckInDateTime<'varToDate' varItemCondition varLocationCondition " &
                        "GROUP BY tblSection.LocationAutoID, ItemAutoID, SubItemID"
                Case 142 ' GET_STN_DETAILS: the lines of one transfer note for printing; Unit is filled by the caller.
                    Return "SELECT tblStockTransactionM.TransactionNumber, tblStockTransactionM.TransactionDateTime, " &
                        "ISNULL(src.LocationTitle, tblStockTransactionM.SourceAutoID) AS Source, " &
                        "ISNULL(dst.LocationTitle, ISNULL(tp.PromptTag, tblStockTransactionM.DestinationAutoID)) AS Destination, " &
                        "tblStockTransactionD.ItemMAutoID, tblStockTransactionD.SubItemID, ISNULL(" & FullName & ", tblStockTransactionD.ItemName) AS ItemName, " &
                        "tblStockTransactionD.TransactionQuantity AS Quantity, CONVERT(VARCHAR(50),'') AS Unit " &
                        "FROM tblStockTransactionD INNER JOIN tblStockTransactionM ON tblStockTransactionM.StockTransactionMAutoID=tblStockTransactionD.StockTransactionMAutoID " &
                        "LEFT JOIN tblLocation src ON src.LocationAutoID=tblStockTransactionM.SourceAutoID " &
                        "LEFT JOIN tblLocation dst ON dst.LocationAutoID=tblStockTransactionM.DestinationAutoID " &
                        "LEFT JOIN ST_Prompts tp ON tp.PromptSeparator=2055 AND tp.PromptValue=tblStockTransactionM.TransactionTypeID" &
                        ItemJoin("tblStockTransactionD") &
                        "WHERE tblStockTransactionD.IsDeleted=0 AND tblStockTransactionM.StockTransactionMAutoID='varStockTransactionMAutoID' ORDER BY ItemName"
                Case 147 ' GET_ITEMS_FOR_INVENTORY (the caller keeps price list 0 and adds ItemAutoID).
                    Return ItemDetails
                Case 169 ' UPDATE_STOCK_20_PURCHASE: purchases per item key and store, invoices left out as in 126.
                    Return "SELECT SUM(ApplicableQuantity) AS MyQuantity, ItemMAutoID+'>>'+CONVERT(VARCHAR,SubItemID) AS MyItemID, StoreAutoID AS MyLocation " &
                        "FROM tblPurchaseD INNER JOIN tblPurchaseM ON tblPurchaseD.PurchaseMAutoID=tblPurchaseM.PurchaseMAutoID AND tblPurchaseM.IsDeleted=0 " &
                        "WHERE tblPurchaseD.IsDeleted=0 AND ReferenceTypeID<>2 varItemCondition varLocationCondition " &
                        "GROUP BY ItemMAutoID+'>>'+CONVERT(VARCHAR,SubItemID), StoreAutoID"
                Case 170 ' UPDATE_STOCK_20_OPENING_BALANCE
                    Return "SELECT ItemMAutoID, SubItemID, DepartmentAutoID, ISNULL(OpeningBalance,0) AS OpeningBalance, ISNULL(ClosingBalance,0) AS ClosingBalance " &
                        "FROM tblStockLevel WHERE IsDeleted=0 AND IsAvailable=1 AND YearID='varYearID' varItemCondition varDepartmentCondition"
                Case 171 ' UPDATE_STOCK_20_STN: transfers per item key and varSourceColumn (DestinationAutoID or SourceAutoID).
                    Return "SELECT SUM(TransactionQuantity) AS MyQuantity, ItemMAutoID+'>>'+CONVERT(VARCHAR,SubItemID) AS MyItemID, varSourceColumn AS MyLocation " &
                        "FROM tblStockTransactionD INNER JOIN tblStockTransactionM ON tblStockTransactionD.StockTransactionMAutoID=tblStockTransactionM.StockTransactionMAutoID " &
                        "AND tblStockTransactionM.IsDeleted=0 WHERE tblStockTransactionD.IsDeleted=0 varItemCondition varLocationCondition " &
                        "GROUP BY ItemMAutoID+'>>'+CONVERT(VARCHAR,SubItemID), varSourceColumn"
                Case 172 ' UPDATE_STOCK_20_SALE: check-ins of stock items per item key and section location.
                    Return "SELECT SUM(ItemQuantity) AS MyQuantity, ItemAutoID+'>>'+CONVERT(VARCHAR,SubItemID) AS MyItemID, tblSection.LocationAutoID AS MyLocation " &
                        "FROM tblInvoice30 INNER JOIN tblSection ON tblInvoice30.SectionAutoID=tblSection.SectionAutoID AND tblSection.IsDeleted=0 " &
                        "INNER JOIN tblItemM ON tblInvoice30.ItemAutoID=tblItemM.ItemMAutoID AND tblInvoice30.IsDeleted=0 " &
                        "WHERE tblInvoice30.IsDeleted=0 AND ItemTypeID IN (1,3,4,5) varItemCondition varLocationCondition " &
                        "GROUP BY ItemAutoID+'>>'+CONVERT(VARCHAR,SubItemID), tblSection.LocationAutoID"
                Case 174 ' INVENTRORY_ITEM_GET_ITEM: item masters whose name or a code matches; ItemDAutoID is the first detail row.
                    Return "SELECT tblItemM.ItemMAutoID, (SELECT TOP 1 d.ItemDAutoID FROM tblItemD d WHERE d.ItemMAutoID=tblItemM.ItemMAutoID AND d.IsDeleted=0 " &
                        "ORDER BY d.PriceListTitleID, d.SubItemID) AS ItemDAutoID, tblItemM.ItemName, ISNULL(tblLocation.LocationTitle,'') AS Location, tblItemM.LocationAutoID " &
                        "FROM tblItemM LEFT JOIN tblLocation ON tblLocation.LocationAutoID=tblItemM.LocationAutoID AND tblLocation.IsDeleted=0 " &
                        "WHERE tblItemM.IsDeleted=0 AND (tblItemM.ItemName LIKE '%varSearch%' OR EXISTS (SELECT c.ItemDAutoID FROM tblItemD c " &
                        "WHERE c.ItemMAutoID=tblItemM.ItemMAutoID AND c.IsDeleted=0 AND c.ItemCode LIKE '%varSearch%')) varCondition ORDER BY tblItemM.ItemName"
                Case 180 ' GET_UOM: Available and Default are text columns the caller fills with Yes/No.
                    Return "SELECT UOMID, UOMTitle, UOMType, UOMParentTitle, ConversionRatio, IsDefault, IsAvailable, " &
                        "CONVERT(VARCHAR(3),'') AS Available, CONVERT(VARCHAR(3),'') AS [Default] FROM ST_UOM WHERE IsDeleted=0 ORDER BY UOMTitle"
                Case 181 ' GET_STOCK_LEVEL: varDepartmentAutoID opens the WHERE, varYearID brings its own AND.
                    Return "SELECT StockLevelAutoID, ItemMAutoID, SubItemID, ItemName, ISNULL(OpeningBalance,0) AS OpeningBalance, ISNULL(RackReference,'') AS RackReference, " &
                        "ISNULL(MinimumLevel,0) AS MinimumLevel, ISNULL(MaximumLevel,0) AS MaximumLevel, ISNULL(ReorderLevel,0) AS ReorderLevel, " &
                        "ISNULL(BufferLevel,0) AS BufferLevel, IsAvailable, ISNULL(ClosingBalance,0) AS ClosingBalance " &
                        "FROM tblStockLevel WHERE varDepartmentAutoID varYearID AND IsDeleted=0 ORDER BY ItemName"
                Case 183 ' GET_ITEM_PURCHASE_DETAILS: the lines of one purchase; ClosingBalance and CheckedItems ("0"/"1", the grid's values) are the caller's.
                    Return "SELECT tblPurchaseD.ItemMAutoID, ISNULL(tblPurchaseD.ItemCategoryID,0) AS ItemCategoryID, ISNULL(tblPurchaseD.ItemGroupID,0) AS ItemGroupID, " &
                        "ISNULL(tblPurchaseD.ItemSubGroupID,0) AS ItemSubGroupID, tblPurchaseD.SubItemID, tblPurchaseD.ItemName, " &
                        "ISNULL(tblPurchaseD.ApplicableQuantity,0) AS ApplicableQuantity, CONVERT(FLOAT,0) AS ClosingBalance, CONVERT(VARCHAR(1),'0') AS CheckedItems " &
                        "FROM tblPurchaseD WHERE tblPurchaseD.IsDeleted=0 AND tblPurchaseD.PurchaseMAutoID='varPurchaseMAutoID' ORDER BY tblPurchaseD.ItemName"
                Case 184, 185 ' GET_MAXIMUM_ITEM_PURCHASE_DATE / GET_MINIMUM_PURCHASE_DATE: frmAutoSTN reads both as the item's last stock take up to the date (NULL when never audited).
                    Return "SELECT MAX(LastAuditDate) AS PurchaseDate FROM tblStockLevel WHERE ItemMAutoID='varItemMAutoID' AND SubItemID=varSubItemID " &
                        "AND LastAuditDate>'01 Jan 1800' AND LastAuditDate<='varPurchaseDate'"
                Case 186 ' GET_ITEM_MAXIMUM_TRANSACTION_DATE: the item's latest transfer up to the date (NULL when none).
                    Return "SELECT MAX(tblStockTransactionM.TransactionDateTime) AS TransactionDateTime FROM tblStockTransactionD " &
                        "INNER JOIN tblStockTransactionM ON tblStockTransactionM.StockTransactionMAutoID=tblStockTransactionD.StockTransactionMAutoID " &
                        "AND tblStockTransactionM.IsDeleted=0 WHERE tblStockTransactionD.IsDeleted=0 AND tblStockTransactionD.ItemMAutoID='varItemMAutoID' " &
                        "AND tblStockTransactionD.SubItemID=varSubItemID AND tblStockTransactionM.TransactionDateTime<='varTransactionDateTime'"
                Case 187 ' GET_SUM_PURCHASE_QUANTITY: the item's purchases at the store from the date on, invoices left out as in 126.
                    Return "SELECT ISNULL(SUM(tblPurchaseD.ApplicableQuantity),0) AS PurchaseQuantity FROM tblPurchaseD " &
                        "INNER JOIN tblPurchaseM ON tblPurchaseM.PurchaseMAutoID=tblPurchaseD.PurchaseMAutoID AND tblPurchaseM.IsDeleted=0 " &
                        "WHERE tblPurchaseD.IsDeleted=0 AND tblPurchaseM.StoreAutoID='varStoreAutoID' AND tblPurchaseD.ItemMAutoID='varItemMAutoID' " &
                        "AND tblPurchaseD.SubItemID=varSubItemID AND tblPurchaseM.ReferenceTypeID<>2 AND tblPurchaseM.PurchaseDate>='varPurchaseDate'"
                Case 189 ' GET_STN_MAX_PURCHASE_DATE
                    Return PurchaseDate("DESC", True)
                Case 190 ' GET_STN_MIN_PURCHASE_DATE
                    Return PurchaseDate("ASC", True)
                Case 191 ' GET_STN_MAX_TRANSACTION_DATE: the item's latest transfer out of the store up to varPurchaseDate.
                    Return "SELECT MAX(tblStockTransactionM.TransactionDateTime) AS TransactionDateTime FROM tblStockTransactionD " &
                        "INNER JOIN tblStockTransactionM ON tblStockTransactionM.StockTransactionMAutoID=tblStockTransactionD.StockTransactionMAutoID " &
                        "AND tblStockTransactionM.IsDeleted=0 WHERE tblStockTransactionD.IsDeleted=0 AND tblStockTransactionM.SourceAutoID='varStoreAutoID' " &
                        "AND tblStockTransactionD.ItemMAutoID='varItemMAutoID' AND tblStockTransactionD.SubItemID=varSubItemID " &
                        "AND tblStockTransactionM.TransactionDateTime<='varPurchaseDate'"
                Case 193 ' GET_STN_SUM_TRANSACTION_QUANTITY: the item's transfers out of the store from the date on, but for the given note.
                    Return "SELECT ISNULL(SUM(tblStockTransactionD.TransactionQuantity),0) AS TransactionQuantity FROM tblStockTransactionD " &
                        "INNER JOIN tblStockTransactionM ON tblStockTransactionM.StockTransactionMAutoID=tblStockTransactionD.StockTransactionMAutoID " &
                        "AND tblStockTransactionM.IsDeleted=0 WHERE tblStockTransactionD.IsDeleted=0 AND tblStockTransactionM.SourceAutoID='varStoreAutoID' " &
                        "AND tblStockTransactionD.ItemMAutoID='varItemMAutoID' AND tblStockTransactionD.SubItemID=varSubItemID " &
                        "AND tblStockTransactionM.TransactionDateTime>='varTransactionDateTime' " &
                        "AND tblStockTransactionM.StockTransactionMAutoID<>'varStockTransactionMAutoID'"
                Case DLLObjects.QuerySelect.clsUsageList ' check-ins (sales) per item at the location; varCondition limits CheckInDateTime.
                    Return "SELECT ItemAutoID, SubItemID, ISNULL(SUM(ItemQuantity),0) AS SaleQuantity " &
                        "FROM tblInvoice30 INNER JOIN tblSection ON tblInvoice30.SectionAutoID=tblSection.SectionAutoID " &
                        "AND tblInvoice30.IsDeleted=0 AND tblSection.IsDeleted=0 " &
                        "WHERE tblSection.LocationAutoID='varLocationAutoID' varCondition GROUP BY ItemAutoID, SubItemID"
                Case DLLObjects.QuerySelect.clsItemList ' the location's stock items of the year, with the date of their last audit up to the end of the day varToDate.
                    Return "SELECT tblStockLevel.ItemMAutoID, tblStockLevel.SubItemID, ISNULL(" & FullName & ", tblStockLevel.ItemName) AS FullItemName, " &
                        "ISNULL((SELECT MAX(tblStockAudit.StockAuditDate) FROM tblStockAudit WHERE tblStockAudit.IsDeleted=0 " &
                        "AND tblStockAudit.SourceAutoID=tblStockLevel.DepartmentAutoID AND tblStockAudit.ItemMAutoID=tblStockLevel.ItemMAutoID " &
                        "AND tblStockAudit.SubItemID=tblStockLevel.SubItemID AND tblStockAudit.StockAuditDate<='varToDate 23:59:59'), CONVERT(DATETIME,'01 Jan 1800')) AS LastAuditDate " &
                        "FROM tblStockLevel" & ItemJoin("tblStockLevel") &
                        "WHERE tblStockLevel.IsDeleted=0 AND tblStockLevel.IsAvailable=1 AND tblStockLevel.DepartmentAutoID='varDepartmentAutoID' " &
                        "AND tblStockLevel.YearID='varYearID' ORDER BY FullItemName"
                Case ObjectUsed.GET_FULL_ITEM_DETAILS
                    Return ItemDetails
                Case ObjectUsed.SELECT_ITEM_CATEGORIES_LIST ' categories per group; varPriceList is "" or " AND PriceListTitleID=n".
                    Return "SELECT DISTINCT ISNULL(tblItemM.ItemGroupID,0) AS ItemGroupID, ISNULL(tblItemM.ItemCategoryID,0) AS ItemCategoryID, " &
                        "ISNULL(p.PromptTag,'') AS ItemCategory FROM tblItemM INNER JOIN tblItemD ON tblItemD.ItemMAutoID=tblItemM.ItemMAutoID AND tblItemD.IsDeleted=0 " &
                        "LEFT JOIN ST_Prompts p ON p.PromptSeparator=2001 AND p.PromptValue=tblItemM.ItemCategoryID " &
                        "WHERE tblItemM.IsDeleted=0 varPriceList ORDER BY ItemGroupID, ItemCategory"
                Case QueryName.SearchPriceList
                    Return "SELECT PriceListAutoID, PriceListTitle, ExpiryDate, IsSystemDefined, PriceListTitleID, IsDefault FROM tblPriceList " &
                        "WHERE IsDeleted=0 AND PriceListTitle LIKE '%varSearch%' ORDER BY PriceListTitle"
                Case QueryName.GetDefaultPriceListID ' the default list to keep: a user's list before the system one, the newest first.
                    Return "SELECT TOP 1 PriceListAutoID, PriceListTitleID, PriceListTitle FROM tblPriceList WHERE IsDeleted=0 AND IsDefault=1 " &
                        "ORDER BY IsSystemDefined, PriceListTitleID DESC"
                Case Else
                    Throw New ArgumentException("There is no stored query " & id & ".", NameOf(id))
            End Select
        End Function

        ' Transfers before varToDate per location column (DestinationAutoID or SourceAutoID) and item.
        Private Shared Function STNQuantity(locationColumn As String) As String
            Return "SELECT " & locationColumn & ", ItemMAutoID, SubItemID, ISNULL(SUM(TransactionQuantity),0) AS TransactionQuantity " &
                "FROM tblStockTransactionM INNER JOIN tblStockTransactionD ON tblStockTransactionM.StockTransactionMAutoID=tblStockTransactionD.StockTransactionMAutoID " &
                "AND tblStockTransactionM.IsDeleted=0 AND tblStockTransactionD.IsDeleted=0 " &
                "WHERE TransactionDateTime<'varToDate' varItemCondition varLocationCondition " &
                "GROUP BY " & locationColumn & ", ItemMAutoID, SubItemID"
        End Function
    End Class
End Namespace
