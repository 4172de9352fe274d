Partial Module modBeregninger
    ''' <summary>
    ''' Type modulus beregning for ModulusBeregninger
    ''' </summary>
    Public Enum Modulus
        Mod10
        Mod11
    End Enum

    ''' <summary>
    ''' Kjønn for LagSSN og RandomIndividnummer. Verdiene er indeksene i cboKjonn.
    ''' </summary>
    Public Enum SSN_Kjonn
        Begge = 0
        KunKvinner = 1
        KunMenn = 2
    End Enum

    ''' <summary>
    ''' Type fødselsnummer for LagSSN. Verdiene er indeksene i cboFodselsnummer.
    ''' </summary>
    Public Enum SSN_Type
        Vanlig = 0
        DNummer = 1
        FHNummer = 2
        HNummer = 3
    End Enum

    ''' <summary>
    ''' Utfører forskjellige typer modulus beregninger
    ''' </summary>
    ''' <param name="strTallserie">Tallserie som skal utføres kontroll på.</param>
    ''' <param name="ModulusBeregning">Type beregning.</param>
    ''' <returns>Ny kontrollsiffer -> Integer. Hvis <c> ModulusBeregning </c> ikke har blitt implementert vil funksjonen returnere -> Nothing</returns>
    ''' <remarks></remarks>
    Public Function ModulusBeregninger(ByVal strTallserie As String, ByVal ModulusBeregning As Modulus)
        Dim iVekt As Integer = 0
        Dim iTotal As Integer = 0
        Dim i, iTemp, iStrLength As Integer

        If ModulusBeregning = Modulus.Mod10 Then
            ' Reversing the string lets the weights start at the rightmost digit, giving 2, 1, 2,
            ' 1 and so on.
            strTallserie = StrReverse(strTallserie)
            iVekt = 2
            iStrLength = strTallserie.Length
            For i = 1 To iStrLength
                iTemp = CDbl(Mid(strTallserie, i, 1)) * iVekt
                ' A weighted digit is at most 9 × 2 = 18, so one digit sum is enough; 7 × 2 = 14
                ' becomes 1 + 4 = 5.
                Do While iTemp > 9
                    'Sifferkryssumma
                    iTemp = CInt(Mid(iTemp, 1, 1)) + CInt(Mid(iTemp, 2, 1))
                Loop
                iTotal = iTotal + iTemp
                ' Switches the weight between 2 and 1.
                iVekt = 3 - iVekt
            Next
            iTotal = iTotal Mod 10
            ' A remainder of 0 keeps check digit 0 instead of 10; a total of 43 leaves 3 and gives
            ' check digit 7.
            If iTotal > 0 Then
                iTotal = 10 - iTotal
            End If
            Return (iTotal)
        ElseIf ModulusBeregning = Modulus.Mod11 Then
            strTallserie = StrReverse(strTallserie)
            iVekt = 2
            iStrLength = strTallserie.Length
            For i = 1 To iStrLength
                iTemp = CDbl(Mid(strTallserie, i, 1)) * iVekt
                iTotal = iTotal + iTemp
                ' Mod 11 weights run 2 to 7 from the rightmost digit and then start again at 2.
                iVekt = iVekt + 1
                If iVekt > 7 Then
                    iVekt = 2
                End If
            Next
            iTotal = iTotal Mod 11
            If iTotal = 11 Then
                iTotal = 0
            End If
            ' A remainder of 0 gives check digit 0. A remainder of 1 gives 10, which is not a
            ' single digit, and callers treat it as invalid.
            If iTotal > 0 Then
                iTotal = 11 - iTotal
            End If
            Return (iTotal)            'Returnerer kontrollsiffer
        Else
            ' This is reached only for a modulus type not handled above.
            Return (Nothing)
        End If

    End Function

    ''' <summary>
    ''' Sjekker gyldigheten for Norsk Fødselsnummer (11 siffer)
    ''' </summary>
    ''' <param name="FodselsNr_11Siffer">Er fødselsnummer på 11 digits</param>
    ''' <returns>Boolean. True for gyldig Norsk personnummer. False for ugyldig norsk personnummer.</returns>
    ''' <remarks></remarks>
    Public Function SjekkSSN(ByVal FodselsNr_11Siffer As String)
        ' Only spaces and dots are removed here, so any other separator fails the length or
        ' numeric test.
        Dim strFodselsNr As String = FodselsNr_11Siffer.Replace(" ", "").Replace(".", "")      'Tool against data from notes
        Dim strKontrollsiffer As String
        If Not (strFodselsNr.Length = 11) Or Not IsNumeric(strFodselsNr) Then
            Return False
        Else
            ' A failed calculation returns 0, which becomes the one-character string "0". The
            ' second comparison then cannot match, so the number is rejected.
            strKontrollsiffer = SjekkSSN_BeregneKontrollsiffer(Mid(strFodselsNr, 1, 9))

            If Not (Mid(strKontrollsiffer, 1, 1) = Mid(strFodselsNr, 10, 1)) Then
                Return False
            End If
            If Not (Mid(strKontrollsiffer, 2, 1) = Mid(strFodselsNr, 11, 1)) Then
                Return False
            End If
            Return True
        End If


    End Function

    ''' <summary>
    ''' Beregner social security number kontrollsiffer
    ''' </summary>
    ''' <param name="FodselsNr_9Siffer">Fødselsnummer på 9 siffer</param>
    ''' <returns>String. Strengform av kontrollsiffer. Ikke numerisk verdi</returns>
    ''' <remarks></remarks>
    Public Function SjekkSSN_BeregneKontrollsiffer(ByVal FodselsNr_9Siffer As String)
        Dim iKontroll As Integer
        Dim iKontroll2 As Integer
        Dim strFodselsNr As String = FodselsNr_9Siffer.Replace(" ", "").Replace(".", "").Replace("-", "")     'Tool against data from notes
        If Not (strFodselsNr.Length = 9) Then
            Return (0)
        End If
        ' The first check digit uses weights 3 7 6 1 8 9 4 5 2 over the nine digits and takes 11
        ' minus the sum mod 11.
        iKontroll = 11 - ((CInt(Mid(strFodselsNr, 1, 1) * 3) + _
                           CInt(Mid(strFodselsNr, 2, 1) * 7) + _
                           CInt(Mid(strFodselsNr, 3, 1) * 6) + _
                           CInt(Mid(strFodselsNr, 4, 1) * 1) + _
                           CInt(Mid(strFodselsNr, 5, 1) * 8) + _
                           CInt(Mid(strFodselsNr, 6, 1) * 9) + _
                           CInt(Mid(strFodselsNr, 7, 1) * 4) + _
                           CInt(Mid(strFodselsNr, 8, 1) * 5) + _
                           CInt(Mid(strFodselsNr, 9, 1) * 2)) Mod 11)

        ' A remainder of 1 leaves no valid digit, so numeric 0 is returned instead of two
        ' characters; callers detect this by the length of the result.
        If iKontroll = 10 Then
            Return (0)
        End If
        ' A remainder of 0 gives 11, which stands for check digit 0.
        If iKontroll = 11 Then
            iKontroll = 0
        End If
        ' The second check digit also covers the first one, so the first is appended before the
        ' second sum. That sum uses weights 5 4 3 2 7 6 5 4 3 2.
        strFodselsNr = strFodselsNr & iKontroll
        iKontroll2 = 11 - ((CInt(Mid(strFodselsNr, 1, 1) * 5) + _
                            CInt(Mid(strFodselsNr, 2, 1) * 4) + _
                            CInt(Mid(strFodselsNr, 3, 1) * 3) + _
                            CInt(Mid(strFodselsNr, 4, 1) * 2) + _
                            CInt(Mid(strFodselsNr, 5, 1) * 7) + _
                            CInt(Mid(strFodselsNr, 6, 1) * 6) + _
                            CInt(Mid(strFodselsNr, 7, 1) * 5) + _
                            CInt(Mid(strFodselsNr, 8, 1) * 4) + _
                            CInt(Mid(strFodselsNr, 9, 1) * 3) + _
                            CInt(Mid(strFodselsNr, 10, 1) * 2)) Mod 11)

        If iKontroll2 = 10 Then
            Return (0)
        End If
        If iKontroll2 = 11 Then
            iKontroll2 = 0
        End If
        Return iKontroll.ToString & iKontroll2.ToString
    End Function

    ''' <summary>
    ''' Henter kjønn fra fødselsnummer
    ''' </summary>
    ''' <param name="FodselsNr">strFodselsNr - 9 eller 11 siffer</param>
    ''' <returns>F => kvinne, M => mann</returns>
    ''' <remarks></remarks>
    Public Function SjekkSSN_Kjonn(ByVal FodselsNr As String) As String
        ' The ninth digit is the last digit of the individual number: even means female and odd
        ' means male. Only position 9 is read, so 9 or 11 digits both work.
        Dim iKjonnSiffer As Integer = Mid(FodselsNr, 9, 1)
        If iKjonnSiffer Mod 2 = 0 Then
            Return "F"
        Else
            Return "M"
        End If
    End Function

    ''' <summary>
    ''' Henter fødselsår fra fødselsnummer
    ''' </summary>
    ''' <param name="FodselsNr">strFodselsNr - 9 eller 11 siffer</param>
    ''' <returns>Integer</returns>
    ''' <remarks></remarks>
    Public Function SjekkSSN_Fodselsar(ByVal FodselsNr As String) As Integer
        ' Digits 7–9 are the individual number and digits 5–6 the two-digit year. The range of the
        ' individual number decides the century.
        Dim iIndividnummer As Integer = CInt(Mid(FodselsNr, 7, 3))
        Dim iAar As Integer = Mid(FodselsNr, 5, 2)
        Dim iFodselsar As Integer = 0

        '1900-1999
        If iIndividnummer < 500 Then
            iFodselsar = 1900 + iAar
        Else
            '1855-1899
            If iIndividnummer < 750 And iAar >= 55 Then
                ' This test runs before the 2000s test. Individual number 600 with year 60 gives
                ' 1860, while 600 with year 10 falls through and gives 2010.
                iFodselsar = 1800 + iAar
                Return iFodselsar
            End If

            '1940-1999
            If iIndividnummer >= 900 And iIndividnummer <= 999 And iAar >= 40 Then
                iFodselsar = 1900 + iAar
                Return iFodselsar
            End If

            '2000-2039
            If iAar < 40 Then
                iFodselsar = 2000 + iAar
            End If
        End If

        ' Returns 0 when no rule matches, for example individual number 750–899 with a year of 40
        ' or more.
        Return iFodselsar
    End Function
    ''' <summary>
    ''' Henter type nummer fra fødselsnummer
    ''' </summary>
    ''' <param name="FodselsNr">strFodselsNr - 9 eler 11 siffer</param>
    ''' <returns>Returnerer Nothing eller 1-4 (Nothing eller Integer)</returns>
    ''' <remarks>1 - Fødselsnummer, 2 - D-nummer, 3 - Fødselsnummer i diplomatisk stand og 4 - H-nummer</remarks>
    Public Function SjekkSSN_TypeNummer(ByVal FodselsNr As String)
        ' The tests run in order, and a later match overwrites an earlier one. The result is 0
        ' when nothing matches.
        Dim iNumbertype As Integer = 0

        'Personnummer i diplomatisk stand
        If CInt(Mid(FodselsNr, 1, 1)) >= 8 And _
            CInt(Mid(FodselsNr, 1, 1)) <= 9 Then
            iNumbertype = 3
        End If

        'D-nr
        If CInt(Mid(FodselsNr, 1, 1)) >= 4 And _
            CInt(Mid(FodselsNr, 1, 1)) <= 7 Then
            ' A D-number has its day raised by 40, so the first two digits exceed 31 and the last
            ' test cannot overwrite this.
            iNumbertype = 2
        End If

        'H-nr
        If CInt(Mid(FodselsNr, 1, 1)) <= 3 And _
            CInt(Mid(FodselsNr, 3, 1)) >= 4 And _
            CInt(Mid(FodselsNr, 3, 1)) <= 5 Then
            ' An H-number has its month raised by 40, so the third digit is 4 or 5 and the month
            ' exceeds 12.
            iNumbertype = 4
        End If

        'Fødselsnr
        If CInt(Mid(FodselsNr, 1, 2)) <= 31 And _
           CInt(Mid(FodselsNr, 3, 2)) <= 12 Then
            ' A plain day of 31 or less and a month of 12 or less mark an ordinary number.
            iNumbertype = 1
        End If

        Return iNumbertype
    End Function

    ''' <summary>
    ''' Genererer et tilfeldig fødselsnummer med gyldige kontrollsiffer.
    ''' </summary>
    ''' <param name="FraDato">Genererer fødselsnummeret innenfor fra -- til</param>
    ''' <param name="TilDato">Genererer fødselsnummeret innenfor fra -- til</param>
    ''' <param name="Kjonn">Genererer fødselsnummeret med kun kvinner, menn eller begge (default)</param>
    ''' <param name="TypeSSN">Genererer fødselsnummeret med type nummer av D-nr, H-nr eller vanlig (default)</param>
    ''' <returns>String : 11029409324</returns>
    ''' <remarks></remarks>
    Public Function LagSSN(ByVal FraDato As Date, _
                           ByVal TilDato As Date, _
                           Optional ByVal Kjonn As SSN_Kjonn = SSN_Kjonn.Begge, _
                           Optional ByVal TypeSSN As SSN_Type = SSN_Type.Vanlig)

        Dim dtDate As Date
        Dim strIndividnummer As String = ""
        Dim strSSN As String = ""
        Dim iAar As Integer

        'Generates date
        dtDate = RandomDato(FraDato, TilDato)

        'Gets year of birth
        iAar = Format(dtDate, "yyyy")

        ' Years outside 1855–2039 leave both limits at 0.
        Dim iMinIndividnummer As Integer = 0
        Dim iMaxIndividnummer As Integer = 0

        'Angir nedre og ovre grense for fødte i forskjellige århundrer
        If iAar >= 1855 And iAar <= 1899 Then
            iMinIndividnummer = 500
            iMaxIndividnummer = 749
        ElseIf iAar >= 1900 And iAar <= 1999 Then
            ' Next(1, 6) yields 1 to 5, so from 1940 four draws in five use 000–499 and the rest
            ' use 900–999. Before 1940 only 000–499 is used.
            If iAar < 1940 Or New Random(CInt(DateTime.Now.Millisecond * Rnd())).Next(1, 6) < 5 Then
                iMinIndividnummer = 0
                iMaxIndividnummer = 499
            Else
                iMinIndividnummer = 900
                iMaxIndividnummer = 999
            End If
        ElseIf iAar >= 2000 And iAar <= 2039 Then
            iMinIndividnummer = 500
            iMaxIndividnummer = 999
        End If

        '################################################################
        'Individnummer							
        'Fødselsår		'Individnummer							
        '1855-1899		500-749							
        '1900-1999		000-499 (1940-1999 også 900-999)
        '2000-2039		500-999							
        '################################################################

        strIndividnummer = RandomIndividnummer(iMinIndividnummer, iMaxIndividnummer, Kjonn)

        'Proper SSN NO
        Dim strKontrollsiffer As String = ""
        If TypeSSN = SSN_Type.Vanlig Then
            ' The six date digits plus three individual digits make the nine digits that the check
            ' digits are computed from.
            strSSN = Format(dtDate, "ddMMyy") & strIndividnummer
            strKontrollsiffer = SjekkSSN_BeregneKontrollsiffer(strSSN)
            strSSN = strSSN & strKontrollsiffer
            'Retries generation until the control digits are valid
            If Not (strKontrollsiffer.Length = 2) Then
                ' Some individual numbers give a check digit of 10 and have no valid number, so
                ' new ones are drawn until two check digits come back.
                Do While Not (strKontrollsiffer.Length = 2)
                    strIndividnummer = RandomIndividnummer(iMinIndividnummer, iMaxIndividnummer, Kjonn)
                    strSSN = Format(dtDate, "ddMMyy") & strIndividnummer
                    strKontrollsiffer = SjekkSSN_BeregneKontrollsiffer(strSSN)
                    strSSN = strSSN & strKontrollsiffer
                Loop
            End If
        ElseIf TypeSSN = SSN_Type.DNummer Then
            ' The date string is added as a number, which raises the day by 40: 110294 + 400000 =
            ' 510294. The day is at least 01, so the sum always has six digits.
            strSSN = (Format(dtDate, "ddMMyy") + 400000) & strIndividnummer
            strKontrollsiffer = SjekkSSN_BeregneKontrollsiffer(strSSN)
            strSSN = strSSN & strKontrollsiffer
            'Retries generation until the control digits are valid
            If Not (strKontrollsiffer.Length = 2) Then
                Do While Not (strKontrollsiffer.Length = 2)
                    strIndividnummer = RandomIndividnummer(iMinIndividnummer, iMaxIndividnummer, Kjonn)
                    strSSN = (Format(dtDate, "ddMMyy") + 400000) & strIndividnummer
                    strKontrollsiffer = SjekkSSN_BeregneKontrollsiffer(strSSN)
                    strSSN = strSSN & strKontrollsiffer
                Loop
            End If
        ElseIf TypeSSN = SSN_Type.HNummer Then
            ' This adds 40 to the month and puts a 1 in front so that a day below 10 keeps its
            ' leading zero. For example, 010294 + 1004000 = 1014294, and dropping the first
            ' character gives 014294.
            strSSN = (Format(dtDate, "ddMMyy") + 1004000) & strIndividnummer
            strSSN = Mid(strSSN, 2)
            strKontrollsiffer = SjekkSSN_BeregneKontrollsiffer(strSSN)
            strSSN = strSSN & strKontrollsiffer
            'Retries generation until the control digits are valid
            If Not (strKontrollsiffer.Length = 2) Then
                Do While Not (strKontrollsiffer.Length = 2)
                    strIndividnummer = RandomIndividnummer(iMinIndividnummer, iMaxIndividnummer, Kjonn)
                    strSSN = (Format(dtDate, "ddMMyy") + 1004000) & strIndividnummer
                    strSSN = Mid(strSSN, 2)
                    strKontrollsiffer = SjekkSSN_BeregneKontrollsiffer(strSSN)
                    strSSN = strSSN & strKontrollsiffer
                Loop
            End If
        End If

        Return strSSN

    End Function

    ''' <summary>
    ''' Lager tilfeldig individnummer
    ''' </summary>
    ''' <param name="intMinIndividnummer">Nedre grense</param>
    ''' <param name="intMaxIndividnummer">Ovre grense</param>
    ''' <param name="Kjonn">Kjonn : Kun Kvinner, Kun Menn eller Begge</param>
    ''' <returns>Individnummer på 3 siffer</returns>
    ''' <remarks>Viktig: generere individnummer ut gitt fra benyttet århundre. Området er forskjellig for det forskjellige århundrene.
    ''' Individnummer
    ''' Fødselsår		'Individnummer	
    ''' 1855-1899		500-749	
    ''' 1900-1999		000-499 (1940-1999 også 900-999)
    ''' 2000-2039		500-999							
    ''' </remarks>
    Public Function RandomIndividnummer(ByVal intMinIndividnummer As Integer, _
                              ByVal intMaxIndividnummer As Integer, _
                              ByVal Kjonn As SSN_Kjonn)

        Dim iIndividnummer As Integer = 0
        iIndividnummer = New Random(CInt(DateTime.Now.Millisecond * Rnd() * Rnd())).Next(intMinIndividnummer, intMaxIndividnummer + 1)
        Dim strIndividnummer As String = ""
        ' Pads the number to three digits, so 7 becomes "007" and 42 becomes "042".
        If iIndividnummer.ToString.Length = 1 Then
            strIndividnummer = "00" & iIndividnummer
        ElseIf iIndividnummer.ToString.Length = 2 Then
            strIndividnummer = "0" & iIndividnummer
        Else
            strIndividnummer = iIndividnummer
        End If

        ' The third digit here becomes the ninth digit of the full number, whose parity
        ' SjekkSSN_Kjonn reads as gender.
        If Kjonn = SSN_Kjonn.KunKvinner Then
            If Not (CInt(Mid(strIndividnummer, 3, 1)) Mod 2 = 0) Then
                Do Until (CInt(Mid(strIndividnummer, 3, 1)) Mod 2 = 0)
                    ' Draws again, by recursion, until the parity matches.
                    strIndividnummer = RandomIndividnummer(intMinIndividnummer, intMaxIndividnummer, Kjonn)
                Loop
            End If

        ElseIf Kjonn = SSN_Kjonn.KunMenn Then
            If Not (CInt(Mid(strIndividnummer, 3, 1)) Mod 2 = 1) Then
                Do Until (CInt(Mid(strIndividnummer, 3, 1)) Mod 2 = 1)
                    strIndividnummer = RandomIndividnummer(intMinIndividnummer, intMaxIndividnummer, Kjonn)
                Loop
            End If

        End If
        Return strIndividnummer

    End Function
    ''' <summary>
    ''' Lager tilfeldig fødselsdato!
    ''' </summary>
    ''' <param name="FraDato">Første mulige dato</param>
    ''' <param name="TilDato">Siste mulige dato</param>
    ''' <returns>Dato</returns>
    ''' <remarks></remarks>
    Public Function RandomDato(ByVal FraDato As Date, ByVal TilDato As Date) As Date
        Dim dtFraDato As Date = FraDato
        Dim lTotalDager As Long

        ' A TilDato before FraDato swaps the two, since a negative span makes Random.Next throw.
        ' Equal dates return FraDato.
        If TilDato < FraDato Then
            dtFraDato = TilDato
            TilDato = FraDato
        End If
        lTotalDager = DateDiff(DateInterval.Day, dtFraDato, TilDato)      'Regner ut avstand mellom dato
        lTotalDager = New Random(CInt(DateTime.Now.Millisecond * Rnd())).Next(0, lTotalDager + 1)    'Lager tilfeldig valgt dagsantall
        dtFraDato = DateAdd(DateInterval.Day, lTotalDager, dtFraDato)  'Legger tilfeldig valgt dagsantall til for å finne dato, og returnerer den.
        Return dtFraDato
    End Function

    ''' <summary>
    ''' Formaterer den inputa personnummer
    ''' </summary>
    ''' <param name="strFNR">String Personnummer : string type + 11 (ellet 9) siffer</param>
    ''' <returns>String Personnummer : String (DATE - START, MIDDLE OG SLUTT SERIE)</returns>
    ''' <remarks></remarks>
    Public Function FormaterSSN(ByVal strFNR As String)
        'Sets the gap between the two series
        Return strFNR.Insert(6, " ")
    End Function

    ''' <summary>
    ''' Sjekker den norske organisasjon nummer (9 siffer)
    ''' </summary>
    ''' <param name="OrgNr_9siffer">Er 9 siffer</param>
    ''' <returns>Boolean True => Gyldig. False => Ugyldig.</returns>
    ''' <remarks></remarks>
    Public Function SjekkOrgNR(ByVal OrgNr_9siffer As String)
        Dim iControlNumber As Integer
        Dim strOrgNR As String = OrgNr_9siffer.Replace(" ", "").Replace(".", "")      'Tool against data from notes


        If Not (strOrgNR.Length = 9) Or Not IsNumeric(strOrgNR) Then
            Return False
        Else
            iControlNumber = CInt(SjekkOrgNR_BeregneKontrollsiffer(Mid(strOrgNR, 1, 8)))
            ' The helper also returns 10 for a wrong length, so 10 is rejected before the digit
            ' comparison.
            If iControlNumber = 10 Or Not (iControlNumber = CInt(Mid(strOrgNR, 9, 1))) Then
                Return False
            End If
            Return True
        End If


    End Function

    ''' <summary>
    ''' Beregner kontrollsiffer for organisasjonsnummer
    ''' </summary>
    ''' <param name="OrgNr_8Siffer">OrgNr på 8 siffer</param>
    ''' <returns>Integer. Kontrollsiffer, eller 10 ved ugyldig lengde</returns>
    ''' <remarks></remarks>
    Public Function SjekkOrgNR_BeregneKontrollsiffer(ByVal OrgNr_8Siffer As String)
        Dim iKontroll As Integer
        Dim strOrgNR As String = OrgNr_8Siffer.Replace(" ", "")

        If Not (strOrgNR.Length = 8) Then
            Return (10)
        Else
            ' The weights are 3 2 7 6 5 4 3 2. A remainder of 0 gives check digit 0, and a
            ' remainder of 1 gives 10, which no digit can equal.
            iKontroll = (CInt(Mid(strOrgNR, 1, 1) * 3) + _
                         CInt(Mid(strOrgNR, 2, 1) * 2) + _
                         CInt(Mid(strOrgNR, 3, 1) * 7) + _
                         CInt(Mid(strOrgNR, 4, 1) * 6) + _
                         CInt(Mid(strOrgNR, 5, 1) * 5) + _
                         CInt(Mid(strOrgNR, 6, 1) * 4) + _
                         CInt(Mid(strOrgNR, 7, 1) * 3) + _
                         CInt(Mid(strOrgNR, 8, 1) * 2))
            If iKontroll Mod 11 <> 0 Then
                Return (11 - (iKontroll Mod 11))
            Else
                Return (iKontroll Mod 11)
            End If
        End If
    End Function

    ''' <summary>
    ''' Formaterer Organisasjons Nummer (9 siffer)
    ''' </summary>
    ''' <param name="strOrgNr">String OrgNr - 9 siffer</param>
    ''' <returns>String OrgNr - 999 999 999</returns>
    ''' <remarks></remarks>
    Public Function FormaterOrgNR(ByVal strOrgNr As String)
        'Sets the gap between the three series
        strOrgNr = strOrgNr.Insert(6, " ")
        ' Inserting at 6 first leaves index 3 unchanged: 123456789 becomes 123456 789 and then 123
        ' 456 789.
        Return strOrgNr.Insert(3, " ")
    End Function

    ''' <summary>
    ''' Sjekker gyldigheten for det norske bankkontonummer (11 siffer)
    ''' </summary>
    ''' <param name="BankkontoNr_11Siffer">Bankkontonummer på 11 siffer</param>
    ''' <returns>Boolean  True => gyldig. False => ugyldig.</returns>
    ''' <remarks></remarks>
    Public Function SjekkNorskBankkontoNr(ByVal BankkontoNr_11Siffer As String)
        Dim iControlNumber As Integer
        Dim strBankkonto As String = BankkontoNr_11Siffer.Replace(" ", "").Replace(".", "")      'Tool against data from notes

        If Not (strBankkonto.Length = 11) Or Not IsNumeric(strBankkonto) Then
            Return False
        Else
            iControlNumber = CInt(SjekkNorskBankkontoNr_BeregneKontrollsiffer(Mid(strBankkonto, 1, 10)))
            If Not (iControlNumber = CInt(Mid(strBankkonto, 11, 1))) Then
                Return False
            End If
            Return True

        End If
    End Function

    ''' <summary>
    ''' Beregner bankaccount number kontrollsiffer
    ''' </summary>
    ''' <param name="BankkontoNr_10Siffer">BankkontoNummer på 10 siffer</param>
    ''' <returns>Integer. Numerisk verdi av kontrollsiffer</returns>
    ''' <remarks></remarks>
    Public Function SjekkNorskBankkontoNr_BeregneKontrollsiffer(ByVal BankkontoNr_10Siffer As String)
        Dim strBankkonto As String = BankkontoNr_10Siffer.Replace(" ", "").Replace(".", "")      'Tool against data from notes
        Dim iControlNumber As Integer
        If Not (strBankkonto.Length = 10) Then
            Return 10
        Else
            iControlNumber = 0
            ' Account numbers starting with 0 use the mod 10 rule, and all others use mod 11.
            If Mid(strBankkonto, 1, 1) = 0 Then
                iControlNumber = CInt(ModulusBeregninger(strBankkonto, Modulus.Mod10))
            Else
                iControlNumber = CInt(ModulusBeregninger(strBankkonto, Modulus.Mod11))
                ' 10 marks an account with no valid check digit, and it never equals the single
                ' digit it is compared with.
                If iControlNumber = 10 Then
                    Return 10
                End If
            End If
            Return (iControlNumber)
        End If
    End Function

    ''' <summary>
    ''' Formaterer det norske bankkontonummeret (11 siffer)
    ''' </summary>
    ''' <param name="strBankkontoNr">Bankkontonummer - 11 siffer</param>
    ''' <returns>String - 9999 99 99999</returns>
    ''' <remarks></remarks>
    Public Function FormaterNorskBankkontoNr(ByVal strBankkontoNr As String)
        ' Inserting at 6 before 4 keeps the earlier index valid: 12345678901 becomes 123456 78901
        ' and then 1234 56 78901.
        strBankkontoNr = strBankkontoNr.Insert(6, " ")
        Return strBankkontoNr.Insert(4, " ")
    End Function

    ''' <summary>
    ''' Sjekker EURO IBAN kontonummer
    ''' </summary>
    ''' <param name="strIBAN">IBAN - min 5 tegn</param>
    ''' <returns>Returnerer true eller false</returns>
    ''' <remarks></remarks>
    Public Function SjekkIBAN(ByVal strIBAN As String)
        Dim strChecker As String
        Dim strRensetIBAN As String
        Dim strLandOgKontrollsiffer As String
        Dim strBBAN As String
        Dim strTallserie As String

        strRensetIBAN = RensIBAN(strIBAN)
        ' This length is measured after the separators are removed.
        If strRensetIBAN.Length < 5 Then
            Return (False)
        End If

        'Deler inn den originale kontonummeret
        strLandOgKontrollsiffer = strRensetIBAN.Substring(0, 4)
        strBBAN = strRensetIBAN.Substring(4)
        ' The first four characters, country code and check digits, move to the end. Letters then
        ' become two-digit numbers from A = 10 to Z = 35, so "NO" becomes "2324". Lower-casing
        ' makes upper- and lower-case input map alike.
        strChecker = strBBAN.ToLower & strLandOgKontrollsiffer.ToLower

        'Endrer ALPHA verdiene til NUMMERIC verdier
        strChecker = strChecker.Replace("a", "10").Replace("b", "11").Replace("c", "12").Replace("d", "13").Replace("e", "14").Replace("f", "15")
        strChecker = strChecker.Replace("g", "16").Replace("h", "17").Replace("i", "18").Replace("j", "19").Replace("k", "20").Replace("l", "21")
        strChecker = strChecker.Replace("m", "22").Replace("n", "23").Replace("o", "24").Replace("p", "25").Replace("q", "26").Replace("r", "27")
        strChecker = strChecker.Replace("s", "28").Replace("t", "29").Replace("u", "30").Replace("v", "31").Replace("w", "32").Replace("x", "33")
        strChecker = strChecker.Replace("y", "34").Replace("z", "35")

        'Hvis er feile data, cos feile data, eller ikke godkjent data, returner false
        If Not IsNumeric(strChecker) Then
            ' Any character other than digits, letters and the stripped separators is still in the
            ' string and fails here.
            Return (False)
        End If

        'Sjekkresultat-------------------------------------------------
        Dim iRestCheck As Integer
        Try
            iRestCheck = -1
            ' Decimal holds at most 28 digits exactly, so longer strings take the piecewise mod 97
            ' path.
            If strChecker.Length > 28 Then
                Dim iSplitNum As Integer
                Dim strSplitNumString As String
                Dim iPos As Integer

                'http://www.codeproject.com/KB/string/Long_Number_Modulus.aspx

                strTallserie = strChecker
                ' Leading zeros do not change the remainder. Trimming them lets the first chunk
                ' take nine significant digits.
                strTallserie = strTallserie.TrimStart("0")
                strSplitNumString = Mid(strTallserie, 1, 9)
                iSplitNum = CDbl(strSplitNumString) Mod 97
                strSplitNumString = CStr(iSplitNum)
                If strSplitNumString.Length = 1 Then
                    strSplitNumString = "0" & CStr(iSplitNum)
                End If

                iPos = 10
                ' The loop runs while more than nine digits remain from iPos. Each round puts the
                ' two-digit remainder in front of the next seven digits, so no chunk exceeds nine
                ' digits and CDbl holds it exactly.
                Do While strTallserie.Length - iPos - 1 > 7
                    strSplitNumString = strSplitNumString & Mid(strTallserie, iPos, 7)
                    iSplitNum = CDbl(strSplitNumString) Mod 97
                    strSplitNumString = CStr(iSplitNum)
                    If strSplitNumString.Length = 1 Then
                        strSplitNumString = "0" & CStr(iSplitNum)
                    End If
                    iPos = iPos + 7
                Loop
                ' The last chunk is at most nine digits plus the two-digit remainder.
                strSplitNumString = strSplitNumString & Mid(strTallserie, iPos, strTallserie.Length - (iPos - 1))
                iRestCheck = CDbl(strSplitNumString) Mod 97

            Else
                'http://en.csharp-online.net/Mathematics_and_Calendars

                ' 1 is the remainder which will be calculated
                Dim decLongNumber As Decimal
                decLongNumber = CDec(strChecker)
                iRestCheck = Convert.ToInt32(decLongNumber Mod CDec(97))
            End If

            'Remainder value
            If iRestCheck = 1 Then
                ' A valid IBAN leaves a remainder of 1 under mod 97.
                Return (True)
            End If
            Return (False)
        Catch ex As Exception
            ' Any conversion error counts as an invalid number instead of being thrown to the
            ' caller.
            Return (False)
        End Try
    End Function

End Module
