Module Areaemetro
    ''' <summary>
    ''' Every function here splits the page at each '&gt;' and takes one segment by a fixed index. A
    ''' segment such as "Europe&lt;/td" holds a cell's text followed by the start of its closing
    ''' tag. The indexes count '&gt;' characters rather than table rows, so any tag added or removed
    ''' earlier in the page shifts them. A page with too few segments throws
    ''' IndexOutOfRangeException, and Nothing throws NullReferenceException.
    ''' </summary>
    Public Function grabba_continente(testone As String) As String         'grabba nella tabella il continente di provenienza del ip
        Dim strsplit As String = testone            'strsplit Raccoglie la cosa da splittare                        
        Dim strarray() As String = strsplit.Split(">")      'splitta la stringa in segmenti
        Dim cell As String = strarray(23)       'schiaffa il continente in un var temporanea 
        ' Replace drops every "</td" in the segment, not only the trailing one.
        Dim continent As String = cell.Replace("</td", "") 'toglie i caratteri in eccesso
        Return continent        'restituisce tutto cio che lha chiamata con il continente corretto
    End Function

    Public Function grabba_stato(testone As String) As String           'grabba nella tabella lo stato di provenienza del ip
        Dim strsplit As String = testone
        Dim strarray() As String = strsplit.Split(">")                      'split della stringa in segmenti
        Dim cell As String = strarray(29)             'schiaffa lo stato in una variabile temporanea
        Dim cleaned As String = cell.Replace("</td", "")           'toglie i caratteri in eccesso
        ' Markup after the first '<' inside the cell is dropped, and then the pair of non-breaking
        ' space entities is stripped.
        Dim strarray2() As String = cleaned.Split("<")            'split della stringa e relativo cleanup del testo
        Dim name As String = strarray2(0).Replace("&nbsp;&nbsp;", "")
        ' The next segment is appended, and the Replace below cleans both parts together. For
        ' example, "Italy&nbsp;&nbsp;<span" plus " (IT)</td" gives "Italy (IT)".
        Dim joined As String = name + strarray(30)                                    'Re caricamento carret sullo stato con il pezzo che segue                       
        Dim country As String = joined.Replace("</td", "")             'clean up dello stato
        Return country        'rivermo lo stato
    End Function

    Public Function grabba_city(testone As String) As String                'ricerca della citta del ip
        Dim strsplit As String = testone
        Dim strarray() As String = strsplit.Split(">")
        Dim city As String = strarray(43).Replace("</td", "")
        Return city
    End Function
    Public Function grabba_isp(testone As String) As String                'ricerca del isp dell host
        Dim strsplit As String = testone
        Dim strarray() As String = strsplit.Split(">")
        Dim isp As String = strarray(63).Replace("</td", "")
        Return isp
    End Function
    Public Function grabba_Organization(testone As String) As String                'ricerca della organizzazione dell host 
        Dim strsplit As String = testone
        Dim strarray() As String = strsplit.Split(">")
        Dim organization As String = strarray(69).Replace("</td", "")
        Return organization
    End Function

    Public Function grabba_state(testone As String) As String                       'ricerca dello strato continentale del ip
        Dim strsplit As String = testone
        Dim strarray() As String = strsplit.Split(">")
        Dim state As String = strarray(37).Replace("</td", "")
        Return state
    End Function
    Public Function grabba_iphost(testone As String) As String                      'ricerca dell host a cui appartiene il ip
        Dim strsplit As String = testone
        Dim strarray() As String = strsplit.Split(">")
        Dim host As String = strarray(13).Replace("</td", "")
        Return host
    End Function
    Public Function grabba_language(testone As String) As String                        'ricerca del idioma dello stato del ip
        Dim strsplit As String = testone            'accogliamo il sorgentedata come una stringa
        Dim strarray() As String = strsplit.Split(">")          'splitiamo il sorgente data a ogni incontro di > in un array
        ' Language is the only field that is trimmed; the others keep any surrounding whitespace.
        Dim language As String = strarray(103).Replace("</td", "").Trim()            'schianffiamo il contenuto della cella nella 103 posizzione del array in una variabile di appoggio
        Return language  'rivermo il testo gia ripulito 
    End Function

    Public Function grabba_currency(testone As String) As String                    'Rcurciamo la moneta dello stato collegato al ip
        Dim strsplit As String = testone            'splittiamo il sorgente pagina tutto in una stringa
        Dim strarray() As String = strsplit.Split(">")              'e poi in un array usando il carattere > 
        Dim cell As String = strarray(109).Replace("</td", "")               'schianffiamo la 109 posizzione dllarray del sorgente pagina nella variabile temporanea
        ' Only the text before the first '(' is kept, so "Euro (EUR)</td" becomes "Euro " with its
        ' trailing space. A value with no '(' is returned whole.
        Dim strarray2() As String = cell.Split("(")          'splitiamo nuovamente ma qui nel caso in cui c e piu di uan moneta 
        Dim currency As String = strarray2(0)
        Return currency
    End Function
    Public Function grabba_IDD(testone As String) As String                 'ricerchiamo il prefisso internazionaledello stato collegato
        Dim strsplit As String = testone
        Dim strarray() As String = strsplit.Split(">")          'split della pagina per catturare la cell 
        Dim IDD As String = strarray(115).Replace("</td", "")       'sostituisco la cell al prefisso internazionale
        Return IDD
    End Function

    Public Function grabba_TZ(testone As String) As String              'grabba la time zone dello stato del ip
        Dim strsplit As String = testone            'definisco la string della tabella pagina web
        Dim strarray() As String = strsplit.Split(">")      'tabella divisa in array per le cell
        Dim timeZone As String = strarray(75).Replace("</td", "")          'la tabella lascia dei resti nell ultimo carattere
        Return timeZone            'restituisce le info di grab time zone
    End Function

End Module
