' Stand-in for the maker's library LiveLineD20 (not available here): the lookup lists in ST_Prompts.
Namespace LiveLineD20
    Public Class clsPrompts
        Public Sub PopulateCombo(Combo As ComboBox, Separator As Long, Optional a As Object = Nothing, Optional b As Boolean = False, Optional c As Boolean = False)
        End Sub
        Public Function GetTag(Value As Long, Separator As Long) As String
            Return Nothing
        End Function
    End Class

    Public Class Prompt
        Inherits Form
        Public Structure MyResults
            Public ReturnType As MyReturnType
        End Structure
        Public Sub New(Separator As Integer, Title As String)
        End Sub
        Public Function GetResults() As MyResults
            Return Nothing
        End Function
    End Class
End Namespace
