Module Module_Functions

    ''' <summary>
    ''' Finds each marker of my_Tags ("|" separated) in turn and returns the text between the
    ''' second-to-last marker (or the start of the page) and the last one; "" when a marker is
    ''' missing. my_Cut shortens the page to what follows the match, my_MoveOnly only cuts the
    ''' page after the markers. Markers match in any case unless my_CaseSensitive.
    ''' </summary>
    Public Function Parse_Page_Data(ByRef my_Page As String, ByVal my_Tags As String, Optional ByVal my_Cut As Boolean = False, Optional ByVal my_Flag As Boolean = False, Optional ByVal my_MoveOnly As Boolean = False, Optional ByVal my_CaseSensitive As Boolean = False) As String
        If my_Page Is Nothing OrElse my_Tags = "" Then Return ""
        Dim my_Compare As StringComparison = If(my_CaseSensitive, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
        Dim my_Markers() As String = my_Tags.Split("|"c)
        Dim my_Start As Integer = 0
        Dim my_Last As Integer = If(my_MoveOnly, my_Markers.Length, my_Markers.Length - 1)
        For my_Index As Integer = 0 To my_Last - 1
            Dim my_Pos As Integer = my_Page.IndexOf(my_Markers(my_Index), my_Start, my_Compare)
            If my_Pos < 0 Then Return ""
            my_Start = my_Pos + my_Markers(my_Index).Length
        Next
        If my_MoveOnly Then
            my_Page = my_Page.Substring(my_Start)
            Return ""
        End If
        Dim my_End As Integer = my_Page.IndexOf(my_Markers(my_Last), my_Start, my_Compare)
        If my_End < 0 Then Return ""
        Dim my_Data As String = my_Page.Substring(my_Start, my_End - my_Start)
        If my_Cut Then my_Page = my_Page.Substring(my_End + my_Markers(my_Last).Length)
        Return my_Data
    End Function

End Module
