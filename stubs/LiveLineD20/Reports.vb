' Stand-in for the maker's library LiveLineD20 (not available here): report text and the printer.
' The printer is a device that is not here: Print40 writes what it would print to a text file in a Prints folder beside the program.
Imports System.IO
Imports System.Text

Namespace LiveLineD20
    ''' <summary>The printer a report goes to. Here it names the stand-in: a folder of text files.</summary>
    Public Class clsPrinterSettings
        Public PrinterName As String
        Public PrintGroup As Print40.PRINT_GROUP
        Public ReportType As ReportTypes
        Public MACAddress As String
        Public Folder As String
    End Class

    ''' <summary>Builds a report's printable text from its tables; the caller then fills the layout's var… tokens with ReplaceString.</summary>
    Public Class Report30
        Private Const Width As Integer = 40
        Private _Report As String
        ''' <summary>The program's connection and its application id, which the reports are made for.</summary>
        Private ReadOnly _Connection As SqlConnection
        Private ReadOnly _ApplicationAutoID As String

        Public Sub New(Connection As SqlConnection, ApplicationAutoID As String)
            _Connection = Connection
            _ApplicationAutoID = ApplicationAutoID
        End Sub

        Public Sub Generate(Type As ReportTypes, Tables As DataTableCollection, OrganizationID As String, LocationID As String)
            Select Case Type
                Case ReportTypes.STN
                    _Report = StockTransferNote(Tables(0))
                Case Else
                    Throw New NotSupportedException("No layout for report type " & Type.ToString)
            End Select
        End Sub

        ''' <summary>
        ''' A stock transfer note: title, note number, VARDEPARMENTNAME (destination) and varDateTime tokens, one line per
        ''' item (ItemName, Quantity, Unit: the columns of query 142) and the totals.
        ''' </summary>
        Private Function StockTransferNote(Lines As DataTable) As String
            Dim sb As New StringBuilder
            sb.AppendLine(New String("="c, Width))
            sb.AppendLine(Centre("STOCK TRANSFER NOTE"))
            sb.AppendLine(New String("="c, Width))
            If Lines.Columns.Contains("TransactionNumber") AndAlso Lines.Rows.Count > 0 Then sb.AppendLine("STN No : " & Lines.Rows(0)("TransactionNumber").ToString)
            If Lines.Columns.Contains("Source") AndAlso Lines.Rows.Count > 0 Then sb.AppendLine("From   : " & Lines.Rows(0)("Source").ToString)
            sb.AppendLine("To     : VARDEPARMENTNAME")
            sb.AppendLine("Date   : varDateTime")
            sb.AppendLine(New String("-"c, Width))
            sb.AppendLine(Row("#", "Item", "Qty", "Unit"))
            sb.AppendLine(New String("-"c, Width))
            Dim total As Double = 0
            Dim index As Integer = 0
            For Each dr As DataRow In Lines.Rows
                index += 1
                Dim quantity As Double = Val(dr("Quantity").ToString)
                total += quantity
                sb.AppendLine(Row(index.ToString, dr("ItemName").ToString, quantity.ToString("0.###"), dr("Unit").ToString))
            Next
            sb.AppendLine(New String("-"c, Width))
            sb.AppendLine(("Items : " & index).PadRight(Width - 20) & ("Total Qty : " & total.ToString("0.###")).PadLeft(20))
            sb.AppendLine(New String("="c, Width))
            Return sb.ToString
        End Function

        ''' <summary>
        ''' A line of the item table: number (3), item (22), quantity (8, right) and unit (6, cut). A longer item
        ''' name goes on in the item column of the lines below.
        ''' </summary>
        Private Shared Function Row(Number As String, Item As String, Quantity As String, Unit As String) As String
            Dim text As String = (Number.PadRight(3) & Cut(Item, 22).PadRight(22) & Quantity.PadLeft(8) & " " & Cut(Unit, 6)).TrimEnd
            For i As Integer = 22 To Item.Length - 1 Step 22
                text &= Environment.NewLine & "   " & Cut(Item.Substring(i), 22)
            Next
            Return text
        End Function

        Private Shared Function Cut(Text As String, Length As Integer) As String
            Return If(Text.Length > Length, Text.Substring(0, Length), Text)
        End Function

        Private Shared Function Centre(Text As String) As String
            Return Text.PadLeft((Width + Text.Length) \ 2)
        End Function

        ''' <summary>Puts Replacement wherever the layout holds the token Find.</summary>
        Public Sub ReplaceString(Find As String, Replacement As String)
            _Report = _Report.Replace(Find, If(Replacement, ""))
        End Sub

        Public ReadOnly Property GetReportString As String
            Get
                Return _Report
            End Get
        End Property
    End Class

    ''' <summary>The printer: the stand-in writes each print job to a new text file in the Prints folder beside the program.</summary>
    Public Class Print40
        Public Enum PRINT_GROUP
            KOT
        End Enum

        ''' <summary>The printer this machine uses for the group and report type; here always the stand-in folder.</summary>
        Public Function GetPrinter(MACAddress As String, Group As PRINT_GROUP, Type As ReportTypes) As clsPrinterSettings
            Return New clsPrinterSettings With {.PrinterName = Group.ToString & " printer stand-in", .PrintGroup = Group, .ReportType = Type,
                                                .MACAddress = MACAddress, .Folder = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Prints")}
        End Function

        ''' <summary>Writes Report to a new file in the printer's folder, under a line that says it stands in for the printer.</summary>
        Public Sub Print(Report As String, Printer As clsPrinterSettings)
            Directory.CreateDirectory(Printer.Folder)
            Dim target As String = Path.Combine(Printer.Folder, Printer.ReportType.ToString & " " & Date.Now.ToString("yyyyMMdd-HHmmss-fff") & " " & Guid.NewGuid.ToString("N").Substring(0, 8) & ".txt")
            Dim header As String = "PRINTER STAND-IN: no printer is attached; this file holds what was sent to the " & Printer.PrinterName &
                                   " (" & Printer.PrintGroup.ToString & ", " & Printer.ReportType.ToString & ") on " & Date.Now.ToString("dd MMM yyyy HH:mm:ss") & "." & Environment.NewLine & Environment.NewLine
            File.WriteAllText(target, header & Report)
        End Sub
    End Class
End Namespace
