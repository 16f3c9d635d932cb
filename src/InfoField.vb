''' <summary>
''' Describes one field of a text record and turns its raw text into a value passed to the DB
''' helpers (fStr, fDate, fDateCmp, fNum). There are three entry points. OttieniValoreDB cuts a
''' fixed-width slice out of the record, OttieniValorePosizionaleDB picks one element out of a
''' delimited record, and FormattaValoreDB takes a value that is already isolated. After that, each
''' switches on TipoDato. Date types are rearranged into dd/mm/yyyy text, and implied-decimal
''' numeric types get a dot inserted before the last one, two or three digits. The constructor sets
''' every setting, and all properties stay publicly writable. A type that a method's Select does not
''' list falls to Case Else and throws NotImplementedException, and the set of listed types differs
''' between the three methods.
''' </summary>
Public Class InfoField

    Public Property Nome As String
    Public Property NomeDatabase As String
    ''' <summary>
    ''' Number of characters taken by OttieniValoreDB; the other two methods never read it.
    ''' </summary>
    Public Property Lunghezza As Integer
    ''' <summary>
    ''' In OttieniValoreDB this is a zero-based character index into the record. In
    ''' OttieniValorePosizionaleDB it is the zero-based index of the first element after splitting.
    ''' </summary>
    Public Property InizioCampo As Integer
    Public Property RimuoviZeroIniziali As Boolean
    ''' <summary>
    ''' Only OttieniValorePosizionaleDB consults this; OttieniValoreDB always trims the slice.
    ''' </summary>
    Public Property EseguiTrim As Boolean
    ''' <summary>
    ''' The date members differ only in where the day, month and year digits sit. The Numerico
    ''' members with a D suffix treat the last one, two or three digits as decimals.
    ''' </summary>
    Public Enum Tipo
        Numerico
        Alfanumerico
        AlfanumericoRimuoviZeroSpazioFinale
        AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri
        Data
        DataGGMMAAAA
        DataGGMMAA
        NumericoIIIIIIIDD
        NumericoIIIIIIIDDD
        NumericoIIIIIIID
        DataAAMMGG
        DataAAAAMMGG
    End Enum
    Public Property TipoDato As Tipo
    ''' <summary>
    ''' Exact matches against these strings are turned into an empty value, but only in
    ''' OttieniValorePosizionaleDB.
    ''' </summary>
    Public Property VuotoSeValori As String()
    Public Property InizioCampiRipetuti As Boolean
    ''' <summary>
    ''' The constructor stores the repetition settings, but OttieniValorePosizionaleDB takes its
    ''' repetition index and field count as arguments instead.
    ''' </summary>
    Public Property NumeroCampiRipetuti As Integer
    Public Property NumeroRipetizioni As Integer
    ''' <summary>
    ''' Read as consecutive pairs: element i is searched for and replaced by element i+1. The pairs
    ''' are applied in order, so a later pair sees the output of an earlier one.
    ''' </summary>
    Public Property SostituisciCoppie As String()
    ''' <summary>
    ''' When True, the offset argument of OttieniValoreDB is discarded. The constructor defaults it
    ''' to True, so offsets only apply when a caller passes False.
    ''' </summary>
    Public Property IgnoraOffset As Boolean

    ''' <summary>
    ''' Fixed-width extraction: slices the record, trims it, then converts the slice according to
    ''' TipoDato.
    ''' </summary>
    Public Function OttieniValoreDB(str As String, Optional confronto As Boolean = False, Optional offset As Integer = 0) As String

        If IgnoraOffset = True Then
            offset = 0
        End If

        ' With InizioCampo 10, Lunghezza 5 and offset 3, characters 13 to 17 are taken. A record
        ' shorter than that makes Substring throw ArgumentOutOfRangeException.
        Dim txt As String = str.Substring(offset + InizioCampo, Lunghezza)
        txt = txt.Trim

        Select Case TipoDato
            Case Tipo.Alfanumerico, Tipo.AlfanumericoRimuoviZeroSpazioFinale, Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri
                If RimuoviZeroIniziali Then
                    txt = Fn.RimuoviZeroIniziale(txt)
                End If
                If TipoDato = InfoField.Tipo.AlfanumericoRimuoviZeroSpazioFinale Then
                    txt = Fn.RimuoviZeroSpazioFinale(txt)
                End If
                If TipoDato = InfoField.Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri Then
                    ' A single Replace pass halves a run of spaces but may not finish it. Four
                    ' spaces become two after one pass and one after the next, hence the loop.
                    Do While txt.Contains("  ")
                        txt = txt.Replace("  ", " ")
                    Loop
                End If
                Return DB.fStr(txt)
            Case Tipo.Data
                Return DB.fDate(txt)
            Case Tipo.DataAAMMGG
                ' An all-zero date stands for no date and continues as empty text. The
                ' DataGGMMAAAA and DataGGMMAA branches do the same with their own lengths.
                If txt = "000000" Then
                    txt = ""
                End If
                If txt <> "" Then
                    ' Year first: "240315" becomes "15/03/2024". The century is always fixed at
                    ' 20.
                    Dim mm As String = txt.Substring(2, 2)
                    Dim gg As String = txt.Substring(4, 2)
                    Dim aaaa As String = "20" & txt.Substring(0, 2)
                    txt = gg + "/" + mm + "/" + aaaa
                End If
                ' confronto chooses DB.fDateCmp over DB.fDate for the same dd/mm/yyyy text.
                If confronto = True Then
                    Return DB.fDateCmp(txt)
                Else
                    Return DB.fDate(txt)
                End If
            Case Tipo.DataGGMMAAAA
                If txt = "00000000" Then
                    txt = ""
                End If
                If txt <> "" Then
                    Dim gg As String = txt.Substring(0, 2)
                    Dim mm As String = txt.Substring(2, 2)
                    Dim aaaa As String = txt.Substring(4, 4)

                    ' A zero day or month is forced to 01, so "00052024" becomes "01/05/2024". The
                    ' year is taken as it is.
                    If gg = "00" Then gg = "01"
                    If mm = "00" Then mm = "01"

                    txt = gg + "/" + mm + "/" + aaaa
                End If
                If confronto = True Then
                    Return DB.fDateCmp(txt)
                Else
                    Return DB.fDate(txt)
                End If
            Case Tipo.DataGGMMAA
                If txt = "000000" Then
                    txt = ""
                End If
                If txt <> "" Then
                    Dim gg As String = txt.Substring(0, 2)
                    Dim mm As String = txt.Substring(2, 2)
                    ' "150324" becomes "15/03/2024", using the same fixed 20 century as
                    ' DataAAMMGG.
                    Dim aa As String = "20" & txt.Substring(4, 2)

                    If gg = "00" Then gg = "01"
                    If mm = "00" Then mm = "01"

                    txt = gg + "/" + mm + "/" + aa
                End If
                If confronto = True Then
                    Return DB.fDateCmp(txt)
                Else
                    Return DB.fDate(txt)
                End If
            Case Tipo.Numerico
                If RimuoviZeroIniziali Then
                    txt = Fn.RimuoviZeroIniziale(txt)
                End If
                ' Text that Fn.IsLong rejects is blanked before DB.fNum sees it. The comma
                ' replacement afterwards only acts on text that passed that check.
                If Not Fn.IsLong(txt) And txt <> "" Then
                    txt = ""
                End If
                txt = txt.Replace(",", ".")
                Return DB.fNum(txt)
            Case Tipo.NumericoIIIIIIID
                If RimuoviZeroIniziali Then
                    txt = Fn.RimuoviZeroIniziale(txt)
                End If
                ' The last digit becomes the decimal, so "1234" becomes "123.4". There is no
                ' padding in this method, so "5" gives ".5".
                If txt <> "" Then txt = txt.Substring(0, txt.Length - 1) + "." + txt.Substring(txt.Length - 1, 1)
                Return DB.fNum(txt)
            Case Tipo.NumericoIIIIIIIDD
                If RimuoviZeroIniziali And txt <> "" Then
                    txt = Fn.RimuoviZeroIniziale(txt)
                    ' Blank text stays empty; any other text is at least three characters long
                    ' here. "5" gives "005" and then "0.05", and "000" gives "0.00".
                    txt = txt.PadLeft(3, "0"c)
                End If
                If txt <> "" Then txt = txt.Substring(0, txt.Length - 2) + "." + txt.Substring(txt.Length - 2, 2)
                Return DB.fNum(txt)
            Case Tipo.NumericoIIIIIIIDDD
                If RimuoviZeroIniziali Then
                    txt = Fn.RimuoviZeroIniziale(txt)
                End If
                ' The last three digits become decimals, so "12345" gives "12.345" and "42" gives
                ' "0042" and then "0.042".
                If txt <> "" Then txt = txt.PadLeft(4, "0"c)
                If txt <> "" Then txt = txt.Substring(0, txt.Length - 3) + "." + txt.Substring(txt.Length - 3, 3)
                Return DB.fNum(txt)
            Case Else
                Throw New NotImplementedException
        End Select
    End Function
    ''' <summary>
    ''' Applies the same TipoDato conversions to a value the caller has already isolated. Nothing is
    ''' sliced or trimmed first, so surrounding spaces reach the checks unchanged.
    ''' </summary>
    Public Function FormattaValoreDB(valore As String, Optional confronto As Boolean = False, Optional carPrefisso As String = "", Optional carPostFisso As String = "") As String


        Select Case TipoDato
            Case Tipo.Alfanumerico, Tipo.AlfanumericoRimuoviZeroSpazioFinale, Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri
                If RimuoviZeroIniziali Then
                    valore = Fn.RimuoviZeroIniziale(valore)
                End If
                If TipoDato = InfoField.Tipo.AlfanumericoRimuoviZeroSpazioFinale Then
                    valore = Fn.RimuoviZeroSpazioFinale(valore)
                End If
                If TipoDato = InfoField.Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri Then
                    Do While valore.Contains("  ")
                        valore = valore.Replace("  ", " ")
                    Loop
                End If
                Return DB.fStr(valore)
            Case Tipo.Data
                ' Dots become slashes and anything past ten characters is dropped. For example,
                ' "15.03.2024 10:00" becomes "15/03/2024".
                valore = valore.Replace(".", "/")
                If valore.Length > 10 Then
                    valore = valore.Substring(0, 10)
                End If
                Return DB.fDate(valore)
            Case Tipo.DataAAMMGG
                If valore = "000000" Then
                    valore = ""
                End If
                If valore <> "" Then
                    Dim mm As String = valore.Substring(2, 2)
                    Dim gg As String = valore.Substring(4, 2)
                    Dim aaaa As String = "20" & valore.Substring(0, 2)
                    valore = gg + "/" + mm + "/" + aaaa
                End If
                If confronto = True Then
                    Return DB.fDateCmp(valore)
                Else
                    Return DB.fDate(valore)
                End If
            Case Tipo.DataAAAAMMGG
                ' Year first with four digits: "20240315" becomes "15/03/2024". Unlike
                ' DataGGMMAAAA, a 00 day or month is not replaced here.
                If valore = "00000000" Then
                    valore = ""
                End If
                If valore <> "" Then
                    Dim mm As String = valore.Substring(4, 2)
                    Dim gg As String = valore.Substring(6, 2)
                    Dim aaaa As String = valore.Substring(0, 4)
                    valore = gg + "/" + mm + "/" + aaaa
                End If
                If confronto = True Then
                    Return DB.fDateCmp(valore)
                Else
                    Return DB.fDate(valore)
                End If
            Case Tipo.DataGGMMAAAA
                If valore = "00000000" Then
                    valore = ""
                End If
                If valore <> "" Then
                    Dim gg As String = valore.Substring(0, 2)
                    Dim mm As String = valore.Substring(2, 2)
                    Dim aaaa As String = valore.Substring(4, 4)

                    If gg = "00" Then gg = "01"
                    If mm = "00" Then mm = "01"

                    valore = gg + "/" + mm + "/" + aaaa
                End If
                If confronto = True Then
                    Return DB.fDateCmp(valore)
                Else
                    Return DB.fDate(valore)
                End If
            Case Tipo.Numerico
                If RimuoviZeroIniziali Then
                    ' The value is trimmed only on this path. With RimuoviZeroIniziali False,
                    ' spaces around the number reach Fn.IsLong as they are.
                    valore = Fn.RimuoviZeroIniziale(valore).Trim
                End If
                If Not Fn.IsLong(valore) And valore <> "" Then
                    valore = ""
                End If
                valore = valore.Replace(",", ".")
                Return DB.fNum(valore)
            Case Tipo.NumericoIIIIIIID
                ' Leading zeros are removed here whatever RimuoviZeroIniziali says. With no
                ' padding, "7" becomes ".7".
                valore = Fn.RimuoviZeroIniziale(valore)
                If valore <> "" Then valore = valore.Substring(0, valore.Length - 1) + "." + valore.Substring(valore.Length - 1, 1)
                Return DB.fNum(valore)
            Case Tipo.NumericoIIIIIIIDD
                If RimuoviZeroIniziali Then
                    valore = Fn.RimuoviZeroIniziale(valore)
                End If
                ' "5" becomes "005" and then "0.05".
                If valore <> "" Then valore = valore.PadLeft(3, "0"c)
                If valore <> "" Then valore = valore.Substring(0, valore.Length - 2) + "." + valore.Substring(valore.Length - 2, 2)
                Return DB.fNum(valore)
            Case Else
                Throw New NotImplementedException()
        End Select
    End Function
    ''' <summary>
    ''' Positional extraction: splits the record, selects one element, applies the blanking and
    ''' replacement settings, then converts by TipoDato. Repeated groups are reached by advancing
    ''' numeroCampi elements per repetition.
    ''' </summary>
    Public Function OttieniValorePosizionaleDB(str As String, Optional confronto As Boolean = False, Optional separatore As String = "|", Optional numeroRipetizione As Integer = 0, Optional numeroCampi As Integer = 1, Optional ByRef terminatiCampi As Boolean = False) As String
        ' CChar keeps only the first character of separatore, so a longer separator splits on its
        ' first character alone.
        Dim array As String() = str.Split(CChar(separatore))
        ' With InizioCampo 2, numeroCampi 3 and numeroRipetizione 1, element 5 is read. Repetition
        ' 0 reads InizioCampo itself.
        Dim intCampoAttivo As Integer = InizioCampo + (numeroCampi * numeroRipetizione)
        Dim txt As String
        ' Running past the last element gives an empty value and sets terminatiCampi, through
        ' ByRef, so a caller looping over repetitions can stop. A found element leaves the
        ' caller's flag as it was.
        If array.Length <= intCampoAttivo Then
            txt = ""
            terminatiCampi = True
        Else
            'Ottengo il valore
            txt = array(intCampoAttivo)
            If EseguiTrim Then
                txt = txt.Trim
            End If
        End If

        'Verifico se il valore è ripulito
        If VuotoSeValori IsNot Nothing Then
            ' Matching happens after the optional trim, so " 0 " only matches "0" when EseguiTrim
            ' is on.
            For Each pulisci As String In VuotoSeValori
                If pulisci = txt Then
                    txt = ""
                    Exit For
                End If
            Next
        End If

        'Sostituisco le coppie
        If SostituisciCoppie IsNot Nothing Then
            ' Blanking runs before the replacements, so a value emptied above can only change if a
            ' pair searches for something inside the empty string.
            For i As Integer = 0 To SostituisciCoppie.Length - 1 Step 2
                txt = txt.Replace(SostituisciCoppie(i), SostituisciCoppie(i + 1))
            Next
        End If

        Select Case TipoDato
            Case Tipo.Alfanumerico, Tipo.AlfanumericoRimuoviZeroSpazioFinale, Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri
                If RimuoviZeroIniziali Then
                    txt = Fn.RimuoviZeroIniziale(txt)
                End If
                If TipoDato = InfoField.Tipo.AlfanumericoRimuoviZeroSpazioFinale Then
                    txt = Fn.RimuoviZeroSpazioFinale(txt)
                End If
                If TipoDato = InfoField.Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri Then
                    Do While txt.Contains("  ")
                        txt = txt.Replace("  ", " ")
                    Loop
                End If
                Return DB.fStr(txt)
            Case Tipo.Data
                Return DB.fDate(txt)
            Case Tipo.DataAAMMGG
                If txt = "000000" Then
                    txt = ""
                End If
                If txt <> "" Then
                    Dim mm As String = txt.Substring(2, 2)
                    Dim gg As String = txt.Substring(4, 2)
                    Dim aaaa As String = "20" & txt.Substring(0, 2)
                    txt = gg + "/" + mm + "/" + aaaa
                End If
                If confronto = True Then
                    Return DB.fDateCmp(txt)
                Else
                    Return DB.fDate(txt)
                End If
            Case Tipo.DataGGMMAAAA
                If txt = "00000000" Then
                    txt = ""
                End If
                If txt <> "" Then
                    Dim gg As String = txt.Substring(0, 2)
                    Dim mm As String = txt.Substring(2, 2)
                    Dim aaaa As String = txt.Substring(4, 4)

                    If gg = "00" Then gg = "01"
                    If mm = "00" Then mm = "01"

                    txt = gg + "/" + mm + "/" + aaaa
                End If
                If confronto = True Then
                    Return DB.fDateCmp(txt)
                Else
                    Return DB.fDate(txt)
                End If
            Case Tipo.Numerico
                If RimuoviZeroIniziali Then
                    ' Trim is applied again here because removing leading zeros may expose spaces.
                    txt = Fn.RimuoviZeroIniziale(txt).Trim
                End If
                ' Unlike the other two methods, commas become dots before validation. Fn.isDouble
                ' then decides whether the text survives or is blanked.
                txt = txt.Replace(",", ".")
                If Not Fn.isDouble(txt) And txt <> "" Then
                    txt = ""
                End If
                Return DB.fNum(txt)
            Case Tipo.NumericoIIIIIIID
                ' Leading zeros are removed here whatever RimuoviZeroIniziali says.
                txt = Fn.RimuoviZeroIniziale(txt)
                If txt <> "" Then
                    ' A single digit is padded so that it has an integer part, so "5" becomes "05"
                    ' and then "0.5".
                    If txt.Length < 2 Then
                        txt = txt.PadLeft(2, "0"c)
                    End If
                    txt = txt.Substring(0, txt.Length - 1) + "." + txt.Substring(txt.Length - 1, 1)
                End If
                Return DB.fNum(txt)
            Case Tipo.NumericoIIIIIIIDD
                If RimuoviZeroIniziali Then
                    txt = Fn.RimuoviZeroIniziale(txt)
                End If
                If txt <> "" Then
                    ' "7" becomes "007" and then "0.07", and "123" becomes "1.23".
                    If txt.Length < 3 Then
                        txt = txt.PadLeft(3, "0"c)
                    End If
                    txt = txt.Substring(0, txt.Length - 2) + "." + txt.Substring(txt.Length - 2, 2)
                End If
                Return DB.fNum(txt)
            Case Tipo.NumericoIIIIIIIDDD
                If RimuoviZeroIniziali Then
                    txt = Fn.RimuoviZeroIniziale(txt)
                End If
                If txt <> "" Then
                    ' "42" becomes "0042" and then "0.042", and "12345" becomes "12.345".
                    If txt.Length < 4 Then
                        txt = txt.PadLeft(4, "0"c)
                    End If
                    txt = txt.Substring(0, txt.Length - 3) + "." + txt.Substring(txt.Length - 3, 3)
                End If
                Return DB.fNum(txt)
            Case Else
                Throw New NotImplementedException
        End Select
    End Function

    ''' <summary>
    ''' pValoriSeNulli fills VuotoSeValori. Leading-zero removal, trimming and IgnoraOffset all
    ''' default to True unless the caller says otherwise.
    ''' </summary>
    Public Sub New(pNome As String, pTipo As InfoField.Tipo, pInizioCampo As Integer, pLunghezza As Integer, Optional pRimuoviZeroIniziali As Boolean = True, Optional pValoriSeNulli As String() = Nothing, Optional EseguiTrim As Boolean = True, Optional pIniziCampiRipetuti As Boolean = False, Optional pNumeroCampiRipetuti As Integer = 1, Optional pNumeroRipetizioni As Integer = 1, Optional psostituisciCoppie As String() = Nothing, Optional pNomeDataBase As String = "", Optional pIgnoraOffset As Boolean = True)
        Me.Nome = pNome
        Me.TipoDato = pTipo
        InizioCampo = pInizioCampo
        Lunghezza = pLunghezza
        RimuoviZeroIniziali = pRimuoviZeroIniziali
        VuotoSeValori = pValoriSeNulli
        ' The EseguiTrim parameter has the same name as the property, so Me is needed to assign
        ' the property rather than the parameter.
        Me.EseguiTrim = EseguiTrim
        InizioCampiRipetuti = pIniziCampiRipetuti
        NumeroCampiRipetuti = pNumeroCampiRipetuti
        NumeroRipetizioni = pNumeroRipetizioni
        SostituisciCoppie = psostituisciCoppie
        NomeDatabase = pNomeDataBase
        IgnoraOffset = pIgnoraOffset
    End Sub

End Class
