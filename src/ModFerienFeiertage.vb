' Placeholder until holidays and school holidays are written (issue 4).
Public Module ModFerienFeiertage
    Public CurrCountry As String = "DE"
    Public CurrCountryName As String = ""
    Public CurrBLKT As String = ""
    Public CurrBLKTName As String = ""
    Public CurrYear As Integer = Now.Year
    Public strInclFTs As String = ""
    Public arrBLKuerzelDE() As String = {}
    Public arrBLKuerzelAT() As String = {}
    Public arrKTKuerzelCH() As String = {}
    Public Const MinJahrFerien As Integer = 2026
    Public Const MaxJahrFerien As Integer = 2027

    Public Function BLKTKuerzel(strCountry As String, strName As String) As String
        Return ""
    End Function

    Public Function GetInclFTs(strBLKT As String) As String
        Return ""
    End Function

    Public Sub FerienLaden(strCountry As String)
    End Sub

    Public Sub FeiertageLaden(strCountry As String, intYear As Integer, blnFlag As Boolean)
    End Sub

    Public Sub ShowEditFeiertage()
    End Sub

    ''' <summary>Name of the public holiday on that date if it is in strInclFTs, else "".</summary>
    Public Function GetFeiertag(dtDate As Date) As String
        Return ""
    End Function

    ''' <summary>Name of CurrBLKT's school holidays on that date, else "".</summary>
    Public Function GetFerien(dtDate As Date) As String
        Return ""
    End Function
End Module
