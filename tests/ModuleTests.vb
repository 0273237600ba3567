Public Class ModuleTests

    ' A page of '>' segments with each value where Areaemetro reads it; extra = 4 moves ISP to IDD
    ' four segments on, as a page with a postal code does for areametroposta.
    Private Shared Function Page(extra As Integer) As String
        Dim s As String() = Enumerable.Repeat("<td", 117 + extra).ToArray()
        s(13) = "h.example</td" : s(23) = "Europe</td" : s(29) = "Italy&nbsp;&nbsp;<span" : s(30) = " (IT)</td"
        s(37) = "Lazio</td" : s(43) = "Rome</td" : s(63 + extra) = "Acme</td" : s(69 + extra) = "Acme Rome</td"
        s(75 + extra) = "UTC+01:00</td" : s(103 + extra) = " Italian </td" : s(109 + extra) = "Euro (EUR)</td"
        s(115 + extra) = "+39</td"
        Return String.Join(">", s)
    End Function

    ' The country joined from two segments, the language trimmed, the currency cut before "(".
    Private Shared ReadOnly Fields As String() =
        {"h.example", "Europe", "Italy (IT)", "Lazio", "Rome", "Acme", "Acme Rome", "UTC+01:00", "Italian", "Euro ", "+39"}

    <Fact>
    Public Sub Areaemetro_reads_the_eleven_fields()
        Dim p As String = Page(0)
        Assert.Equal(Fields, {grabba_iphost(p), grabba_continente(p), grabba_stato(p), grabba_state(p), grabba_city(p),
            grabba_isp(p), grabba_Organization(p), grabba_TZ(p), grabba_language(p), grabba_currency(p), grabba_IDD(p)})
    End Sub

    <Fact>
    Public Sub Areametroposta_reads_the_eleven_fields_of_a_page_with_a_postal_code()
        Dim p As String = Page(4)
        Assert.Equal(Fields, {piglia_iphost(p), piglia_continente(p), piglia_stato(p), piglia_state(p), piglia_city(p),
            piglia_isp(p), piglia_Organization(p), piglia_TZ(p), piglia_language(p), piglia_currency(p), piglia_IDD(p)})
    End Sub

    <Fact>
    Public Sub A_page_too_short_for_the_module_throws_IndexOutOfRangeException()
        Assert.Throws(Of IndexOutOfRangeException)(Function() grabba_continente("<p>No record of this address.</p>"))
        Assert.Throws(Of IndexOutOfRangeException)(Function() piglia_IDD(Page(0)))
    End Sub

End Class
