Partial Friend Module modBeregninger

    ''' <summary>
    ''' Beregner IBAN ut fra et nasjonalt kontonummer (BBAN) og en landskode.
    ''' Returnerer 0 hvis lengden ikke stemmer for landet, eller hvis kontonummeret ikke kan regnes om til tall.
    ''' </summary>
    ''' <param name="BBAN">Nasjonalt kontonummer, mellomrom fjernes.</param>
    ''' <param name="LandKode_2Tegn">Landskoden med 2 tegn, f.eks. NO.</param>
    ''' <returns>Hele IBAN som tekst, eller 0.</returns>
    Public Function SjekkIBAN_BeregneIBAN(ByVal BBAN As String,
ByVal LandKode_2Tegn As String
) As Object
        Dim nMod97 As Integer
        Dim lBBAN As Integer = 0
        Dim BBANCheck As String
        Dim Resultat As String

        ' Fjerne mellomrom
        BBAN = BBAN.Replace(" ", "")
        ' The country code is compared in upper case, so "no" and "NO" give the same length.
        Select Case (LandKode_2Tegn.ToUpper())
            Case "AD" : lBBAN = 24
            Case "AE" : lBBAN = 23
            Case "AL" : lBBAN = 28
            Case "AO" : lBBAN = 25
            Case "AT" : lBBAN = 20
            Case "AZ" : lBBAN = 28
            Case "BA" : lBBAN = 20
            Case "BE" : lBBAN = 16
            Case "BF" : lBBAN = 27
            Case "BG" : lBBAN = 22
            Case "BH" : lBBAN = 22
            Case "BI" : lBBAN = 16
            Case "BJ" : lBBAN = 28
            Case "BR" : lBBAN = 29
            Case "CH" : lBBAN = 21
            Case "CI" : lBBAN = 28
            Case "CM" : lBBAN = 27
            Case "CR" : lBBAN = 21
            Case "CV" : lBBAN = 25
            Case "CY" : lBBAN = 28
            Case "CZ" : lBBAN = 24
            Case "DE" : lBBAN = 22
            Case "DK" : lBBAN = 18
            Case "DO" : lBBAN = 28
            Case "DZ" : lBBAN = 24
            Case "EE" : lBBAN = 20
            Case "ES" : lBBAN = 24
            Case "FI" : lBBAN = 18
            Case "FO" : lBBAN = 18
            Case "FR" : lBBAN = 27
            Case "GB" : lBBAN = 22
            Case "GE" : lBBAN = 22
            Case "GI" : lBBAN = 23
            Case "GL" : lBBAN = 18
            Case "GR" : lBBAN = 27
            Case "GT" : lBBAN = 28
            Case "HR" : lBBAN = 21
            Case "HU" : lBBAN = 28
            Case "IE" : lBBAN = 22
            Case "IL" : lBBAN = 23
            Case "IR" : lBBAN = 26
            Case "IS" : lBBAN = 26
            Case "IT" : lBBAN = 27
            Case "JO" : lBBAN = 30
            Case "KW" : lBBAN = 30
            Case "KZ" : lBBAN = 20
            Case "LB" : lBBAN = 28
            Case "LI" : lBBAN = 21
            Case "LT" : lBBAN = 20
            Case "LU" : lBBAN = 20
            Case "LV" : lBBAN = 21
            Case "MC" : lBBAN = 27
            Case "MD" : lBBAN = 24
            Case "ME" : lBBAN = 22
            Case "MG" : lBBAN = 27
            Case "MK" : lBBAN = 19
            Case "ML" : lBBAN = 28
            Case "MR" : lBBAN = 27
            Case "MT" : lBBAN = 31
            Case "MU" : lBBAN = 30
            Case "MZ" : lBBAN = 25
            Case "NL" : lBBAN = 18
            Case "NO" : lBBAN = 15
            Case "PK" : lBBAN = 24
            Case "PL" : lBBAN = 28
            Case "PS" : lBBAN = 29
            Case "PT" : lBBAN = 25
            Case "QA" : lBBAN = 29
            Case "RO" : lBBAN = 24
            Case "RS" : lBBAN = 22
            Case "SA" : lBBAN = 24
            Case "SE" : lBBAN = 24
            Case "SI" : lBBAN = 19
            Case "SK" : lBBAN = 24
            Case "SM" : lBBAN = 27
            Case "SN" : lBBAN = 28
            Case "TL" : lBBAN = 23
            Case "TN" : lBBAN = 24
            Case "TR" : lBBAN = 26
            Case "UA" : lBBAN = 28
            Case "VG" : lBBAN = 24
            Case "XK" : lBBAN = 20

        End Select
        ' lBBAN is the full IBAN length, which is the BBAN plus 2 letters of country code and 2
        ' check digits. For example, NO expects 15, so an 11-character BBAN. An unlisted country
        ' code leaves lBBAN at 0 and is rejected.
        If (lBBAN = 0) Or ((BBAN.Length + 4) <> lBBAN) Then
            ' The failure value is the Integer 0, not a string, so callers of this Object function
            ' get two different types back.
            Return 0
        End If
        ' lBBAN inneholder lengden på hele IBAN. NO=15
        ' 
        ' Legg landskoden med "00" bak BBAN.

        BBANCheck = (BBAN.ToLower & LandKode_2Tegn.ToLower & "00")
        ' Erstatte bokstavene, dvs abcd.... med verdiene 10, 11, 12, 13...
        ' NO=2324, a=10 og oppover.
        BBANCheck = BBANCheck.Replace("a", "10") _
                .Replace("b", "11") _
                .Replace("c", "12") _
                .Replace("d", "13") _
                .Replace("e", "14") _
                .Replace("f", "15")
        ' The replacements are chained in alphabet order, on the lower-cased BBAN and country code.
        BBANCheck = BBANCheck.Replace("g", "16") _
                .Replace("h", "17") _
                .Replace("i", "18") _
                .Replace("j", "19") _
                .Replace("k", "20") _
                .Replace("l", "21")
        BBANCheck = BBANCheck.Replace("m", "22") _
                .Replace("n", "23") _
                .Replace("o", "24") _
                .Replace("p", "25") _
                .Replace("q", "26") _
                .Replace("r", "27")
        BBANCheck = BBANCheck.Replace("s", "28") _
                .Replace("t", "29") _
                .Replace("u", "30") _
                .Replace("v", "31") _
                .Replace("w", "32") _
                .Replace("x", "33")
        BBANCheck = BBANCheck.Replace("y", "34") _
                .Replace("z", "35") _
                .Replace(" ", "")
        ' at this point, BBANCheck (which is a dummy to carry the value) contains a string, that contains digits.

        If Not IsNumeric(BBANCheck) Then Return 0

        ' Kontrollsiffer: 98 - (BBANCheck Mod 97), regnet siffer for siffer så lange tall ikke mister presisjon.
        Dim nRest As Integer = 0
        For Each cSiffer As Char In BBANCheck
            If cSiffer >= "0"c AndAlso cSiffer <= "9"c Then
                ' The remainder is updated one digit at a time, so it stays below 97 and nRest *
                ' 10 + 9 is at most 969, which fits an Integer. The whole digit string would
                ' overflow it. Characters other than 0-9 are skipped.
                nRest = (nRest * 10 + (AscW(cSiffer) - AscW("0"c))) Mod 97
            End If
        Next
        ' nRest is always 0 to 96, so the check value is 2 to 98. For example, a remainder of 93
        ' gives 5.
        nMod97 = 98 - nRest
        Resultat = ""

        ' A single-digit check value is padded to two characters, so 5 becomes "05" and the result
        ' keeps its fixed length.
        If nMod97 < 10 Then
            Resultat = LandKode_2Tegn.ToUpper & "0" & CStr(nMod97) & BBAN

        ElseIf nMod97 > 99 Then
            Return 0

        Else
            ' Here the value is 10 to 98 and always has two digits.
            Resultat = LandKode_2Tegn.ToUpper & nMod97 & BBAN
        End If

        ' Som en standard, send hele IBAN nå.
        Return Resultat

    End Function

    ''' <summary>
    ''' Fjerner skilletegnene som SjekkIBAN godtar, og gir IBAN med store bokstaver.
    ''' </summary>
    ''' <param name="strIBAN">IBAN slik den er skrevet inn.</param>
    ''' <returns>String IBAN uten skilletegn - NO9386011117947</returns>
    Private Function RensIBAN(ByVal strIBAN As String) As String
        Return strIBAN.Replace(" ", "").Replace("/", "").Replace(":", "").Replace("\", "").Replace("+", "").Replace("-", "").Replace("*", "").Replace(".", "").ToUpper
    End Function

    ''' <summary>
    ''' Formaterer IBAN til utskriftsform: store bokstaver i grupper på fire tegn.
    ''' </summary>
    ''' <param name="strIBAN">IBAN slik den er skrevet inn. Skilletegnene som SjekkIBAN godtar fjernes.</param>
    ''' <returns>String IBAN - NO93 8601 1117 947</returns>
    Public Function FormaterIBAN(ByVal strIBAN As String) As String
        Dim strRensetIBAN As String = RensIBAN(strIBAN)
        Dim i As Integer

        ' Mellomrom settes inn bakfra, så posisjonene foran ikke flytter seg.
        For i = ((strRensetIBAN.Length - 1) \ 4) * 4 To 4 Step -4
            strRensetIBAN = strRensetIBAN.Insert(i, " ")
        Next
        Return strRensetIBAN
    End Function

    ''' <summary>
    ''' Henter det norske navnet på landet som landskoden foran i IBAN tilhører.
    ''' </summary>
    ''' <param name="strIBAN">IBAN slik den er skrevet inn. Skilletegnene som SjekkIBAN godtar fjernes.</param>
    ''' <param name="bMedLandKode">True legger landskoden til bak navnet, f.eks. Norge (NO).</param>
    ''' <returns>Landets navn, eller landskoden selv hvis landet ikke er i tabellen.</returns>
    Public Function SjekkIBAN_LandNavn(ByVal strIBAN As String, ByVal bMedLandKode As Boolean) As String
        Dim strLandKode As String = Mid(RensIBAN(strIBAN), 1, 2)
        Dim strLandNavn As String

        Select Case (strLandKode)
            Case "AD" : strLandNavn = "Andorra"
            Case "AE" : strLandNavn = "De forente arabiske emirater"
            Case "AL" : strLandNavn = "Albania"
            Case "AO" : strLandNavn = "Angola"
            Case "AT" : strLandNavn = "Østerrike"
            Case "AZ" : strLandNavn = "Aserbajdsjan"
            Case "BA" : strLandNavn = "Bosnia-Hercegovina"
            Case "BE" : strLandNavn = "Belgia"
            Case "BF" : strLandNavn = "Burkina Faso"
            Case "BG" : strLandNavn = "Bulgaria"
            Case "BH" : strLandNavn = "Bahrain"
            Case "BI" : strLandNavn = "Burundi"
            Case "BJ" : strLandNavn = "Benin"
            Case "BR" : strLandNavn = "Brasil"
            Case "CH" : strLandNavn = "Sveits"
            Case "CI" : strLandNavn = "Elfenbenskysten"
            Case "CM" : strLandNavn = "Kamerun"
            Case "CR" : strLandNavn = "Costa Rica"
            Case "CV" : strLandNavn = "Kapp Verde"
            Case "CY" : strLandNavn = "Kypros"
            Case "CZ" : strLandNavn = "Tsjekkia"
            Case "DE" : strLandNavn = "Tyskland"
            Case "DK" : strLandNavn = "Danmark"
            Case "DO" : strLandNavn = "Den dominikanske republikk"
            Case "DZ" : strLandNavn = "Algerie"
            Case "EE" : strLandNavn = "Estland"
            Case "ES" : strLandNavn = "Spania"
            Case "FI" : strLandNavn = "Finland"
            Case "FO" : strLandNavn = "Færøyene"
            Case "FR" : strLandNavn = "Frankrike"
            Case "GB" : strLandNavn = "Storbritannia"
            Case "GE" : strLandNavn = "Georgia"
            Case "GI" : strLandNavn = "Gibraltar"
            Case "GL" : strLandNavn = "Grønland"
            Case "GR" : strLandNavn = "Hellas"
            Case "GT" : strLandNavn = "Guatemala"
            Case "HR" : strLandNavn = "Kroatia"
            Case "HU" : strLandNavn = "Ungarn"
            Case "IE" : strLandNavn = "Irland"
            Case "IL" : strLandNavn = "Israel"
            Case "IR" : strLandNavn = "Iran"
            Case "IS" : strLandNavn = "Island"
            Case "IT" : strLandNavn = "Italia"
            Case "JO" : strLandNavn = "Jordan"
            Case "KW" : strLandNavn = "Kuwait"
            Case "KZ" : strLandNavn = "Kasakhstan"
            Case "LB" : strLandNavn = "Libanon"
            Case "LI" : strLandNavn = "Liechtenstein"
            Case "LT" : strLandNavn = "Litauen"
            Case "LU" : strLandNavn = "Luxembourg"
            Case "LV" : strLandNavn = "Latvia"
            Case "MC" : strLandNavn = "Monaco"
            Case "MD" : strLandNavn = "Moldova"
            Case "ME" : strLandNavn = "Montenegro"
            Case "MG" : strLandNavn = "Madagaskar"
            Case "MK" : strLandNavn = "Nord-Makedonia"
            Case "ML" : strLandNavn = "Mali"
            Case "MR" : strLandNavn = "Mauritania"
            Case "MT" : strLandNavn = "Malta"
            Case "MU" : strLandNavn = "Mauritius"
            Case "MZ" : strLandNavn = "Mosambik"
            Case "NL" : strLandNavn = "Nederland"
            Case "NO" : strLandNavn = "Norge"
            Case "PK" : strLandNavn = "Pakistan"
            Case "PL" : strLandNavn = "Polen"
            Case "PS" : strLandNavn = "Palestina"
            Case "PT" : strLandNavn = "Portugal"
            Case "QA" : strLandNavn = "Qatar"
            Case "RO" : strLandNavn = "Romania"
            Case "RS" : strLandNavn = "Serbia"
            Case "SA" : strLandNavn = "Saudi-Arabia"
            Case "SE" : strLandNavn = "Sverige"
            Case "SI" : strLandNavn = "Slovenia"
            Case "SK" : strLandNavn = "Slovakia"
            Case "SM" : strLandNavn = "San Marino"
            Case "SN" : strLandNavn = "Senegal"
            Case "TL" : strLandNavn = "Øst-Timor"
            Case "TN" : strLandNavn = "Tunisia"
            Case "TR" : strLandNavn = "Tyrkia"
            Case "UA" : strLandNavn = "Ukraina"
            Case "VG" : strLandNavn = "De britiske jomfruøyer"
            Case "XK" : strLandNavn = "Kosovo"
            Case Else : Return strLandKode
        End Select

        If bMedLandKode Then
            strLandNavn = strLandNavn & " (" & strLandKode & ")"
        End If
        Return strLandNavn
    End Function

    ''' <summary>
    ''' Henter bankkoden, og filialkoden der landet har en, slik de står sammen i BBAN.
    ''' Posisjonene er de som IBAN-registeret gir for hvert land.
    ''' </summary>
    ''' <param name="strIBAN">IBAN slik den er skrevet inn. Skilletegnene som SjekkIBAN godtar fjernes.</param>
    ''' <returns>String bank- og filialkode, f.eks. 8601 for NO9386011117947. Nothing hvis landet ikke er i tabellen.</returns>
    Public Function HentBankBranchCode(ByVal strIBAN As String) As String
        Dim strRensetIBAN As String = RensIBAN(strIBAN)
        ' Startposisjon i BBAN (1 = første tegn etter kontrollsifrene) og antall tegn.
        Dim iStart As Integer = 1
        Dim iLengde As Integer = 0

        Select Case (Mid(strRensetIBAN, 1, 2))
            Case "AD" : iLengde = 8
            Case "AE" : iLengde = 3
            Case "AL" : iLengde = 7
            Case "AO" : iLengde = 8
            Case "AT" : iLengde = 5
            Case "AZ" : iLengde = 4
            Case "BA" : iLengde = 6
            Case "BE" : iLengde = 3
            Case "BF" : iLengde = 10
            Case "BG" : iLengde = 8
            Case "BH" : iLengde = 4
            Case "BI" : iLengde = 10
            Case "BJ" : iLengde = 10
            Case "BR" : iLengde = 13
            Case "CH" : iLengde = 5
            Case "CI" : iLengde = 10
            Case "CM" : iLengde = 10
            Case "CR" : iLengde = 3
            Case "CV" : iLengde = 8
            Case "CY" : iLengde = 8
            Case "CZ" : iLengde = 4
            Case "DE" : iLengde = 8
            Case "DK" : iLengde = 4
            Case "DO" : iLengde = 4
            Case "DZ" : iLengde = 8
            Case "EE" : iLengde = 2
            Case "ES" : iLengde = 8
            Case "FI" : iLengde = 3
            Case "FO" : iLengde = 4
            Case "FR" : iLengde = 10
            Case "GB" : iLengde = 10
            Case "GE" : iLengde = 2
            Case "GI" : iLengde = 4
            Case "GL" : iLengde = 4
            Case "GR" : iLengde = 7
            Case "GT" : iLengde = 4
            Case "HR" : iLengde = 7
            Case "HU" : iLengde = 7
            Case "IE" : iLengde = 10
            Case "IL" : iLengde = 6
            Case "IR" : iLengde = 3
            Case "IS" : iLengde = 4
            Case "IT" : iStart = 2 : iLengde = 10
            Case "JO" : iLengde = 8
            Case "KW" : iLengde = 4
            Case "KZ" : iLengde = 3
            Case "LB" : iLengde = 4
            Case "LI" : iLengde = 5
            Case "LT" : iLengde = 5
            Case "LU" : iLengde = 3
            Case "LV" : iLengde = 4
            Case "MC" : iLengde = 10
            Case "MD" : iLengde = 2
            Case "ME" : iLengde = 3
            Case "MG" : iLengde = 10
            Case "MK" : iLengde = 3
            Case "ML" : iLengde = 10
            Case "MR" : iLengde = 10
            Case "MT" : iLengde = 9
            Case "MU" : iLengde = 8
            Case "MZ" : iLengde = 8
            Case "NL" : iLengde = 4
            Case "NO" : iLengde = 4
            Case "PK" : iLengde = 4
            Case "PL" : iLengde = 8
            Case "PS" : iLengde = 4
            Case "PT" : iLengde = 8
            Case "QA" : iLengde = 4
            Case "RO" : iLengde = 4
            Case "RS" : iLengde = 3
            Case "SA" : iLengde = 2
            Case "SE" : iLengde = 3
            Case "SI" : iLengde = 5
            Case "SK" : iLengde = 4
            Case "SM" : iStart = 2 : iLengde = 10
            Case "SN" : iLengde = 10
            Case "TL" : iLengde = 3
            Case "TN" : iLengde = 5
            Case "TR" : iLengde = 5
            Case "UA" : iLengde = 6
            Case "VG" : iLengde = 4
            Case "XK" : iLengde = 4
        End Select

        If iLengde = 0 Then
            Return Nothing
        End If
        Return Mid(strRensetIBAN, 4 + iStart, iLengde)
    End Function

End Module
