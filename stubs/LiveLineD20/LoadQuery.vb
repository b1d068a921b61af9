' Stand-in for the maker's library LiveLineD20 (not available here): the stored T-SQL queries QuareVik asks for.
Namespace LiveLineD20
    Public Class clsLoadQuery
        Public Function GetQuery(id As Integer) As String
            Return Nothing
        End Function
        Public Function GetQuery() As QueryTexts
            Return Nothing
        End Function
        Public Enum ObjectUsed
            GET_FULL_ITEM_DETAILS
            SELECT_ITEM_CATEGORIES_LIST
        End Enum
        Public Enum QueryName
            SearchPriceList
            GetDefaultPriceListID
        End Enum
    End Class
End Namespace
