Public Class EasterEggs

    Friend Shared Function GetMapLink(ByVal address As String) As String
        Try

            ' The address is encoded with spaces as "+" first, then each CRLF becomes "+",
            ' so the two lines "A B" and "C" give "A+B+C".
            Dim tempAddress As String = System.Net.WebUtility.UrlEncode(address)
            Dim initialString As String = "http://maps.google.com/maps?f=g&h1=en&q="
            Dim secondString As String = "&ie=UTF8&z=15&om=1&iwloc=addr"
            Dim finalString As String = ""

            tempAddress = Replace(tempAddress, "%0D%0A", "+")
            finalString = initialString & tempAddress & secondString

            Return finalString
        Catch ex As Exception

        End Try
    End Function
End Class
