' Stand-in for the maker's library LiveLineD20 (not available here): report text and the printer.
Namespace LiveLineD20
    Public Class clsPrinterSettings
    End Class

    Public Class Report30
        Public Sub New(Connection As SqlConnection, ApplicationAutoID As String)
        End Sub
        Public Sub Generate(Type As ReportTypes, Tables As DataTableCollection, OrganizationID As String, LocationID As String)
        End Sub
        Public Sub ReplaceString(Find As String, Replacement As String)
        End Sub
        Public ReadOnly Property GetReportString As String
            Get
                Return Nothing
            End Get
        End Property
    End Class

    Public Class Print40
        Public Enum PRINT_GROUP
            KOT
        End Enum
        Public Function GetPrinter(MACAddress As String, Group As PRINT_GROUP, Type As ReportTypes) As clsPrinterSettings
            Return Nothing
        End Function
        Public Sub Print(Report As String, Printer As clsPrinterSettings)
        End Sub
    End Class
End Namespace
