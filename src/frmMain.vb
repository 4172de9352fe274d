' Windows form that checks whether a typed number is a valid organisation number, Norwegian bank
' account number, birth number or IBAN, and generates batches of such test numbers. Validation,
' check digits, formatting and LagSSN come from the imported modBeregninger module; this form only
' decides which helper to call and how to word the result. The check side branches on the length
' of the cleaned input and on which check-type radio button is set. The generator side is
' BeregneResultat, which the Beregne button runs and most input-change handlers rerun while the
' shared count intAntallBeregne is 100 or less. Clicking a line in either result box copies that
' line to the clipboard.
Imports NummerBeregninger.modBeregninger

Public Class frmMain
    '= Globale variable - Form
    Dim intFormDefaultHeight As Integer = 599
    Dim intFormMinHeight As Integer = 243

    ''' <summary>
    ''' Captions for btnBeregneFelter; the caption shown names what the next click will do.
    ''' </summary>
    Dim strVisBeregningText As String = "Vis beregninger"
    Dim strSkjulBeregningText As String = "Skjul beregninger"
    ''' <summary>
    ''' Prefix put before each follow-up line of a check result, such as the birth-date or bank-code
    ''' line.
    ''' </summary>
    Dim strSpaceFraLine2 As String = "* "

    ''' <summary>
    ''' Number of values each generation run produces. Only txtAntall_LostFocus changes it, and the
    ''' change handlers regenerate automatically only while it is 100 or less, so a larger batch
    ''' runs only from btnBeregne.
    ''' </summary>
    Dim intAntallBeregne As Integer = 10

    Private Sub frmMain_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The title is built from assembly metadata: the name, then major.minor.build of the
        ' version, then the company.
        Me.Text = My.Application.Info.AssemblyName & " (" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & ") - " & My.Application.Info.CompanyName

        ' Setting these controls can raise their change handlers, each of which may call
        ' BeregneResultat, so results can be generated more than once while the form loads.
        rbOrganisasjonsnummer.Checked = True
        txtAntall.Text = intAntallBeregne
        cboKjonn.SelectedIndex = SSN_Kjonn.Begge
        cboFodselsnummer.SelectedIndex = SSN_Type.Vanlig
        panelFodselsnummer.Enabled = False
        ' The default birth-date range for generated numbers runs from 1 January 1950 to the
        ' current moment.
        dtpFra.Value = New System.DateTime(1950, 1, 1)
        dtpTil.Value = Now
        btnBeregneFelter.Text = strSkjulBeregningText

        ' The second result column holds the IBAN for each generated bank account, so it is
        ' labelled for that.
        lblResult2.Text = "IBAN nummer:"

        ' Focus starts in the check box so a number can be typed straight away.
        txtSjekkOmGyldig.Select()
    End Sub


    ''' <summary>
    ''' The input length picks the branch: 9 characters are checked as an organisation number, 11 as
    ''' a bank account and then as a birth number, and any other length as an IBAN. The check-type
    ''' radio buttons decide whether a branch runs or only writes a short 'is not' message. In the
    ''' 11-character case the verdicts are appended with +=, so both appear together when all types
    ''' are being checked.
    ''' </summary>
    Private Sub btnSjekkOmGyldig_Click(sender As System.Object, e As System.EventArgs) Handles btnSjekkOmGyldig.Click
        'Sjekke om angitt nummer er gyldig ifht. SSN / Orgnummer / Bankkontonummer, og skrive ut resultat.

        txtSjekkResultat.Text = ""
        Dim strNummerSomSjekkes As String = txtSjekkOmGyldig.Text

        Dim bUgyldig As Boolean
        Dim strBeskrivelseString As String
        Dim intNummerType As Integer
        Dim strKjonn As String
        Dim strNummerType As String
        Dim intFodselsAar As Integer
        Dim strDag As String
        Dim strMaaned As String
        Dim strBankBranchCode As String

        ' An empty box leaves the result cleared and writes nothing.
        If strNummerSomSjekkes.Length = 0 Then
            'Do nothing
        Else
            If strNummerSomSjekkes.Length = 9 Or strNummerSomSjekkes.Length = 11 Then
                If IsNumeric(txtSjekkOmGyldig.Text) Then
                    strNummerSomSjekkes = txtSjekkOmGyldig.Text
                End If
            End If

            Select Case strNummerSomSjekkes.Length

                ' Nine characters can only be an organisation number here; the other check types
                ' just get a rejection message.
                Case 9
                    If rbSjekkAlle.Checked Or rbSjekkOrgNr.Checked Then
                        'Sjekke om gyldig norsk organisasjonsnummer
                        If IsNumeric(strNummerSomSjekkes) And SjekkOrgNR(strNummerSomSjekkes) = True Then
                            ' Passing SjekkOrgNR is not enough for the 'valid' text: only numbers
                            ' starting with 8 or 9 get it. A number starting with 1 that passes
                            ' the checksum gets the second message instead.
                            If CDbl(Mid(strNummerSomSjekkes, 1, 1)) = 8 Or CDbl(Mid(strNummerSomSjekkes, 1, 1)) = 9 Then
                                txtSjekkResultat.Text = FormaterOrgNR(strNummerSomSjekkes) & " er et gyldig organisasjonsnummer."
                            Else
                                txtSjekkResultat.Text = FormaterOrgNR(strNummerSomSjekkes) & " validerer som organisasjonsnummer men er ikke gyldig."
                            End If
                        Else
                            txtSjekkResultat.Text = strNummerSomSjekkes & " er ikke et gyldig organisasjonsnummer."
                        End If
                    Else
                        If rbSjekkBankKontoNr.Checked Then
                            'Sjekke om gyldig bankkontonummer
                            txtSjekkResultat.Text = strNummerSomSjekkes & " er ikke et bankkontonummer / IBAN-nummer."
                        End If

                        If rbSjekkFodselsNr.Checked Then
                            'Sjekke om gyldig norsk fødselsnummer
                            txtSjekkResultat.Text = strNummerSomSjekkes & " er ikke et fødselsnummer."
                        End If
                    End If


                ' Eleven characters can be either a bank account or a birth number, so both checks
                ' run one after the other and their lines accumulate in txtSjekkResultat.
                Case 11
                    If rbSjekkAlle.Checked Or rbSjekkBankKontoNr.Checked Then
                        'Sjekke om gyldig bankkontonummer 
                        'Husk at FH-nummer kan se ut som bankkontonumre! Sjekk derfor norsk bankkontonummer etterfulgt av fødselsnummer.
                        If IsNumeric(strNummerSomSjekkes) And SjekkNorskBankkontoNr(strNummerSomSjekkes) = True Then
                            ' Each verdict ends with vbCrLf so the birth-number verdict that
                            ' follows starts on its own line.
                            txtSjekkResultat.Text += FormaterNorskBankkontoNr(strNummerSomSjekkes) & " er et gyldig bankkontonummer." & vbCrLf
                        Else
                            txtSjekkResultat.Text += strNummerSomSjekkes & " er ikke et gyldig bankkontonummer." & vbCrLf
                        End If
                    Else
                        If rbSjekkOrgNr.Checked Then
                            txtSjekkResultat.Text += strNummerSomSjekkes & " er ikke et organisasjonsnummer."
                        End If
                        If rbSjekkFodselsNr.Checked = False Then
                            txtSjekkResultat.Text += strNummerSomSjekkes & " er ikke et fødselsnummer."
                        End If
                    End If

                    ' A birth number is accepted only when SjekkSSN passes and the two control
                    ' digits recomputed from the first nine characters equal characters 10 and 11.
                    If rbSjekkAlle.Checked Or rbSjekkFodselsNr.Checked Then
                        'Sjekke om gyldig norsk fødselsnummer
                        If IsNumeric(strNummerSomSjekkes) And SjekkSSN(strNummerSomSjekkes) = True And SjekkSSN_BeregneKontrollsiffer(Mid(strNummerSomSjekkes, 1, 9)) = Mid(strNummerSomSjekkes, 10, 2) Then
                            'strNummerSomSjekkes er gyldig fødselsnummer

                            'Sjekke om kvinne / mann
                            If SjekkSSN_Kjonn(strNummerSomSjekkes) = "F" Then
                                ' SjekkSSN_Kjonn returning "F" gives kvinne; any other value is
                                ' treated as mann.
                                strKjonn = "kvinne"
                            Else
                                strKjonn = "mann"
                            End If

                            'Sjekke type nummer
                            intNummerType = SjekkSSN_TypeNummer(strNummerSomSjekkes)
                            ' Codes 1 to 4 from SjekkSSN_TypeNummer map to the four number kinds.
                            ' Any other code gives 'ukjent nummer' and matches none of the type
                            ' checks below, so only the first description line is written.
                            strNummerType = ""
                            Select Case intNummerType
                                Case 1
                                    strNummerType = "fødselsnumer"
                                Case 2
                                    strNummerType = "D-nummer"
                                Case 3
                                    strNummerType = "FH-nummer"
                                Case 4
                                    strNummerType = "H-nummer"
                                Case Else
                                    strNummerType = "ukjent nummer"
                            End Select


                            '= Sjekk om nummeret er ugyldig av type nummer.
                            bUgyldig = False

                            ' Starts from the 'valid' line; a type check below can set bUgyldig,
                            ' which replaces the whole description with an invalid message.
                            strBeskrivelseString = FormaterSSN(strNummerSomSjekkes) & " er et gyldig " & strNummerType & "." & vbCrLf

                            'Sjekke om fødselsår-del er gyldig
                            intFodselsAar = SjekkSSN_Fodselsar(strNummerSomSjekkes)
                            ' SjekkSSN_Fodselsar returning 0 is treated as an invalid year for
                            ' birth numbers, D-numbers and H-numbers; FH-numbers are judged only
                            ' by their first digit.
                            If intNummerType = 1 Then
                                '* Fødselsnummer (første 6 siffer i nummeret indikerer en fødselsdato).
                                '= Sjekke gyldig fødselsår. For Fødselsnummer må årstallet være gyldig.
                                If intFodselsAar = 0 Then
                                    bUgyldig = True
                                End If

                                ' The date is printed as digits 1-2, then digits 3-4, then the
                                ' full year. A number starting 010190 prints 01.01. followed by
                                ' the year from SjekkSSN_Fodselsar.
                                strBeskrivelseString += strSpaceFraLine2 & "Personen er en " & strKjonn & ", og er født den " & Mid(strNummerSomSjekkes, 1, 2) & "." & Mid(strNummerSomSjekkes, 3, 2) & "." & intFodselsAar & "."
                            ElseIf intNummerType = 2 Then
                                '* D-nummer (første 6 siffer i nummeret er en fødselsdato med 40 lagt til første sifferet).
                                '= For D-nummer må årstallet være gyldig.
                                If intFodselsAar = 0 Then
                                    bUgyldig = True
                                End If

                                'Første 2 siffer i D-nummer må være gyldig dag!
                                'Første sifferette i d-nummer er alltid 4X - men siden dag alltid har ledende nuller må vi trekke fra 40 for å finne "riktig" dagnummer.
                                strDag = CDbl(Mid(strNummerSomSjekkes, 1, 2)) - 40
                                ' Subtracting 40 from the day digits drops the leading zero, so it
                                ' is put back: "41" gives 1 and then "01", while "71" gives 31 and
                                ' is left unchanged.
                                If strDag.Length = 1 Then
                                    strDag = "0" & strDag
                                End If

                                strBeskrivelseString += strSpaceFraLine2 & "Personen er en " & strKjonn & ", og er født den " & strDag & "." & Mid(strNummerSomSjekkes, 3, 2) & "." & intFodselsAar & "."
                            ElseIf intNummerType = 3 Then
                                '* FH-nummer (første 6 siffer i nummeret kan se ut som et bankkontonummer).
                                '= For FH-nummer kan første siffer ikke være andre siffer enn 8 eller 9.
                                If Not (CDbl(Mid(strNummerSomSjekkes, 1, 1)) = 8) And Not (CDbl(Mid(strNummerSomSjekkes, 1, 1)) = 9) Then
                                    ' FH-numbers get no birth-date line; this first-digit rule is
                                    ' the only thing that can mark them invalid.
                                    bUgyldig = True
                                End If

                            ElseIf intNummerType = 4 Then
                                '* H-nummer (første 6 siffer i nummeret kan se ut som en fødselsdato).
                                '= For H-nummer må årstallet være gyldig, måneden må være "vanlig".
                                If intFodselsAar = 0 Then
                                    bUgyldig = True
                                End If

                                '= Siffer 3 og 4 er den "ugyldige" måneden. Vi trekker fra 40 for å finne riktig månednr.
                                strMaaned = CDbl(Mid(strNummerSomSjekkes, 3, 2)) - 40
                                ' The month gets the same zero padding as the D-number day: digits
                                ' "45" give 5 and then "05".
                                If strMaaned.Length = 1 Then
                                    strMaaned = "0" & strMaaned
                                End If

                                strBeskrivelseString += strSpaceFraLine2 & "Personen er en " & strKjonn & ", og er født den " & Mid(strNummerSomSjekkes, 1, 2) & "." & strMaaned & "." & intFodselsAar & "."
                            End If

                            '= Skriv ut eventuell feil med nummeret til txtSjekkResultat!
                            If bUgyldig = True Then
                                ' The invalid message replaces the description entirely, so a
                                ' rejected number shows no birth-date line, and it uses the raw
                                ' digits instead of FormaterSSN.
                                strBeskrivelseString = strNummerSomSjekkes & " er ikke et gyldig gyldig " & strNummerType & "." & vbCrLf
                            End If

                            'Skriv teksten til txtSjekkResultat
                            txtSjekkResultat.Text += strBeskrivelseString

                        Else
                            txtSjekkResultat.Text += strNummerSomSjekkes & " er ikke et gyldig fødselsnummer." & vbCrLf
                        End If
                    Else
                        If Not rbSjekkBankKontoNr.Checked Then
                            txtSjekkResultat.Text = strNummerSomSjekkes & " er ikke et bankkontonummer / IBAN-nummer."
                        End If
                        If rbSjekkOrgNr.Checked Then
                            txtSjekkResultat.Text = strNummerSomSjekkes & " er ikke et organisasjonsnummer."
                        End If
                    End If

                ' Every other length, including anything over 11 characters, is checked as an
                ' IBAN; a single character fails the length test and leaves the result empty.
                Case Else
                    If rbSjekkAlle.Checked Or rbSjekkBankKontoNr.Checked Then
                        'Sjekk om IBAN-nummer er gyldig
                        If strNummerSomSjekkes.Length > 1 Then

                            If Not SjekkIBAN(strNummerSomSjekkes) = True Then
                                txtSjekkResultat.Text = strNummerSomSjekkes & " er ikke et gyldig IBAN nummer."
                            Else
                                ' SjekkIBAN_LandNavn is called with False as its second argument
                                ' to get the country text.
                                txtSjekkResultat.Text = FormaterIBAN(strNummerSomSjekkes) & " er et gyldig IBAN nummer." & vbCrLf & strSpaceFraLine2 & "Tilhører en bankkonto i: " & SjekkIBAN_LandNavn(strNummerSomSjekkes, False) & "."

                                strBankBranchCode = HentBankBranchCode(strNummerSomSjekkes)
                                ' When HentBankBranchCode returns Nothing, no bank/branch line is
                                ' added; any other string is shown.
                                If Not IsNothing(strBankBranchCode) Then
                                    txtSjekkResultat.Text += vbCrLf & strSpaceFraLine2 & "Bank- og bankfilialkode er: " & strBankBranchCode & "."
                                End If
                            End If
                        End If
                    Else
                        If rbSjekkOrgNr.Checked Then
                            txtSjekkResultat.Text = strNummerSomSjekkes & " er ikke et organisasjonsnummer."
                        End If
                        If rbSjekkFodselsNr.Checked Then
                            txtSjekkResultat.Text = strNummerSomSjekkes & " er ikke et fødselsnummer."
                        End If
                    End If
            End Select
        End If
    End Sub


    Private Sub btnAvslutt_Click(sender As System.Object, e As System.EventArgs) Handles btnAvslutt.Click
        'Lukke programmet.
        Me.Close()
    End Sub


    ''' <summary>
    ''' Switches the generator to birth numbers. It enables the date/gender panel and the
    ''' number-type list, disables the second result column and the bank prefix, clears old output,
    ''' then regenerates if the count allows. BeregneResultat itself reads the Checked states, so
    ''' the output follows whichever button is checked.
    ''' </summary>
    Private Sub rbFodselsnummer_CheckedChanged(sender As Object, e As System.EventArgs) Handles rbFodselsnummer.CheckedChanged
        'Ved endring av rbFodselsnummer: Oppdatere utseende på grensesnitt.
        panelFodselsnummer.Enabled = True

        txtResult1.Text = ""
        txtResult2.Text = ""

        txtResult2.Enabled = False
        lblResult2.Enabled = False

        lblResult1.Text = "Fødselsnummer:"
        cboFodselsnummer.Enabled = True
        lblBankNummer.Enabled = False
        txtBankNummer.Enabled = False
        lblBeregner.Text = ""


        'Beregne resultat
        If intAntallBeregne <= 100 Then BeregneResultat()
    End Sub


    ''' <summary>
    ''' Bank mode is the only mode that uses txtResult2, for the IBAN of each generated account, and
    ''' the only one that enables the bank prefix box.
    ''' </summary>
    Private Sub rbBankkontonummer_CheckedChanged(sender As Object, e As System.EventArgs) Handles rbBankkontonummer.CheckedChanged
        'Ved endring av rbBankkontonummer: Oppdatere utseende på grensesnitt.
        panelFodselsnummer.Enabled = False

        txtResult1.Text = ""
        txtResult2.Text = ""

        txtResult2.Enabled = True
        lblResult2.Enabled = True

        lblResult1.Text = "Bankkontonummer:"
        cboFodselsnummer.Enabled = False
        lblBankNummer.Enabled = True
        txtBankNummer.Enabled = True
        lblBeregner.Text = ""


        'Beregne resultat
        If intAntallBeregne <= 100 Then BeregneResultat()
    End Sub


    ''' <summary>
    ''' Organisation numbers need only txtResult1, so the second column, the number-type list and
    ''' the bank prefix are all disabled.
    ''' </summary>
    Private Sub rbOrganisasjonsnummer_CheckedChanged(sender As Object, e As System.EventArgs) Handles rbOrganisasjonsnummer.CheckedChanged
        'Ved endring av rbOrganisasjonsnummer: Oppdatere utseende på grensesnitt.
        panelFodselsnummer.Enabled = False

        txtResult1.Text = ""
        txtResult2.Text = ""

        txtResult2.Enabled = False
        lblResult2.Enabled = False

        lblResult1.Text = "Organisasjonsummer:"
        cboFodselsnummer.Enabled = False
        lblBankNummer.Enabled = False
        txtBankNummer.Enabled = False
        lblBeregner.Text = ""


        'Beregne resultat
        If intAntallBeregne <= 100 Then BeregneResultat()
    End Sub


    Private Sub btnBeregne_Click(sender As System.Object, e As System.EventArgs) Handles btnBeregne.Click
        BeregneResultat()
    End Sub


    ''' <summary>
    ''' Clears both result boxes and builds intAntallBeregne values in the mode of the checked radio
    ''' button. Rows are separated by vbCrLf except after the last one, so each row lines up with a
    ''' Lines index used by SelectLineAndCopyToClipboard. An empty txtAntall skips generation.
    ''' </summary>
    Private Sub BeregneResultat()
        ' Beregne resultat.

        txtResult1.Text = ""
        txtResult2.Text = ""

        If txtAntall.Text.Length = 0 Then
            'Gjør ingenting.
        Else
            'Beregne resultat fra første til og med siste element
            For intI As Integer = 1 To intAntallBeregne
                If rbFodselsnummer.Checked Then
                    'Beregne fødselsnummer
                    If cboFodselsnummer.SelectedIndex = SSN_Type.FHNummer Then
                        'Lage FH-nummer (selectedindex = 2)
                        Dim strFH_nummer As String
                        Dim strFH_control As String
                        ' A new Random, seeded from the current millisecond scaled by Rnd(), gives
                        ' a 9-digit base from 800000000 to 999999998, because Next excludes its
                        ' upper bound.
                        strFH_nummer = New Random(Now.Millisecond * Rnd()).Next(800000000, 999999999)
                        strFH_control = SjekkSSN_BeregneKontrollsiffer(strFH_nummer)
                        ' Draws again until SjekkSSN_BeregneKontrollsiffer returns exactly two
                        ' characters, so base plus control is always 11 characters and takes the
                        ' 11-character path when it is checked.
                        If strFH_control.Length <> 2 Then
                            Do
                                strFH_nummer = New Random(Now.Millisecond * Rnd()).Next(800000000, 999999999)
                                strFH_control = SjekkSSN_BeregneKontrollsiffer(strFH_nummer)
                            Loop While strFH_control.Length <> 2
                        End If
                        strFH_nummer = strFH_nummer & strFH_control

                        txtResult1.Text += strFH_nummer
                        If intI < intAntallBeregne Then
                            txtResult1.Text += vbCrLf
                        End If
                    Else
                        'Lage SSN med opplyste verdier.
                        txtResult1.Text += LagSSN(dtpFra.Value, dtpTil.Value, cboKjonn.SelectedIndex, cboFodselsnummer.SelectedIndex)
                        If intI < intAntallBeregne Then
                            txtResult1.Text += vbCrLf
                        End If
                    End If

                ElseIf rbBankkontonummer.Checked Then
                    'Beregne bankkontonummer
                    Dim strBankKontoNummer As String = ""
                    Dim intRandomBankNummer As Integer

                    ' With no prefix typed, a random 1 to 8 is used as a one-digit bank prefix,
                    ' because Next(1, 9) excludes 9.
                    If txtBankNummer.Text.Length = 0 Then
                        intRandomBankNummer = New Random(Now.Millisecond * Rnd()).Next(1, 9)
                        strBankKontoNummer = BankKontoNummer(intRandomBankNummer, 100000000, 999999999)
                    Else
                        ' The digit range shrinks as the prefix grows, so prefix plus random part
                        ' is always 10 characters: a 1-character prefix takes 9 digits and a
                        ' 4-character prefix takes 6. BankKontoNummer then adds one control digit,
                        ' giving 11. A prefix longer than four characters matches no branch and
                        ' leaves an empty row.
                        If txtBankNummer.Text.Length = 1 Then
                            strBankKontoNummer = BankKontoNummer(txtBankNummer.Text, 100000000, 999999999)
                        ElseIf txtBankNummer.Text.Length = 2 Then
                            strBankKontoNummer = BankKontoNummer(txtBankNummer.Text, 10000000, 99999999)
                        ElseIf txtBankNummer.Text.Length = 3 Then
                            strBankKontoNummer = BankKontoNummer(txtBankNummer.Text, 1000000, 9999999)
                        ElseIf txtBankNummer.Text.Length = 4 Then
                            strBankKontoNummer = BankKontoNummer(txtBankNummer.Text, 100000, 999999)
                        End If
                    End If

                    txtResult1.Text += strBankKontoNummer
                    If intI < intAntallBeregne Then
                        txtResult1.Text += vbCrLf
                    End If

                    'Generere og skrive ut IBAN-nummer
                    txtResult2.Text += SjekkIBAN_BeregneIBAN(strBankKontoNummer, "NO")
                    If intI < intAntallBeregne Then
                        txtResult2.Text += vbCrLf
                    End If

                ElseIf rbOrganisasjonsnummer.Checked Then
                    'Beregn et norsk organisasjonsnummer
                    Dim strOrgNrFirstDigit As String
                    Dim strOrgNrMiddle7 As String
                    Dim strKontrollsiffer As String
                    Dim strOrgNummer As String

                    ' The first digit is 8 or 9, since the upper bound 10 is excluded. This
                    ' matches the rule the checker uses for a valid organisation number.
                    strOrgNrFirstDigit = New Random(Now.Millisecond * Rnd()).Next(8, 10)
                    ' Seven middle digits plus the first digit make 8 characters, and the
                    ' one-character control digit completes 9. A control result of any other
                    ' length redraws only the middle part and keeps the first digit.
                    strOrgNrMiddle7 = New Random(Now.Millisecond * Rnd()).Next(1000000, 9999999)
                    strKontrollsiffer = SjekkOrgNR_BeregneKontrollsiffer(strOrgNrFirstDigit & strOrgNrMiddle7)
                    If strKontrollsiffer.Length <> 1 Then
                        Do
                            strOrgNrMiddle7 = New Random(Now.Millisecond * Rnd()).Next(1000000, 9999999)
                            strKontrollsiffer = SjekkOrgNR_BeregneKontrollsiffer(strOrgNrFirstDigit & strOrgNrMiddle7)
                        Loop While strKontrollsiffer.Length <> 1
                    End If

                    strOrgNummer = strOrgNrFirstDigit & strOrgNrMiddle7 & strKontrollsiffer

                    txtResult1.Text += strOrgNummer
                    If intI < intAntallBeregne Then
                        txtResult1.Text += vbCrLf
                    End If
                End If

                'Skrive ut "X ut av totalt antall elementer!"
                If intI = CDbl(txtAntall.Text) Then
                    lblBeregner.Text = "(" & intI & " nummer er beregnet)"
                    lblBeregner.Refresh()
                Else
                    ' Refresh forces an immediate repaint, so progress and partial output show
                    ' while the loop keeps the UI thread busy.
                    lblBeregner.Text = "(Beregner: " & intI & ")"
                    lblBeregner.Refresh()
                    txtResult1.Refresh()
                    If txtResult2.Enabled = True Then txtResult2.Refresh()
                End If
            Next
        End If
    End Sub


    ''' <summary>
    ''' Builds the prefix plus random digits from intMinNummer up to but not including intMaxNummer,
    ''' then appends the control digit from SjekkNorskBankkontoNr_BeregneKontrollsiffer. New digits
    ''' are drawn while that control is not a single character. Prefix "12" with 8 random digits
    ''' gives 10 characters, and 11 with the control.
    ''' </summary>
    Private Function BankKontoNummer(randomBankNummerPrefix As String, intMinNummer As Integer, intMaxNummer As Integer)
        ' Lage et bankkontonummer for et oppgitt bankkodenummer

        Dim strBankKontoNummer, strBankKontoNummer_control As String
        strBankKontoNummer = New Random(Now.Millisecond * Rnd()).Next(intMinNummer, intMaxNummer)
        strBankKontoNummer = randomBankNummerPrefix & strBankKontoNummer
        strBankKontoNummer_control = SjekkNorskBankkontoNr_BeregneKontrollsiffer(strBankKontoNummer)
        If strBankKontoNummer_control.Length > 1 Then
            Do
                strBankKontoNummer = New Random(Now.Millisecond * Rnd()).Next(intMinNummer, intMaxNummer)
                strBankKontoNummer = randomBankNummerPrefix & strBankKontoNummer
                strBankKontoNummer_control = SjekkNorskBankkontoNr_BeregneKontrollsiffer(strBankKontoNummer)
            Loop While strBankKontoNummer_control.Length <> 1
        End If

        BankKontoNummer = strBankKontoNummer & strBankKontoNummer_control

    End Function

    Private Sub cboFodselsnummer_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboFodselsnummer.SelectedIndexChanged
        'FH-nummer bruker ikke kjønn eller fødselsdato.
        If cboFodselsnummer.SelectedIndex = SSN_Type.FHNummer Then
            panelFodselsnummer.Enabled = False
        Else
            panelFodselsnummer.Enabled = True
        End If


        'Beregne resultat
        If intAntallBeregne <= 100 Then BeregneResultat()
    End Sub


    Private Sub txtAntall_LostFocus(sender As Object, e As System.EventArgs) Handles txtAntall.LostFocus
        'Bekrefter at det kun er lagt inn nummer i txtAntall.

        If Not IsNumeric(txtAntall.Text) Then
            ' Non-numeric text falls back to 1; numeric text is rounded by CInt, so "12.6" becomes
            ' 13.
            txtAntall.Text = 1
        Else
            txtAntall.Text = CInt(txtAntall.Text)
        End If
        ' This is the only place intAntallBeregne changes, so a new count takes effect only after
        ' the box loses focus.
        intAntallBeregne = txtAntall.Text
    End Sub


    Private Sub txtBankNummer_LostFocus(sender As Object, e As System.EventArgs) Handles txtBankNummer.LostFocus
        'Bekrefter at det kun er lagt inn nummer i txtBankNummer, og nuller gjenværende figurer.

        If Not IsNumeric(txtBankNummer.Text) Then
            ' Non-numeric text is cleared, and numeric text with a fractional part is replaced by
            ' its CInt rounding. The prefix length that BeregneResultat checks therefore counts
            ' whole digits only.
            txtBankNummer.Text = ""
        ElseIf Not CDbl(txtBankNummer.Text) = CInt(txtBankNummer.Text) Then
            txtBankNummer.Text = CInt(txtBankNummer.Text)
        End If
    End Sub


    Private Sub txtSjekkOmGyldig_LostFocus(sender As Object, e As System.EventArgs) Handles txtSjekkOmGyldig.LostFocus
        If txtSjekkOmGyldig.Text.Length > 0 Then
            ' Strips spaces, dots, slashes, backslashes, asterisks and hyphens, so formatted input
            ' such as "123 456 789" becomes 9 characters and reaches the organisation-number
            ' branch.
            txtSjekkOmGyldig.Text = txtSjekkOmGyldig.Text.Replace(" ", "").Replace(".", "").Replace("/", "").Replace("\", "").Replace("*", "").Replace("-", "")
        End If
    End Sub


    Private Sub btnBeregneFelter_Click(sender As System.Object, e As System.EventArgs) Handles btnBeregneFelter.Click
        ' Hiding panelBeregne shrinks the form to intFormMinHeight and showing it restores
        ' intFormDefaultHeight; the caption flips to the opposite action.
        If panelBeregne.Visible = True Then
            panelBeregne.Visible = False
            Me.Height = intFormMinHeight
            btnBeregneFelter.Text = strVisBeregningText
        Else
            panelBeregne.Visible = True
            Me.Height = intFormDefaultHeight
            btnBeregneFelter.Text = strSkjulBeregningText
        End If

    End Sub


    Private Sub txtBankNummer_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtBankNummer.TextChanged
        ' Any non-numeric entry empties the box before regeneration, so BeregneResultat sees
        ' either no prefix or a numeric one.
        If Not IsNumeric(txtBankNummer.Text) Then
            txtBankNummer.Text = ""
        End If


        'Beregne resultat
        If intAntallBeregne <= 100 Then BeregneResultat()
    End Sub

    Private Sub cboKjonn_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboKjonn.SelectedIndexChanged
        'Beregne resultat
        If intAntallBeregne <= 100 Then BeregneResultat()
    End Sub

    Private Sub dtpFra_ValueChanged(sender As System.Object, e As System.EventArgs) Handles dtpFra.ValueChanged
        'Beregne resultat
        If intAntallBeregne <= 100 Then BeregneResultat()
    End Sub

    Private Sub dtpTil_ValueChanged(sender As System.Object, e As System.EventArgs) Handles dtpTil.ValueChanged
        'Beregne resultat
        If intAntallBeregne <= 100 Then BeregneResultat()
    End Sub

    ''' <summary>
    ''' Clicking a line in either result box copies that whole line.
    ''' </summary>
    Private Sub txtResult1_MouseClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles txtResult1.MouseClick
        SelectLineAndCopyToClipboard(txtResult1)
    End Sub

    Private Sub txtResult2_MouseClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles txtResult2.MouseClick
        SelectLineAndCopyToClipboard(txtResult2)
    End Sub


    ''' <summary>
    ''' TextBox has no declared type, so its members are resolved at run time; either result box can
    ''' be passed in.
    ''' </summary>
    Private Sub SelectLineAndCopyToClipboard(TextBox)
        Dim intLine As Integer
        Dim intLength As Integer
        Dim strSelectedText As String

        ' An empty box has no lines to index, so nothing is copied.
        If TextBox.Lines.Length = 0 Then Exit Sub

        'Tilordne verdier for selection line
        ' Line breaks before the caret give the line index; Mono's GetLineFromCharIndex counts from 1.
        intLine = UBound(Split(Mid(TextBox.Text, 1, TextBox.SelectionStart), vbLf))
        intLength = TextBox.Lines(intLine).Length

        'Velge hele raden og kopiere til clipboard.
        TextBox.SelectionStart = TextBox.GetFirstCharIndexOfCurrentLine
        TextBox.SelectionLength = intLength
        strSelectedText = TextBox.SelectedText
        If strSelectedText.Length = 0 Then
            'Nothing
        Else
            'Fjerne mellomrom
            strSelectedText = strSelectedText.Replace(" ", String.Empty)

            'Kopiere til clipboard
            Clipboard.SetDataObject(strSelectedText)
        End If
    End Sub

End Class
