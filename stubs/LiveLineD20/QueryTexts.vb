' Stand-in for the maker's library LiveLineD20 (not available here): the named report queries (LoadQuery.GetQuery().Name), in T-SQL.
' Each text keeps the var… placeholders its caller in MyReports replaces. Conditions the callers paste
' in unqualified (ItemMAutoID, SubItemID, ItemCategoryID, TransactionTypeID, LocationAutoID,
' SupplierAutoID, ReferenceTypeID, ...) stand where only one table in scope has that column.
' Columns the callers write into come back empty with the type the caller writes: CONVERT(FLOAT,0)
' for numbers, CONVERT(VARCHAR(..),'') for text formatted with Format(..).
Namespace LiveLineD20
    Public Class QueryTexts
        ''' <summary>One row per item: the purchase number of its last priced purchase up to the date (latest date, then highest number); the prices are filled from BestApplicablePurchasePrice.</summary>
        Public BestApplicablePrice As String =
            "SELECT tblPurchaseD.ItemMAutoID, tblPurchaseD.SubItemID, MAX(tblPurchaseM.PurchaseNumber) AS PurchaseNumber, " &
            "CONVERT(FLOAT,0) AS ApplicableUnitPrice, CONVERT(FLOAT,0) AS PurchasePrice " &
            "FROM tblPurchaseM INNER JOIN tblPurchaseD ON tblPurchaseD.PurchaseMAutoID=tblPurchaseM.PurchaseMAutoID AND tblPurchaseD.IsDeleted=0 " &
            "WHERE tblPurchaseM.IsDeleted=0 AND tblPurchaseD.ApplicableUnitPrice>0 AND tblPurchaseM.PurchaseDate<='varToDate' varItemCondition " &
            "AND tblPurchaseM.PurchaseDate=(SELECT MAX(pm.PurchaseDate) FROM tblPurchaseM pm INNER JOIN tblPurchaseD pd ON pd.PurchaseMAutoID=pm.PurchaseMAutoID AND pd.IsDeleted=0 " &
            "WHERE pm.IsDeleted=0 AND pd.ApplicableUnitPrice>0 AND pm.PurchaseDate<='varToDate' " &
            "AND pd.ItemMAutoID=tblPurchaseD.ItemMAutoID AND pd.SubItemID=tblPurchaseD.SubItemID) " &
            "GROUP BY tblPurchaseD.ItemMAutoID, tblPurchaseD.SubItemID"

        ''' <summary>The priced purchase lines up to the date, newest first, so the first match per item and purchase number is its latest line.</summary>
        Public BestApplicablePurchasePrice As String =
            "SELECT tblPurchaseD.ItemMAutoID, tblPurchaseD.SubItemID, tblPurchaseM.PurchaseNumber, tblPurchaseD.ApplicableUnitPrice, tblPurchaseD.PurchasePrice " &
            "FROM tblPurchaseM INNER JOIN tblPurchaseD ON tblPurchaseD.PurchaseMAutoID=tblPurchaseM.PurchaseMAutoID AND tblPurchaseD.IsDeleted=0 " &
            "WHERE tblPurchaseM.IsDeleted=0 AND tblPurchaseD.ApplicableUnitPrice>0 AND tblPurchaseM.PurchaseDate<='varToDate' varItemCondition " &
            "ORDER BY tblPurchaseM.PurchaseNumber DESC, tblPurchaseD.SerialNumber DESC"

        ''' <summary>The priced purchase lines after the from date up to the to date, ordered by item; the caller averages them per item.</summary>
        Public BestApplicablePriceInPeriod As String =
            "SELECT tblPurchaseD.ItemMAutoID, tblPurchaseD.SubItemID, tblPurchaseD.ApplicableUnitPrice, tblPurchaseD.PurchasePrice " &
            "FROM tblPurchaseM INNER JOIN tblPurchaseD ON tblPurchaseD.PurchaseMAutoID=tblPurchaseM.PurchaseMAutoID AND tblPurchaseD.IsDeleted=0 " &
            "WHERE tblPurchaseM.IsDeleted=0 AND tblPurchaseD.ApplicableUnitPrice>0 " &
            "AND tblPurchaseM.PurchaseDate>'varFromDate' AND tblPurchaseM.PurchaseDate<='varToDate' varItemCondition " &
            "ORDER BY tblPurchaseD.ItemMAutoID, tblPurchaseD.SubItemID, tblPurchaseM.PurchaseDate"

        ''' <summary>The department's available stock-level rows (latest year of each item) with their levels; the caller fills [Closing Stock] and compares.</summary>
        Public StockStatementReport As String =
            "SELECT tblStockLevel.ItemMAutoID, tblStockLevel.SubItemID, " &
            "tblItemM.ItemName+ISNULL(' ('+si.PromptTag+')','') AS [Full Item Name], ISNULL(ic.PromptTag,'') AS Category, " &
            "CONVERT(FLOAT,0) AS [Closing Stock], ISNULL(tblStockLevel.MaximumLevel,0) AS Maximum, ISNULL(tblStockLevel.ReorderLevel,0) AS Reorder, " &
            "ISNULL(tblStockLevel.MinimumLevel,0) AS Minimum, ISNULL(tblStockLevel.BufferLevel,0) AS Buffer " &
            "FROM tblStockLevel INNER JOIN tblItemM ON tblItemM.ItemMAutoID=tblStockLevel.ItemMAutoID AND tblItemM.IsDeleted=0 " &
            "LEFT JOIN ST_Prompts si ON si.PromptSeparator=2005 AND si.PromptValue=tblStockLevel.SubItemID AND tblStockLevel.SubItemID<>0 " &
            "LEFT JOIN ST_Prompts ic ON ic.PromptSeparator=2001 AND ic.PromptValue=tblItemM.ItemCategoryID " &
            "WHERE tblStockLevel.IsDeleted=0 AND tblStockLevel.IsAvailable=1 AND tblStockLevel.DepartmentAutoID='varDepartmentAutoID' " &
            "AND ISNULL(tblStockLevel.YearID,'')=(SELECT MAX(ISNULL(sl.YearID,'')) FROM tblStockLevel sl WHERE sl.IsDeleted=0 AND sl.IsAvailable=1 " &
            "AND sl.DepartmentAutoID=tblStockLevel.DepartmentAutoID AND sl.ItemMAutoID=tblStockLevel.ItemMAutoID AND sl.SubItemID=tblStockLevel.SubItemID) " &
            "ORDER BY [Full Item Name]"

        ''' <summary>Consumption lines (types 51 and 501 come in varSTNTypeCondition) between the dates, of the chosen location (varSourceAutoIDCondition) or of all.</summary>
        Public StockTransactionConsumption As String =
            "SELECT tblStockTransactionD.ItemMAutoID, tblStockTransactionD.SubItemID, " &
            "CONVERT(VARCHAR(11),tblStockTransactionM.TransactionDateTime,106) AS [Date], tblStockTransactionM.TransactionNumber AS [STN No.], " &
            "ISNULL(tt.PromptTag,'') AS [Type], ISNULL(tblLocation.LocationTitle,'') AS Location, tblStockTransactionD.ItemName AS [Full Item Name], " &
            "ISNULL(ic.PromptTag,'') AS Category, ISNULL(ig.PromptTag,'') AS [Group], ISNULL(isg.PromptTag,'') AS [Sub Group], " &
            "tblStockTransactionD.TransactionQuantity AS Quantity, CONVERT(FLOAT,0) AS [Applicable Price], CONVERT(FLOAT,0) AS Amount " &
            "FROM tblStockTransactionM INNER JOIN tblStockTransactionD ON tblStockTransactionD.StockTransactionMAutoID=tblStockTransactionM.StockTransactionMAutoID AND tblStockTransactionD.IsDeleted=0 " &
            "LEFT JOIN tblLocation ON tblLocation.LocationAutoID=tblStockTransactionM.SourceAutoID " &
            "LEFT JOIN ST_Prompts tt ON tt.PromptSeparator=varTransactionTypeSeparator AND tt.PromptValue=tblStockTransactionM.TransactionTypeID " &
            "LEFT JOIN ST_Prompts ic ON ic.PromptSeparator=varItemCategorySeparator AND ic.PromptValue=tblStockTransactionD.ItemCategoryID " &
            "LEFT JOIN ST_Prompts ig ON ig.PromptSeparator=varItemGroupSeparator AND ig.PromptValue=tblStockTransactionD.ItemGroupID " &
            "LEFT JOIN ST_Prompts isg ON isg.PromptSeparator=varItemSubGroupSeparator AND isg.PromptValue=tblStockTransactionD.ItemSubGroupID " &
            "WHERE tblStockTransactionM.IsDeleted=0 AND tblStockTransactionM.TransactionDateTime>='varFromDate' AND tblStockTransactionM.TransactionDateTime<='varToDate' " &
            "varSTNTypeCondition varSourceAutoIDCondition varItemCategoryIDCondition varItemGroupIDCondition varItemSubGroupIDCondition varItemDAutoIDCondition " &
            "ORDER BY tblStockTransactionM.TransactionDateTime, tblStockTransactionM.TransactionNumber, tblStockTransactionD.ItemName"

        ''' <summary>Transfer-note lines out of the source between the dates, with the type, destination and item filters.</summary>
        Public StockTransactionTypes As String =
            "SELECT tblStockTransactionD.ItemMAutoID, tblStockTransactionD.SubItemID, " &
            "CONVERT(VARCHAR(11),tblStockTransactionM.TransactionDateTime,106) AS [Date], tblStockTransactionM.TransactionNumber AS [STN No.], " &
            "ISNULL(tt.PromptTag,'') AS [Type], ISNULL(tblLocation.LocationTitle,'') AS Destination, tblStockTransactionD.ItemName AS [Full Item Name], " &
            "ISNULL(ic.PromptTag,'') AS Category, ISNULL(ig.PromptTag,'') AS [Group], ISNULL(isg.PromptTag,'') AS [Sub Group], " &
            "tblStockTransactionD.TransactionQuantity AS Quantity, CONVERT(FLOAT,0) AS [Applicable Price], CONVERT(FLOAT,0) AS Amount " &
            "FROM tblStockTransactionM INNER JOIN tblStockTransactionD ON tblStockTransactionD.StockTransactionMAutoID=tblStockTransactionM.StockTransactionMAutoID AND tblStockTransactionD.IsDeleted=0 " &
            "LEFT JOIN tblLocation ON tblLocation.LocationAutoID=tblStockTransactionM.DestinationAutoID " &
            "LEFT JOIN ST_Prompts tt ON tt.PromptSeparator=varTransactionTypeSeparator AND tt.PromptValue=tblStockTransactionM.TransactionTypeID " &
            "LEFT JOIN ST_Prompts ic ON ic.PromptSeparator=varItemCategorySeparator AND ic.PromptValue=tblStockTransactionD.ItemCategoryID " &
            "LEFT JOIN ST_Prompts ig ON ig.PromptSeparator=varItemGroupSeparator AND ig.PromptValue=tblStockTransactionD.ItemGroupID " &
            "LEFT JOIN ST_Prompts isg ON isg.PromptSeparator=varItemSubGroupSeparator AND isg.PromptValue=tblStockTransactionD.ItemSubGroupID " &
            "WHERE tblStockTransactionM.IsDeleted=0 AND tblStockTransactionM.SourceAutoID='varSourceAutoID' " &
            "AND tblStockTransactionM.TransactionDateTime>='varFromDate' AND tblStockTransactionM.TransactionDateTime<='varToDate' " &
            "varSTNTypeCondition varDestinationCondition varItemCategoryIDCondition varItemGroupIDCondition varItemSubGroupIDCondition varItemDAutoIDCondition " &
            "ORDER BY tblStockTransactionM.TransactionDateTime, tblStockTransactionM.TransactionNumber, tblStockTransactionD.ItemName"

        ' The item × location queries below share their columns and the joins that name each item.
        Private Const ItemLocationColumns As String =
            "SELECT lp.ItemMAutoID, lp.SubItemID, lp.LocationAutoID, lp.LocationTitle, " &
            "tblItemM.ItemName+ISNULL(' ('+si.PromptTag+')','') AS ItemName, ISNULL(ic.PromptTag,'') AS ItemCategory, " &
            "ISNULL(ig.PromptTag,'') AS ItemGroup, ISNULL(isg.PromptTag,'') AS ItemSubGroup "
        Private Const ItemLocationNames As String =
            "INNER JOIN tblItemM ON tblItemM.ItemMAutoID=lp.ItemMAutoID AND tblItemM.IsDeleted=0 " &
            "LEFT JOIN ST_Prompts si ON si.PromptSeparator=2005 AND si.PromptValue=lp.SubItemID AND lp.SubItemID<>0 " &
            "LEFT JOIN ST_Prompts ic ON ic.PromptSeparator=2001 AND ic.PromptValue=tblItemM.ItemCategoryID " &
            "LEFT JOIN ST_Prompts ig ON ig.PromptSeparator=2002 AND ig.PromptValue=tblItemM.ItemGroupID " &
            "LEFT JOIN ST_Prompts isg ON isg.PromptSeparator=2033 AND isg.PromptValue=tblItemM.ItemSubGroupID " &
            "WHERE tblItemM.IsDeleted=0 varItemCategoryIDCondition varItemGroupIDCondition varItemSubGroupIDCondition " &
            "ORDER BY lp.LocationTitle, tblItemM.ItemName, lp.SubItemID"

        ''' <summary>Item × location pairs with consumption (types 51, 501) up to the date, with the item's names; the caller adds the stock figures.</summary>
        Public ItemConsumptionAnalysis As String =
            ItemLocationColumns &
            "FROM (SELECT DISTINCT tblStockTransactionD.ItemMAutoID, tblStockTransactionD.SubItemID, tblLocation.LocationAutoID, tblLocation.LocationTitle " &
            "FROM tblStockTransactionM INNER JOIN tblStockTransactionD ON tblStockTransactionD.StockTransactionMAutoID=tblStockTransactionM.StockTransactionMAutoID AND tblStockTransactionD.IsDeleted=0 " &
            "INNER JOIN tblLocation ON tblLocation.LocationAutoID=tblStockTransactionM.SourceAutoID AND tblLocation.IsDeleted=0 " &
            "WHERE tblStockTransactionM.IsDeleted=0 AND tblStockTransactionM.TransactionTypeID IN (51,501) " &
            "AND tblStockTransactionM.TransactionDateTime<='varToDate' varLocationAutoIDCondition) lp " &
            ItemLocationNames

        ''' <summary>Item × location pairs stocked at the locations (available stock-level rows), with the item's names; the caller adds the stock figures.</summary>
        Public StockAnalysisReport As String =
            ItemLocationColumns &
            "FROM (SELECT DISTINCT tblStockLevel.ItemMAutoID, tblStockLevel.SubItemID, tblLocation.LocationAutoID, tblLocation.LocationTitle " &
            "FROM tblStockLevel INNER JOIN tblLocation ON tblLocation.LocationAutoID=tblStockLevel.DepartmentAutoID AND tblLocation.IsDeleted=0 " &
            "WHERE tblStockLevel.IsDeleted=0 AND tblStockLevel.IsAvailable=1 varLocationAutoIDCondition) lp " &
            ItemLocationNames

        ''' <summary>The locations other than the default one (varLocationAutoID); the caller adds a column set for each.</summary>
        Public DepartmentList As String =
            "SELECT LocationAutoID, LocationTitle FROM tblLocation WHERE IsDeleted=0 AND LocationAutoID<>'varLocationAutoID' ORDER BY LocationTitle"

        ''' <summary>Per item, its last purchase line (by date, then number) under the supplier and reference-type filters.</summary>
        Public LastPurchaseRefItemList As String =
            "SELECT tblPurchaseD.ItemName AS [Full Item Name], ISNULL(ST_ContactManager.ContactTitle,'') AS Supplier, " &
            "tblPurchaseM.PurchaseNumber AS [Purchase No.], CONVERT(VARCHAR(11),tblPurchaseM.PurchaseDate,106) AS [Purchase Date], " &
            "CASE tblPurchaseM.ReferenceTypeID WHEN 1 THEN 'Challan' WHEN 2 THEN 'Invoice' ELSE 'Challan / Invoice' END AS [Reference Type], " &
            "ISNULL(tblPurchaseM.ReferenceNumber,'') AS [Reference No.], ISNULL(CONVERT(VARCHAR(11),tblPurchaseM.ReferenceDate,106),'') AS [Reference Date], " &
            "tblPurchaseD.PurchaseQuantity AS Quantity, ISNULL(ST_UOM.UOMTitle,'') AS Unit, tblPurchaseD.PurchasePrice AS Price, tblPurchaseD.PurchaseAmount AS Amount " &
            "FROM tblPurchaseD INNER JOIN tblPurchaseM ON tblPurchaseM.PurchaseMAutoID=tblPurchaseD.PurchaseMAutoID " &
            "LEFT JOIN ST_ContactManager ON ST_ContactManager.ContactManagerAutoID=tblPurchaseM.SupplierAutoID " &
            "LEFT JOIN ST_UOM ON ST_UOM.UOMID=tblPurchaseD.PurchaseItemUnitID " &
            "WHERE tblPurchaseD.PurchaseDAutoID=(SELECT TOP 1 pd.PurchaseDAutoID FROM tblPurchaseD pd INNER JOIN tblPurchaseM ON tblPurchaseM.PurchaseMAutoID=pd.PurchaseMAutoID " &
            "WHERE tblPurchaseM.IsDeleted=0 AND pd.IsDeleted=0 AND pd.ItemMAutoID=tblPurchaseD.ItemMAutoID AND pd.SubItemID=tblPurchaseD.SubItemID " &
            "varSupplierCondition varReferenceTypeCondition " &
            "ORDER BY tblPurchaseM.PurchaseDate DESC, tblPurchaseM.PurchaseNumber DESC, pd.SerialNumber DESC) " &
            "ORDER BY tblPurchaseD.ItemName"

        ''' <summary>The store's purchases between the dates (header amounts) under the supplier and reference-type filters.</summary>
        Public PurchaseWithItemDetailsM As String =
            "SELECT tblPurchaseM.PurchaseNumber, tblPurchaseM.PurchaseDate, ISNULL(ST_ContactManager.ContactTitle,'') AS SupplierName, " &
            "tblPurchaseM.ReferenceNumber, tblPurchaseM.ReferenceDate, tblPurchaseM.VATAmount, tblPurchaseM.ServiceTaxAmount, tblPurchaseM.ServiceChargeAmount, " &
            "tblPurchaseM.ShippingAmount, tblPurchaseM.DiscountAmount, tblPurchaseM.Adjustment, tblPurchaseM.TotalNetAmount " &
            "FROM tblPurchaseM LEFT JOIN ST_ContactManager ON ST_ContactManager.ContactManagerAutoID=tblPurchaseM.SupplierAutoID " &
            "WHERE tblPurchaseM.IsDeleted=0 AND tblPurchaseM.StoreAutoID='varStoreAutoID' " &
            "AND tblPurchaseM.PurchaseDate>='varFromDate' AND tblPurchaseM.PurchaseDate<='varToDate' varSupplierCondition varReferenceTypeCondition " &
            "ORDER BY tblPurchaseM.PurchaseDate, tblPurchaseM.PurchaseNumber"

        ''' <summary>The lines of the same purchases as PurchaseWithItemDetailsM.</summary>
        Public PurchaseWithItemDetailsD As String =
            "SELECT tblPurchaseM.PurchaseNumber, tblPurchaseD.ItemName, tblPurchaseD.PurchasePrice, tblPurchaseD.PurchaseQuantity, tblPurchaseD.PurchaseAmount " &
            "FROM tblPurchaseM INNER JOIN tblPurchaseD ON tblPurchaseD.PurchaseMAutoID=tblPurchaseM.PurchaseMAutoID AND tblPurchaseD.IsDeleted=0 " &
            "WHERE tblPurchaseM.IsDeleted=0 AND tblPurchaseM.StoreAutoID='varStoreAutoID' " &
            "AND tblPurchaseM.PurchaseDate>='varFromDate' AND tblPurchaseM.PurchaseDate<='varToDate' varSupplierCondition varReferenceTypeCondition " &
            "ORDER BY tblPurchaseM.PurchaseNumber, tblPurchaseD.SerialNumber"

        ''' <summary>Items stocked at the location with no receipt (invoices follow a challan, so they are no receipt), transfer in or out, or sale there between the dates; the caller keeps those with stock.</summary>
        Public NonMovingItems As String =
            "SELECT DISTINCT tblStockLevel.ItemMAutoID, tblStockLevel.SubItemID, " &
            "tblItemM.ItemName+ISNULL(' ('+si.PromptTag+')','') AS [Full Item Name], ISNULL(ic.PromptTag,'') AS Category, " &
            "CONVERT(VARCHAR(20),'') AS [Closing Stock] " &
            "FROM tblStockLevel INNER JOIN tblItemM ON tblItemM.ItemMAutoID=tblStockLevel.ItemMAutoID AND tblItemM.IsDeleted=0 " &
            "LEFT JOIN ST_Prompts si ON si.PromptSeparator=2005 AND si.PromptValue=tblStockLevel.SubItemID AND tblStockLevel.SubItemID<>0 " &
            "LEFT JOIN ST_Prompts ic ON ic.PromptSeparator=2001 AND ic.PromptValue=tblItemM.ItemCategoryID " &
            "WHERE tblStockLevel.IsDeleted=0 AND tblStockLevel.DepartmentAutoID='varSourceAutoID' " &
            "AND NOT EXISTS (SELECT 1 FROM tblPurchaseM INNER JOIN tblPurchaseD ON tblPurchaseD.PurchaseMAutoID=tblPurchaseM.PurchaseMAutoID " &
            "WHERE tblPurchaseM.IsDeleted=0 AND tblPurchaseD.IsDeleted=0 AND tblPurchaseM.ReferenceTypeID<>2 AND tblPurchaseM.StoreAutoID='varSourceAutoID' " &
            "AND tblPurchaseD.ItemMAutoID=tblStockLevel.ItemMAutoID AND tblPurchaseD.SubItemID=tblStockLevel.SubItemID " &
            "AND tblPurchaseM.PurchaseDate>='varFromDate' AND tblPurchaseM.PurchaseDate<='varToDate') " &
            "AND NOT EXISTS (SELECT 1 FROM tblStockTransactionM INNER JOIN tblStockTransactionD ON tblStockTransactionD.StockTransactionMAutoID=tblStockTransactionM.StockTransactionMAutoID " &
            "WHERE tblStockTransactionM.IsDeleted=0 AND tblStockTransactionD.IsDeleted=0 " &
            "AND (tblStockTransactionM.SourceAutoID='varSourceAutoID' OR tblStockTransactionM.DestinationAutoID='varSourceAutoID') " &
            "AND tblStockTransactionD.ItemMAutoID=tblStockLevel.ItemMAutoID AND tblStockTransactionD.SubItemID=tblStockLevel.SubItemID " &
            "AND tblStockTransactionM.TransactionDateTime>='varFromDate' AND tblStockTransactionM.TransactionDateTime<='varToDate') " &
            "AND NOT EXISTS (SELECT 1 FROM tblInvoice30 INNER JOIN tblSection ON tblSection.SectionAutoID=tblInvoice30.SectionAutoID " &
            "WHERE tblInvoice30.IsDeleted=0 AND tblSection.IsDeleted=0 AND tblSection.LocationAutoID='varSourceAutoID' " &
            "AND tblInvoice30.ItemAutoID=tblStockLevel.ItemMAutoID AND tblInvoice30.SubItemID=tblStockLevel.SubItemID " &
            "AND tblInvoice30.CheckInDateTime>='varFromDate' AND tblInvoice30.CheckInDateTime<='varToDate') " &
            "ORDER BY [Full Item Name]"

        ''' <summary>Per item, the quantity the audits of the location put into the transaction type (503, suspense) between the dates.</summary>
        Public SuspenseItem As String =
            "SELECT MAX(tblStockTransactionD.ItemName) AS [Full Item Name], SUM(tblStockTransactionD.TransactionQuantity) AS Quantity, " &
            "SUM(tblStockTransactionD.TransactionValuation) AS Valuation " &
            "FROM tblStockTransactionM INNER JOIN tblStockTransactionD ON tblStockTransactionD.StockTransactionMAutoID=tblStockTransactionM.StockTransactionMAutoID AND tblStockTransactionD.IsDeleted=0 " &
            "WHERE tblStockTransactionM.IsDeleted=0 AND tblStockTransactionM.TransactionTypeID=varTransactionTypeID AND tblStockTransactionM.SourceAutoID='varSourceAutoID' " &
            "AND tblStockTransactionM.TransactionDateTime>='varFromDate' AND tblStockTransactionM.TransactionDateTime<='varToDate' " &
            "GROUP BY tblStockTransactionD.ItemMAutoID, tblStockTransactionD.SubItemID " &
            "ORDER BY [Full Item Name]"

        ''' <summary>Per item with a shelf life, its last receipt at the store up to the date (the date ends the expiry window); the caller works out the expiry date and keeps items with stock.</summary>
        Public ExpiryItemList As String =
            "SELECT tblPurchaseD.ItemMAutoID, tblPurchaseD.SubItemID, tblPurchaseM.PurchaseDate, " &
            "tblItemM.ItemName+ISNULL(' ('+si.PromptTag+')','') AS [Full Item Name], tblPurchaseM.PurchaseNumber AS [Purchase No.], " &
            "CONVERT(VARCHAR(11),tblPurchaseM.PurchaseDate,106) AS [Purchase Date], sl.ShelfLife AS [Shelf Life], " &
            "CONVERT(VARCHAR(20),'') AS [Closing Stock], CONVERT(VARCHAR(20),'') AS [Expiry Date] " &
            "FROM tblPurchaseM INNER JOIN tblPurchaseD ON tblPurchaseD.PurchaseMAutoID=tblPurchaseM.PurchaseMAutoID AND tblPurchaseD.IsDeleted=0 " &
            "INNER JOIN (SELECT ItemMAutoID, SubItemID, MAX(ShelfLife) AS ShelfLife FROM tblItemD WHERE IsDeleted=0 GROUP BY ItemMAutoID, SubItemID) sl " &
            "ON sl.ItemMAutoID=tblPurchaseD.ItemMAutoID AND sl.SubItemID=tblPurchaseD.SubItemID AND sl.ShelfLife>0 " &
            "INNER JOIN tblItemM ON tblItemM.ItemMAutoID=tblPurchaseD.ItemMAutoID AND tblItemM.IsDeleted=0 " &
            "LEFT JOIN ST_Prompts si ON si.PromptSeparator=2005 AND si.PromptValue=tblPurchaseD.SubItemID AND tblPurchaseD.SubItemID<>0 " &
            "WHERE tblPurchaseM.IsDeleted=0 AND tblPurchaseM.StoreAutoID='varStoreAutoID' " &
            "AND tblPurchaseD.PurchaseDAutoID=(SELECT TOP 1 pd.PurchaseDAutoID FROM tblPurchaseD pd INNER JOIN tblPurchaseM pm ON pm.PurchaseMAutoID=pd.PurchaseMAutoID " &
            "WHERE pm.IsDeleted=0 AND pd.IsDeleted=0 AND pm.ReferenceTypeID<>2 AND pm.StoreAutoID='varStoreAutoID' AND pm.PurchaseDate<='varToDate' " &
            "AND pd.ItemMAutoID=tblPurchaseD.ItemMAutoID AND pd.SubItemID=tblPurchaseD.SubItemID " &
            "ORDER BY pm.PurchaseDate DESC, pm.PurchaseNumber DESC, pd.SerialNumber DESC) " &
            "ORDER BY [Full Item Name]"

        ''' <summary>The audit lines (consumption, scrap, suspense) of the location on the audit day; the caller folds them into one row per item.</summary>
        Public StockAuditReport As String =
            "SELECT tblStockTransactionD.ItemMAutoID, tblStockTransactionD.SubItemID, tblStockTransactionD.ItemName AS [Full Item Name], " &
            "tblStockTransactionM.TransactionDateTime, tblStockTransactionM.TransactionTypeID, tblStockTransactionD.TransactionQuantity AS Quantity, " &
            "CONVERT(VARCHAR(20),'') AS [In Stock], CONVERT(FLOAT,0) AS Consumption, CONVERT(FLOAT,0) AS Scrap, CONVERT(FLOAT,0) AS Suspence " &
            "FROM tblStockTransactionM INNER JOIN tblStockTransactionD ON tblStockTransactionD.StockTransactionMAutoID=tblStockTransactionM.StockTransactionMAutoID AND tblStockTransactionD.IsDeleted=0 " &
            "WHERE tblStockTransactionM.IsDeleted=0 AND tblStockTransactionM.SourceAutoID='varSourceAutoID' AND tblStockTransactionM.TransactionTypeID IN (501,502,503) " &
            "AND tblStockTransactionM.TransactionDateTime>='varTransactionDateTime' AND tblStockTransactionM.TransactionDateTime<='varTransactionDateTime 23:59:59' " &
            "ORDER BY tblStockTransactionD.ItemName, tblStockTransactionM.TransactionDateTime"

        ''' <summary>The department's audit rows between the dates, one row per posted amount (501 consumption, 502 scrap, 503 suspense), oldest first per item.</summary>
        Public StockAuditHistory As String =
            "SELECT a.ItemMAutoID, a.SubItemID, a.[Full Item Name], a.[Audit Date], a.[In Stock], a.TransactionTypeID, a.TransactionQuantity, " &
            "CONVERT(FLOAT,0) AS Consumption, CONVERT(FLOAT,0) AS Scrap, CONVERT(FLOAT,0) AS Suspence FROM (" &
            "SELECT ItemMAutoID, SubItemID, ItemName AS [Full Item Name], StockAuditDate, CONVERT(VARCHAR(20),StockAuditDate,120) AS [Audit Date], " &
            "ClosingBalance AS [In Stock], 501 AS TransactionTypeID, Consumption AS TransactionQuantity FROM tblStockAudit " &
            "WHERE IsDeleted=0 AND SourceAutoID='varDepartmentAutoID' AND StockAuditDate>='varFromDate' AND StockAuditDate<='varToDate' AND Consumption>0 " &
            "UNION ALL SELECT ItemMAutoID, SubItemID, ItemName, StockAuditDate, CONVERT(VARCHAR(20),StockAuditDate,120), ClosingBalance, 502, Scrap FROM tblStockAudit " &
            "WHERE IsDeleted=0 AND SourceAutoID='varDepartmentAutoID' AND StockAuditDate>='varFromDate' AND StockAuditDate<='varToDate' AND Scrap>0 " &
            "UNION ALL SELECT ItemMAutoID, SubItemID, ItemName, StockAuditDate, CONVERT(VARCHAR(20),StockAuditDate,120), ClosingBalance, 503, Suspense FROM tblStockAudit " &
            "WHERE IsDeleted=0 AND SourceAutoID='varDepartmentAutoID' AND StockAuditDate>='varFromDate' AND StockAuditDate<='varToDate' AND Suspense>0" &
            ") a ORDER BY a.[Full Item Name], a.StockAuditDate, a.TransactionTypeID"

        ''' <summary>The location's audit rows between the dates: consumption against the sales-based usage (Variance); the caller works out [Variance %].</summary>
        Public StockAuditVariance As String =
            "SELECT CONVERT(VARCHAR(20),StockAuditDate,120) AS [Audit Date], ItemName AS [Full Item Name], ISNULL(ClosingBalance,0) AS [In Stock], " &
            "ISNULL(PhysicalStock,0) AS [Physical Stock], ISNULL(Usages,0) AS Usages, ISNULL(Consumption,0) AS Consumption, ISNULL(Scrap,0) AS Scrap, " &
            "ISNULL(Suspense,0) AS Suspense, ISNULL(Consumption,0)-ISNULL(Usages,0) AS Variance, CONVERT(FLOAT,0) AS [Variance %] " &
            "FROM tblStockAudit WHERE IsDeleted=0 AND SourceAutoID='varSourceAutoID' AND StockAuditDate>='varFromDate' AND StockAuditDate<='varToDate'"

        ''' <summary>The item's receipts at the location (reference types varReferenceTypeID: challan and challan/invoice) per day between the dates.</summary>
        Public ItemOpeningQty As String =
            "SELECT p.[Date], SUM(p.Quantity) AS [In Quantity], MAX(p.Unit) AS [In Unit], CONVERT(FLOAT,0) AS [In Price], CONVERT(FLOAT,0) AS [In Valuation] FROM (" &
            "SELECT CONVERT(DATETIME,CONVERT(VARCHAR(11),tblPurchaseM.PurchaseDate,106)) AS [Date], ISNULL(tblPurchaseD.ApplicableQuantity,0) AS Quantity, " &
            "ISNULL(ST_UOM.UOMTitle,'') AS Unit " &
            "FROM tblPurchaseM INNER JOIN tblPurchaseD ON tblPurchaseD.PurchaseMAutoID=tblPurchaseM.PurchaseMAutoID AND tblPurchaseD.IsDeleted=0 " &
            "LEFT JOIN ST_UOM ON ST_UOM.UOMID=tblPurchaseD.ApplicableUOMID " &
            "WHERE tblPurchaseM.IsDeleted=0 AND tblPurchaseM.StoreAutoID='varLocationAutoID' AND tblPurchaseM.ReferenceTypeID IN (varReferenceTypeID) " &
            "AND tblPurchaseD.ItemMAutoID='varItemMAutoID' AND tblPurchaseD.SubItemID=varSubItemID " &
            "AND tblPurchaseM.PurchaseDate>='varFromDate' AND tblPurchaseM.PurchaseDate<='varToDate'" &
            ") p GROUP BY p.[Date] ORDER BY p.[Date]"

        ''' <summary>The item's transfer quantity per day between the dates where the column varLocationTitle (DestinationAutoID or SourceAutoID) is the location.</summary>
        Public ItemQty As String =
            "SELECT t.[Date], SUM(t.Quantity) AS TransactionQuantity FROM (" &
            "SELECT CONVERT(DATETIME,CONVERT(VARCHAR(11),tblStockTransactionM.TransactionDateTime,106)) AS [Date], ISNULL(tblStockTransactionD.TransactionQuantity,0) AS Quantity " &
            "FROM tblStockTransactionM INNER JOIN tblStockTransactionD ON tblStockTransactionD.StockTransactionMAutoID=tblStockTransactionM.StockTransactionMAutoID AND tblStockTransactionD.IsDeleted=0 " &
            "WHERE tblStockTransactionM.IsDeleted=0 AND tblStockTransactionM.varLocationTitle='varLocationAutoID' " &
            "AND tblStockTransactionD.ItemMAutoID='varItemMAutoID' AND tblStockTransactionD.SubItemID=varSubItemID " &
            "AND tblStockTransactionM.TransactionDateTime>='varFromDate' AND tblStockTransactionM.TransactionDateTime<='varToDate'" &
            ") t GROUP BY t.[Date] ORDER BY t.[Date]"

        ''' <summary>The ingredient lines chosen by varCondition (a whole WHERE on tblIngredientSetup): recipe item, ingredient, unit, quantity and line price.</summary>
        Public IngredientDetailsReport As String =
            "SELECT ri.FullItemName AS [Full Item Name], ii.FullItemName AS Ingredient, ISNULL(ST_UOM.UOMTitle,'') AS Unit, " &
            "ISNULL(tblIngredientSetup.IngredientQuantity,0) AS Quantity, ISNULL(tblIngredientSetup.UnitPrice,0) AS Price " &
            "FROM tblIngredientSetup " &
            "INNER JOIN viewItemINV ri ON ri.ItemMAutoID=tblIngredientSetup.ItemMAutoID AND ri.SubItemID=tblIngredientSetup.SubItemID AND ri.PriceListTitleID=0 " &
            "INNER JOIN viewItemINV ii ON ii.ItemMAutoID=tblIngredientSetup.ReferenceItemMAutoID AND ii.SubItemID=tblIngredientSetup.ReferenceSubItemID AND ii.PriceListTitleID=0 " &
            "LEFT JOIN ST_UOM ON ST_UOM.UOMID=tblIngredientSetup.UOMID " &
            "varCondition AND tblIngredientSetup.IsDeleted=0 " &
            "ORDER BY ri.FullItemName, ii.FullItemName"

        ''' <summary>Items with a bill of material or a cost of their own, of the item types varItemType leaves: ingredient (BOM) cost, own cost, sale price and margin.</summary>
        Public IngredientCost As String =
            "SELECT viewItemINV.FullItemName AS [Full Item Name], ISNULL(bom.BOMCost,0) AS [BOM Cost], ISNULL(viewItemINV.FoodCost,0) AS [My Cost], " &
            "ISNULL(viewItemINV.Amount,0) AS Amount, ISNULL(viewItemINV.Margin,0) AS [Margin %] " &
            "FROM viewItemINV LEFT JOIN (SELECT ItemMAutoID, SubItemID, SUM(UnitPrice) AS BOMCost FROM tblIngredientSetup WHERE IsDeleted=0 GROUP BY ItemMAutoID, SubItemID) bom " &
            "ON bom.ItemMAutoID=viewItemINV.ItemMAutoID AND bom.SubItemID=viewItemINV.SubItemID " &
            "WHERE viewItemINV.PriceListTitleID=0 varItemType AND (bom.BOMCost IS NOT NULL OR viewItemINV.FoodCost>0) " &
            "ORDER BY viewItemINV.FullItemName"
    End Class
End Namespace
