''' <summary>
''' The page lists that the print and save-as forms take: page numbers and page ranges separated
''' by commas, such as "1,3,5-12". Page numbers start at 1.
''' </summary>
Public Class ClsPrintingHp

    ''' <summary>
    ''' True when every comma-separated item is a page number (1 or more) or a range "from-to" with
    ''' from not above to. Spaces around an item are allowed; an empty text or item is not.
    ''' </summary>
    Public Function ValidatePageNumberText(ByVal vstrText As String) As Boolean
        If vstrText Is Nothing OrElse vstrText.Trim.Length = 0 Then Return False
        For Each lstrItem As String In vstrText.Split(","c)
            Dim lastrBound() As String = lstrItem.Split("-"c)
            If lastrBound.Length > 2 Then Return False
            For Each lstrBound As String In lastrBound
                Dim lint32Page As Int32
                If Not Int32.TryParse(lstrBound.Trim, Globalization.NumberStyles.None, Nothing, lint32Page) OrElse lint32Page < 1 Then Return False
            Next
            If CInt(lastrBound(0)) > CInt(lastrBound(lastrBound.Length - 1)) Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' The 1-based page numbers that a valid page text lists, in its order, each range spelled out.
    ''' For example "1,3-4" gives 1, 3, 4. A page past vint32TotalPage throws an ArgumentException
    ''' that names it, which the print and save-as forms show.
    ''' </summary>
    Public Function GetPrintPageFromText(ByVal vstrText As String, ByVal vint32TotalPage As Int32) As ArrayList
        Dim lalPages As New ArrayList
        For Each lstrItem As String In vstrText.Split(","c)
            Dim lastrBound() As String = lstrItem.Split("-"c)
            For lint32Page As Int32 = CInt(lastrBound(0)) To CInt(lastrBound(lastrBound.Length - 1))
                If lint32Page > vint32TotalPage Then
                    Throw New ArgumentException("Invalid page number: " & lint32Page & ". The document has " & vint32TotalPage & " pages.")
                End If
                lalPages.Add(lint32Page)
            Next
        Next
        Return lalPages
    End Function

End Class
