''' <summary>
''' Starts LookupServer.exe under mono on the port of LookupUrl and waits until it answers. It then
''' drives Form1 through two recorded addresses and an empty one, and kills the server at the end
''' even when an assertion fails.
''' </summary>
Public Class TraceTests

    ' Starts the lookup stand-in on the port of this project's App.config and traces through Form1.
    <Fact>
    Public Sub Trace_shows_each_kind_of_record_or_the_not_found_line()
        Dim url As String = ConfigurationManager.AppSettings("LookupUrl")
        ' Using only releases the Process handle and does not stop the server, hence the Kill
        ' below.
        Using server As Process = Process.Start("mono", $"""{IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "LookupServer.exe")}"" {New Uri(url).Port}")
            Try
                ' Polls up to 50 times, 200 ms apart, for about 10 s in all; if the server never
                ' answers, the loop just ends and the assertions fail.
                For attempt = 1 To 50
                    Try
                        Using client As New WebClient()
                            client.DownloadString(url)
                        End Using
                        Exit For
                    Catch ex As WebException
                        Threading.Thread.Sleep(200)
                    End Try
                Next
                Dim form As New Form1()
                ' PerformClick raises Click only when the button can be selected, which needs the
                ' form shown.
                form.Show()
                form.IpTextBox.Text = "198.18.200.1"
                form.TraceButton.PerformClick()
                ' "Euro " keeps its trailing space because the currency is cut just before "(".
                Assert.Equal({"Host: pool.berlin.spree.example", "Continent: Europe", "Country: Germany (DE)", "State: Berlin",
                    "City: Berlin", "ISP: Spree Broadband", "Organization: Spree Broadband GmbH", "Time zone: UTC+01:00",
                    "Language: German", "Currency: Euro ", "IDD: +49"}, form.ResultTextBox.Lines)
                form.IpTextBox.Text = "198.51.100.7"
                form.TraceButton.PerformClick()
                Assert.Equal({"Host: edge.sanjose.bayline.example", "Continent: North America", "Country: United States (US)",
                    "State: California", "City: San Jose", "ISP: Bayline Communications", "Organization: Bayline Data Center",
                    "Time zone: UTC-08:00", "Language: English", "Currency: US Dollar ", "IDD: +1"}, form.ResultTextBox.Lines)
                form.IpTextBox.Text = ""
                form.TraceButton.PerformClick()
                ' Number("") gives -1, so no range matches; the no-record page then makes a reader
                ' throw, and nothing follows "for".
                Assert.Equal({"No data found for : the lookup page holds no record of it."}, form.ResultTextBox.Lines)
            Finally
                server.Kill()
            End Try
        End Using
    End Sub

End Class
