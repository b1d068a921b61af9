' Stand-in for the maker's library LiveLineD20 (not available here): the named report queries (LoadQuery.GetQuery().Name), in T-SQL.
Namespace LiveLineD20
    Public Class QueryTexts
        Public BestApplicablePrice As String
        Public BestApplicablePurchasePrice As String
        Public BestApplicablePriceInPeriod As String
        Public StockStatementReport As String
        Public StockTransactionConsumption As String
        Public StockTransactionTypes As String
        Public ItemConsumptionAnalysis As String
        Public StockAnalysisReport As String
        Public DepartmentList As String
        Public LastPurchaseRefItemList As String
        Public PurchaseWithItemDetailsM As String
        Public PurchaseWithItemDetailsD As String
        Public NonMovingItems As String
        Public SuspenseItem As String
        Public ExpiryItemList As String
        Public StockAuditReport As String
        Public StockAuditHistory As String
        Public StockAuditVariance As String
        Public ItemOpeningQty As String
        Public ItemQty As String
        Public IngredientDetailsReport As String
        Public IngredientCost As String
    End Class
End Namespace
