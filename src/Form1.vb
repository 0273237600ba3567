''' <summary>
''' Looks up the address typed into IpTextBox and shows eleven labelled fields read from the page
''' that the configured LookupUrl returns for it. The piglia_ readers are used when the page
''' contains "Postal code", and the grabba_ readers otherwise. A failed download or a failed read
''' replaces the whole result with a single "No data found" line.
''' </summary>
Public Class Form1

    ' Downloads the lookup page of the typed address and shows the fields that the modules read
    ' from it: areametroposta's when the page holds the "Postal code" row, else Areaemetro's.
    Private Sub TraceButton_Click(sender As Object, e As EventArgs) Handles TraceButton.Click
        Dim ip As String = IpTextBox.Text
        Try
            Dim page As String
            Using client As New WebClient()
                ' The address is appended to the setting as it stands, so LookupUrl must end where
                ' the address completes the request; an empty address still sends a request.
                page = client.DownloadString(ConfigurationManager.AppSettings("LookupUrl") & ip)
            End Using
            ' A postal code pair moves the later cells four '>' segments on, so only the matching
            ' reader set finds each field.
            Dim posta As Boolean = page.Contains("Postal code")
            ' The array is built fully before Lines is set, so a reader that throws leaves only
            ' the catch message, never a partial list.
            ResultTextBox.Lines = {
                "Host: " & If(posta, piglia_iphost(page), grabba_iphost(page)),
                "Continent: " & If(posta, piglia_continente(page), grabba_continente(page)),
                "Country: " & If(posta, piglia_stato(page), grabba_stato(page)),
                "State: " & If(posta, piglia_state(page), grabba_state(page)),
                "City: " & If(posta, piglia_city(page), grabba_city(page)),
                "ISP: " & If(posta, piglia_isp(page), grabba_isp(page)),
                "Organization: " & If(posta, piglia_Organization(page), grabba_Organization(page)),
                "Time zone: " & If(posta, piglia_TZ(page), grabba_TZ(page)),
                "Language: " & If(posta, piglia_language(page), grabba_language(page)),
                "Currency: " & If(posta, piglia_currency(page), grabba_currency(page)),
                "IDD: " & If(posta, piglia_IDD(page), grabba_IDD(page))}
        Catch ex As WebException
            ResultTextBox.Text = $"No data found for {ip}: {ex.Message}"
        Catch ex As IndexOutOfRangeException
            ' Raised by a reader when the page has too few segments, as a no-record page does.
            ResultTextBox.Text = $"No data found for {ip}: the lookup page holds no record of it."
        End Try
    End Sub

End Class
