' Stand-in for the maker's library LiveLineD20 (not available here): contacts and supplier accounts.
Namespace LiveLineD20
    Public Class clsContactManager
        Public Enum ContactSubType
            CUSTOMER = 1
            SUPPLIER = 2
        End Enum
    End Class

    Public Class ContactsManager
        Inherits Form
        Public Sub New(SubType As clsContactManager.ContactSubType)
        End Sub
    End Class

    Public Class Accounts
        Inherits Form
        Public Sub New(Contacts As DataTable, KeyField As String, TitleField As String, NumberField As String)
        End Sub
    End Class

    Public Class AccountsD
        Public ControlReferenceID As Object
    End Class

    Public Class AccountsLib
        Public Enum VoucherType
            OPENING_BALANCE = 0
            AUTO_CREDIT = 1
        End Enum
        Public Enum VoucherTag
            DEBIT = 0
            CREDIT = 1
        End Enum
        Public Enum PayMode
            CASH_IN_HAND = 0
            ADJUSTMENT = 1
        End Enum
        Public Sub New(ContactID As Object, YearID As String)
        End Sub
        Public Function GetVoucherDetails(x As Object) As AccountsD
            Return Nothing
        End Function
        Public Sub Delete(Type As VoucherType)
        End Sub
        Public Function AddVoucher(ContactID As Object, Type As VoucherType, VoucherDate As Date, Amount As Double, Narration As String, LinkedVoucher As Object, Tag As VoucherTag, Mode As PayMode, b As Boolean, ControlReferenceID As Object) As Integer
            Return 0
        End Function
    End Class

    Public Class AccessLog
        Inherits Form
        Public Sub New(KeyID As Object, FormTitle As String, Description As String)
        End Sub
    End Class
End Namespace
