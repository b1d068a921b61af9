' Stand-in for the maker's library LiveLineD20 (not available here): the shared objects QuareVik reads.
Namespace LiveLineD20
    Public Module DLLObjects
        Public DB As New clsDB
        Public CurrentUser As New clsCurrentUser
        Public LoadQuery As New clsLoadQuery
        Public Skin As New Skin20
        Public License As New clsLicense
        Public ApplicationInfo As New clsApplicationInfo
        Public CloseApplication As Boolean
        Public Prompts As New clsPrompts

        ''' <summary>Every success name is 3 (the program compares ShowChoice's result with 3); Cancel and NoResult are 0.</summary>
        Public Enum MyReturnType
            Cancel = 0
            NoResult = 0
            OK = 3
            Yes = 3
            Positive = 3
            Success = 3
            Value = 3
            SupervisorRightGiven = 3
            SuperVisor = 3
            SaveChanges = 3
            ResultData = 3
            MsgBox_Yes = 3
            FinallyOK = 3
            Datarow = 3
            AuthenticationApproval = 3
        End Enum

        Public Enum QuerySelect
            clsUsageList = 1001
            clsItemList = 1002
        End Enum
    End Module

    ''' <summary>Item types, numbered as QuareVik's AppEnums.ITEM_TYPE; the last three have no item type there.</summary>
    Public Enum ItemType
        Product = 1
        SemiProcessed = 3
        RawMaterial = 4
        NonInventoryItem = 5
        LABOUR_COST = 6
        OVERHEAD = 7
        SINGLE_INGREDIENT = 8
    End Enum

    ''' <summary>Prompt separators and stock transfer types, numbered as QuareVik's AppEnums.PromptSeparator and STN_TYPE.</summary>
    Public Enum RefTypeID
        TRANSFER = 0
        ADJUSTMENT = 1
        STN_AUDIT_CORRECTION = 51
        CONSUMPTION = 501
        SCRAP = 502
        SUSPENSE = 503
        ITEM_CATEGORY = 2001
        ITEM_GROUP = 2002
        ITEM_SUB_GROUP = 2033
        TRANSACTION_TYPE = 2055
    End Enum

    Public Enum ReportTypes
        STN = 101
    End Enum

    Public Class clsApplicationInfo
        Public ApplicationAutoID As String = "QuareVik"
    End Class
End Namespace
