' Reverse-geocodes one fixed coordinate when the page loads. It builds a Google Geocoding XML
' request URL, posts an empty body and loads the reply into an XmlDocument. It then walks the
' address components of the first result element to pick the long and short names of the country
' and of the first-level administrative area into local variables.
Imports System.Net
Imports System.Xml

Partial Class testgoogleapi
    Inherits System.Web.UI.Page
    Public Sub GetAddressFromLatLon(ByVal Latitude As Decimal, ByVal Longitude As Decimal)

        ' InvariantCulture keeps a dot as the decimal separator whatever the server culture, so
        ' 12.912900 is never written as 12,912900.
        Dim webAddress As String = "https://maps.googleapis.com/maps/api/geocode/xml?latlng=" & Latitude.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & Longitude.ToString(System.Globalization.CultureInfo.InvariantCulture) & "&sensor=false"
        Dim postData As String = ""
        Dim webClient As New WebClient
        Dim resultXML As String = Nothing
        Dim salientXmlManipulation As XmlDocument
        Dim xNodeName, xNodeStreetNumber, xNodePlaceName, xNodeTownName, xNodeSubDivision As XmlNode
        Try
        webClient.Headers.Add("content-type", "application/x-www-form-urlencoded")
        ' UploadString sends a POST with an empty body. If the request throws, Finally still
        ' disposes the client and the exception escapes before any parsing.
        resultXML = webClient.UploadString(webAddress, postData)
        Finally
            webClient.Dispose()
        End Try
        salientXmlManipulation = New XmlDocument()
        salientXmlManipulation.LoadXml(resultXML)
        Dim shortcode As String = String.Empty
        Dim longcode As String = String.Empty
        Dim shortState As String = String.Empty
        Dim longState As String = String.Empty

        ' Only the first child named result is scanned, because the Exit For after it leaves this
        ' outer loop.
        For Each xNodeName In salientXmlManipulation.DocumentElement.ChildNodes
            If xNodeName.Name = "result" Then
                For Each xNodeStreetNumber In xNodeName
                    If xNodeStreetNumber.Name = "address_component" Then
                        For Each xNodePlaceName In xNodeStreetNumber
                            ' A component is recognised by one of its type children, and its
                            ' long_name and short_name are then read from the same
                            ' address_component. When several components match, the last one read
                            ' wins.
                            If xNodePlaceName.Name = "type" AndAlso xNodePlaceName.InnerText = "country" Then
                                For Each xNodeTownName In xNodeStreetNumber
                                    If xNodeTownName.Name = "long_name" Then
                                        longcode = xNodeTownName.InnerText
                                    ElseIf xNodeTownName.Name = "short_name" Then
                                        shortcode = xNodeTownName.InnerText
                                    End If
                                Next
                            End If
                            If xNodePlaceName.Name = "type" AndAlso xNodePlaceName.InnerText = "administrative_area_level_1" Then
                                For Each xNodeSubDivision In xNodeStreetNumber
                                    If xNodeSubDivision.Name = "long_name" Then
                                        longState = xNodeSubDivision.InnerText
                                    ElseIf xNodeSubDivision.Name = "short_name" Then
                                        shortState = xNodeSubDivision.InnerText
                                    End If
                                Next
                            End If
                        Next
                    End If
                Next
                Exit For
            End If
        Next

    End Sub
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The string literals are converted to Decimal at this call.
        GetAddressFromLatLon("12.912900", "77.586770")
    End Sub
End Class
