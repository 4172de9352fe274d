''' <summary>
''' Reglene og greinene som jobbene hviler på.
''' </summary>
Public Class RuleTests

    ''' <summary>
    ''' Each row selects a filter radio button by name, checks the number and compares the answer
    ''' line by line. A "|" separates the expected lines because InlineData takes one string. The XX
    ''' row shows that an unknown country still passes the check: its name falls back to the code,
    ''' and no bank code line is printed.
    ''' </summary>
    <Theory>
    <InlineData("rbSjekkAlle", "123456785", "123 456 785 validerer som organisasjonsnummer men er ikke gyldig.")>
    <InlineData("rbSjekkAlle", "97476067A", "97476067A er ikke et gyldig organisasjonsnummer.")>
    <InlineData("rbSjekkFodselsNr", "974760673", "974760673 er ikke et fødselsnummer.")>
    <InlineData("rbSjekkBankKontoNr", "974760673", "974760673 er ikke et bankkontonummer / IBAN-nummer.")>
    <InlineData("rbSjekkBankKontoNr", "01234567897", "0123 45 67897 er et gyldig bankkontonummer.")>
    <InlineData("rbSjekkBankKontoNr", "01234567898", "01234567898 er ikke et gyldig bankkontonummer.")>
    <InlineData("rbSjekkBankKontoNr", "86011117948", "86011117948 er ikke et gyldig bankkontonummer.")>
    <InlineData("rbSjekkOrgNr", "86011117947", "86011117947 er ikke et organisasjonsnummer.")>
    <InlineData("rbSjekkFodselsNr", "41019012393", "410190 12393 er et gyldig D-nummer.|* Personen er en mann, og er født den 01.01.1990.")>
    <InlineData("rbSjekkFodselsNr", "01419012382", "014190 12382 er et gyldig H-nummer.|* Personen er en mann, og er født den 01.01.1990.")>
    <InlineData("rbSjekkFodselsNr", "88010112308", "880101 12308 er et gyldig FH-nummer.")>
    <InlineData("rbSjekkFodselsNr", "01016060085", "010160 60085 er et gyldig fødselsnumer.|* Personen er en kvinne, og er født den 01.01.1860.")>
    <InlineData("rbSjekkFodselsNr", "01011060044", "010110 60044 er et gyldig fødselsnumer.|* Personen er en kvinne, og er født den 01.01.2010.")>
    <InlineData("rbSjekkFodselsNr", "01015090045", "010150 90045 er et gyldig fødselsnumer.|* Personen er en kvinne, og er født den 01.01.1950.")>
    <InlineData("rbSjekkFodselsNr", "01015080082", "01015080082 er ikke et gyldig gyldig fødselsnumer.")>
    <InlineData("rbSjekkFodselsNr", "01019012481", "01019012481 er ikke et gyldig fødselsnummer.")>
    <InlineData("rbSjekkAlle", "FR14 2004 1010 0505 0001 3M02 606", "FR14 2004 1010 0505 0001 3M02 606 er et gyldig IBAN nummer.|* Tilhører en bankkonto i: Frankrike.|* Bank- og bankfilialkode er: 2004101005.")>
    <InlineData("rbSjekkAlle", "FR14 2004 1010 0505 0001 3M02 607", "FR1420041010050500013M02607 er ikke et gyldig IBAN nummer.")>
    <InlineData("rbSjekkBankKontoNr", "XX08 1234 5678 901", "XX08 1234 5678 901 er et gyldig IBAN nummer.|* Tilhører en bankkonto i: XX.")>
    <InlineData("rbSjekkOrgNr", "NO9386011117947", "NO9386011117947 er ikke et organisasjonsnummer.")>
    Public Sub Sjekk_gir_svaret_for_filter_og_nummer(filter As String, nummer As String, svar As String)
        Using f = VisSkjema()
            ' Searching all children finds the radio button even inside a panel, and the first
            ' match is used.
            CType(f.Controls.Find(filter, True)(0), RadioButton).Checked = True
            Assert.Equal(svar.Split("|"c), Sjekk(f, nummer))
        End Using
    End Sub

    <Theory>
    <InlineData("")>
    <InlineData("0")>
    <InlineData("12")>
    <InlineData("123")>
    Public Sub Bankkontonummer_har_11_siffer_for_hver_prefikslengde(prefiks As String)
        Using f = VisSkjema()
            f.rbBankkontonummer.Checked = True
            f.txtBankNummer.Text = prefiks
            For Each konto In f.txtResult1.Lines
                ' An empty prefix lets the account begin with any digit from 1 to 8. Every prefix
                ' length must still give 11 digits that validate.
                Assert.Matches("^" & If(prefiks = "", "[1-8]", prefiks) & "[0-9]+$", konto)
                Assert.Equal(11, konto.Length)
                Assert.True(SjekkNorskBankkontoNr(konto), konto)
            Next
            Assert.All(f.txtResult2.Lines, Sub(iban) Assert.True(SjekkIBAN(iban), iban))
        End Using
    End Sub

    <Theory>
    <InlineData(1860)>
    <InlineData(1920)>
    <InlineData(1960)>
    <InlineData(2010)>
    Public Sub Fodselsnummer_faar_individnummer_for_sitt_aarhundre(aar As Integer)
        Using f = VisSkjema()
            ' A hundred numbers over a two-year window in each century give the generator many
            ' chances to choose an individual number outside that century.
            SkrivOgForlat(f, f.txtAntall, "100")
            f.rbFodselsnummer.Checked = True
            f.dtpFra.Value = New Date(aar, 1, 1)
            f.dtpTil.Value = New Date(aar + 1, 12, 31)
            For Each nr In f.txtResult1.Lines
                Assert.True(SjekkSSN(nr), nr)
                Assert.InRange(Fodselsdato(nr), f.dtpFra.Value, f.dtpTil.Value)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub IBAN_formateres_og_gir_land_og_bankkode()
        ' The input is upper-cased and the separators are removed. The 15 characters then get
        ' spaces inserted at 12, 8 and 4, from the back, giving NO93 8601 1117 947.
        Assert.Equal("NO93 8601 1117 947", FormaterIBAN("no93 8601-1117947"))
        Assert.Equal("Norge (NO)", SjekkIBAN_LandNavn("no93.8601.1117947", True))
        Assert.Equal("Tyskland", SjekkIBAN_LandNavn("DE89370400440532013000", False))
        ' DE reads 8 characters from position 5, right after the country code and check digits.
        Assert.Equal("37040044", HentBankBranchCode("de89 3704 0044 0532 0130 00"))
        ' IT starts one character later, which skips the letter X, so Mid reads 10 characters from
        ' position 6.
        Assert.Equal("0542811101", HentBankBranchCode("IT60X0542811101000000123456"))
        ' A country missing from the table gives Nothing and not an empty string.
        Assert.Null(HentBankBranchCode("XX0812345678901"))
    End Sub

End Class
