Module areametroposta
    ''' <summary>
    ''' These functions parse the same way as those in Areaemetro but with their own indexes.
    ''' piglia_continente, piglia_stato, piglia_city, piglia_state and piglia_iphost use the same
    ''' indexes. ISP, organization, time zone, language, currency and IDD are each four higher, so
    ''' this module expects four extra '&gt;' after segment 43 and before the ISP cell. A short page
    ''' throws IndexOutOfRangeException, and Nothing throws NullReferenceException.
    ''' </summary>
    Public Function piglia_continente(testone As String) As String         'grabba nella tabella il continente di provenienza del ip
        Dim strsplit As String = testone            'strsplit Raccoglie la cosa da splittare                        
        Dim strarray() As String = strsplit.Split(">")      'splitta la stringa in segmenti
        Dim cell As String = strarray(23)       'schiaffa il continente in un var temporanea 
        ' Replace drops every "</td" in the segment, not only the one that closes the cell.
        Dim continent As String = cell.Replace("</td", "") 'toglie i caratteri in eccesso
        Return continent        'restituisce tutto cio che lha chiamata con il continente corretto
    End Function

    Public Function piglia_stato(testone As String) As String           'grabba nella tabella lo stato di provenienza del ip
        Dim strsplit As String = testone
        Dim strarray() As String = strsplit.Split(">")                      'split della stringa in segmenti
        Dim cell As String = strarray(29)             'schiaffa lo stato in una variabile temporanea
        Dim cleaned As String = cell.Replace("</td", "")           'toglie i caratteri in eccesso
        ' Markup after the first '<' inside the cell is discarded before the non-breaking space
        ' entities are removed.
        Dim strarray2() As String = cleaned.Split("<")            'split della stringa e relativo cleanup del testo
        Dim name As String = strarray2(0).Replace("&nbsp;&nbsp;", "")
        ' Segment 30 is appended, and the following Replace cleans both pieces. For example,
        ' "Italy&nbsp;&nbsp;<span" plus " (IT)</td" gives "Italy (IT)".
        Dim joined As String = name + strarray(30)                                    'Re caricamento carret sullo stato con il pezzo che segue                       
        Dim country As String = joined.Replace("</td", "")             'clean up dello stato
        Return country        'rivermo lo stato
    End Function

    Public Function piglia_city(testone As String) As String                'ricerca della citta del ip
        Dim strsplit As String = testone
        Dim strarray() As String = strsplit.Split(">")
        Dim city As String = strarray(43).Replace("</td", "")
        Return city
    End Function
    Public Function piglia_isp(testone As String) As String                'ricerca del isp dell host 
        Dim strsplit As String = testone
        Dim strarray() As String = strsplit.Split(">")
        Dim isp As String = strarray(67).Replace("</td", "")
        Return isp
    End Function

    Public Function piglia_Organization(testone As String) As String                'ricerca della organizzazione dell host 
        Dim strsplit As String = testone
        Dim strarray() As String = strsplit.Split(">")
        Dim organization As String = strarray(73).Replace("</td", "")
        Return organization
    End Function

    Public Function piglia_state(testone As String) As String                       'ricerca dello strato continentale del ip
        Dim strsplit As String = testone
        Dim strarray() As String = strsplit.Split(">")
        Dim state As String = strarray(37).Replace("</td", "")
        Return state
    End Function
    Public Function piglia_iphost(testone As String) As String                      'ricerca dell host a cui appartiene il ip
        Dim strsplit As String = testone
        Dim strarray() As String = strsplit.Split(">")
        Dim host As String = strarray(13).Replace("</td", "")
        Return host
    End Function
    Public Function piglia_language(testone As String) As String                        'ricerca del idioma dello stato del ip
        Dim strsplit As String = testone            'accogliamo il sorgentedata come una stringa
        Dim strarray() As String = strsplit.Split(">")          'splitiamo il sorgente data a ogni incontro di > in un array
        ' Language is the only field trimmed here; the other values keep their whitespace.
        Dim language As String = strarray(107).Replace("</td", "").Trim()            'schianffiamo il contenuto della cella nella 107 posizzione del array in una variabile di appoggio
        Return language  'rivermo il testo gia ripulito 
    End Function

    Public Function piglia_currency(testone As String) As String                    'Rcurciamo la moneta dello stato collegato al ip
        Dim strsplit As String = testone            'splittiamo il sorgente pagina tutto in una stringa
        Dim strarray() As String = strsplit.Split(">")              'e poi in un array usando il carattere > 
        Dim cell As String = strarray(113).Replace("</td", "")               'schianffiamo la 113 posizzione dllarray del sorgente pagina nella variabile temporanea
        ' Keeping the part before the first '(' turns "Euro (EUR)</td" into "Euro " with its
        ' trailing space. Text without '(' comes back unchanged.
        Dim strarray2() As String = cell.Split("(")          'splitiamo nuovamente ma qui nel caso in cui c e piu di uan moneta 
        Dim currency As String = strarray2(0)
        Return currency
    End Function
    Public Function piglia_IDD(testone As String) As String                 'ricerchiamo il prefisso internazionaledello stato collegato
        Dim strsplit As String = testone
        Dim strarray() As String = strsplit.Split(">")          'split della pagina per catturare la cell 
        Dim IDD As String = strarray(119).Replace("</td", "")       'sostituisco la cell al prefisso internazionale
        Return IDD
    End Function

    Public Function piglia_TZ(testone As String) As String              'grabba la time zone dello stato del ip
        Dim strsplit As String = testone            'definisco la string della tabella pagina web
        Dim strarray() As String = strsplit.Split(">")      'tabella divisa in array per le cell
        Dim timeZone As String = strarray(79).Replace("</td", "")          'la tabella lascia dei resti nell ultimo carattere
        Return timeZone            'restituisce le info di grab time zone
    End Function

End Module
