' Drives each user job in frmMain from start to finish: starting the program, generating
' organisation, birth and bank account numbers, checking typed numbers, cleaning input, copying a
' result line, hiding the calculation panel and closing. Each test opens its own form through
' VisSkjema inside Using, so no form state carries over from one test to the next. Typing, keys
' and clicks go through the Hjelp helpers, which move focus so LostFocus runs and call protected
' form methods by reflection. Generated lines are checked by pattern and by the module's own
' validation functions.
Imports System.Globalization
Imports System.Threading

''' <summary>
''' En kort test for hver jobb brukeren gjør i frmMain.
''' </summary>
Public Class JobTests

    <Fact>
    Public Sub Start_apner_vinduet_som_hovedvindu()
        ' Starting the built executable tests the real startup path, which VisSkjema skips.
        ' UseShellExecute must be False for standard error to be redirected.
        Dim info As New ProcessStartInfo(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "NummerBeregninger.exe")) With {.UseShellExecute = False, .RedirectStandardError = True}
        Using p As Process = Process.Start(info)
            ' Uten hovedvindu stopper programmet straks med NoStartupFormException.
            Dim bStoppet As Boolean = p.WaitForExit(5000)
            If Not bStoppet Then p.Kill()
            ' A process still running after five seconds is the passing case and is killed first.
            ' If it exited, the message adds whatever it wrote to standard error, so a startup
            ' exception shows its text.
            Assert.False(bStoppet, info.FileName & p.StandardError.ReadToEnd())
        End Using

        ' The results box already holds ten valid numbers before any click, so the form must
        ' generate numbers when it is shown.
        Using f = VisSkjema()
            Assert.Equal("NummerBeregninger (1.0.0) - SolviRen", f.Text)
            Assert.True(f.rbOrganisasjonsnummer.Checked)
            Assert.Equal("10", f.txtAntall.Text)
            Assert.Equal("Vilkårlig", f.cboKjonn.Text)
            Assert.Equal("Vanlig fødselsnummer", f.cboFodselsnummer.Text)
            Assert.Equal(New Date(1950, 1, 1), f.dtpFra.Value)
            ' Only the date part is compared, since the picker's value may carry a time of day.
            Assert.Equal(Today, f.dtpTil.Value.Date)
            Assert.Equal(10, f.txtResult1.Lines.Length)
            Assert.All(f.txtResult1.Lines, Sub(nr) Assert.True(SjekkOrgNR(nr), nr))
        End Using
    End Sub

    <Fact>
    Public Sub Organisasjonsnummer_lages_med_8_eller_9_forst()
        Using f = VisSkjema()
            f.btnBeregne.PerformClick()
            Assert.Equal(10, f.txtResult1.Lines.Length)
            For Each nr In f.txtResult1.Lines
                ' Nine digits with 8 or 9 first, for example 974760673.
                Assert.Matches("^[89][0-9]{8}$", nr)
                Assert.True(SjekkOrgNR(nr), nr)
            Next
            Assert.Equal("(10 nummer er beregnet)", f.lblBeregner.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Fodselsnummer_lages_av_valgt_type_kjonn_og_periode()
        Using f = VisSkjema()
            ' No button is clicked in this test, so changing the radio button, the pickers and the
            ' combo boxes must each regenerate the list.
            f.rbFodselsnummer.Checked = True
            f.dtpFra.Value = New Date(1990, 3, 1)
            f.dtpTil.Value = New Date(1994, 6, 30)
            ' Vanlig med kun kvinner, D-nummer med kun menn og H-nummer med kun kvinner.
            For Each valg In {({0, 1}), ({1, 2}), ({3, 1})}
                f.cboFodselsnummer.SelectedIndex = valg(0)
                f.cboKjonn.SelectedIndex = valg(1)
                Assert.Equal(10, f.txtResult1.Lines.Length)
                For Each nr In f.txtResult1.Lines
                    Assert.True(SjekkSSN(nr), nr)
                    Assert.Equal(valg(0) + 1, SjekkSSN_TypeNummer(nr))
                    Assert.Equal(If(valg(1) = 1, "F", "M"), SjekkSSN_Kjonn(nr))
                    ' Fodselsdato takes day and month Mod 40, so the offsets in D and H numbers
                    ' are removed before the date is compared.
                    Assert.InRange(Fodselsdato(nr), f.dtpFra.Value, f.dtpTil.Value)
                Next
            Next
            ' Fra etter Til gir datoer mellom de to.
            f.dtpFra.Value = New Date(1996, 1, 1)
            For Each nr In f.txtResult1.Lines
                ' The bounds are swapped here because Fra is now later than Til.
                Assert.InRange(Fodselsdato(nr), f.dtpTil.Value, f.dtpFra.Value)
            Next
            ' This type reports type number 3 and disables the gender and period panel, but every
            ' line must still pass SjekkSSN.
            f.cboFodselsnummer.SelectedIndex = 2
            Assert.False(f.panelFodselsnummer.Enabled)
            For Each nr In f.txtResult1.Lines
                Assert.True(SjekkSSN(nr), nr)
                Assert.Equal(3, SjekkSSN_TypeNummer(nr))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub Bankkontonummer_lages_med_prefiks_og_IBAN()
        Using f = VisSkjema()
            f.rbBankkontonummer.Checked = True
            ' Setting the bank number text regenerates both boxes: 8601 plus seven digits gives an
            ' 11-digit account, and the IBAN is NO, two check digits and the same account.
            f.txtBankNummer.Text = "8601"
            Dim kontoer = f.txtResult1.Lines, ibaner = f.txtResult2.Lines
            Assert.Equal(10, kontoer.Length)
            Assert.Equal(10, ibaner.Length)
            For i = 0 To 9
                Assert.Matches("^8601[0-9]{7}$", kontoer(i))
                Assert.True(SjekkNorskBankkontoNr(kontoer(i)), kontoer(i))
                Assert.Matches("^NO[0-9]{2}" & kontoer(i) & "$", ibaner(i))
                Assert.True(SjekkIBAN(ibaner(i)), ibaner(i))
            Next
            ' A known example, where the check digits 29 are computed from the BBAN and the
            ' country code alone.
            Assert.Equal("GB29NWBK60161331926819", SjekkIBAN_BeregneIBAN("NWBK60161331926819", "GB"))
        End Using
    End Sub

    <Fact>
    Public Sub Antall_rettes_og_over_100_venter_paa_Beregne()
        Dim kultur = Thread.CurrentThread.CurrentCulture
        ' The invariant culture makes "2.6" read as 2.6, which rounds to 3. The original culture
        ' is restored in Finally, so later tests are not affected.
        Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture
        Try
            Using f = VisSkjema()
                SkrivOgForlat(f, f.txtAntall, "abc")
                ' Text that is not a number is turned into 1.
                Assert.Equal("1", f.txtAntall.Text)
                SkrivOgForlat(f, f.txtAntall, "2.6")
                Assert.Equal("3", f.txtAntall.Text)
                f.rbBankkontonummer.Checked = True
                Assert.Equal(3, f.txtResult1.Lines.Length)

                SkrivOgForlat(f, f.txtAntall, "150")
                f.rbOrganisasjonsnummer.Checked = True
                ' Above 100, switching the radio button leaves the box empty until Beregne is
                ' clicked.
                Assert.Equal("", f.txtResult1.Text)
                f.btnBeregne.PerformClick()
                Assert.Equal(150, f.txtResult1.Lines.Length)
                Assert.Equal("(150 nummer er beregnet)", f.lblBeregner.Text)
            End Using
        Finally
            Thread.CurrentThread.CurrentCulture = kultur
        End Try
    End Sub

    <Fact>
    Public Sub Sjekk_organisasjonsnummer_med_knapp_og_Enter()
        Using f = VisSkjema()
            ' A valid organisation number is shown in groups of three, and the answer has a single
            ' line.
            Assert.Equal({"974 760 673 er et gyldig organisasjonsnummer."}, Sjekk(f, "974760673"))
            f.rbSjekkOrgNr.Checked = True
            f.txtSjekkOmGyldig.Text = "974760674"
            Tast(f, Keys.Enter)
            ' Enter runs the check through ProcessDialogKey. An invalid number is echoed as typed,
            ' without grouping.
            Assert.Equal("974760674 er ikke et gyldig organisasjonsnummer.", f.txtSjekkResultat.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Sjekk_11_siffer_som_bankkonto_og_fodselsnummer()
        Using f = VisSkjema()
            ' Under the default filter an 11-digit number is checked both as a bank account and as
            ' a birth number. A valid one is grouped as 4-2-5 or 6-5, and an invalid one is shown
            ' ungrouped.
            Assert.Equal({"8601 11 17947 er et gyldig bankkontonummer.", "86011117947 er ikke et gyldig fødselsnummer."}, Sjekk(f, "86011117947"))
            Assert.Equal({"01019012480 er ikke et gyldig bankkontonummer.",
                          "010190 12480 er et gyldig fødselsnumer.",
                          "* Personen er en kvinne, og er født den 01.01.1990."}, Sjekk(f, "01019012480"))
        End Using
    End Sub

    <Fact>
    Public Sub Sjekk_IBAN()
        Using f = VisSkjema()
            ' A valid IBAN is printed in groups of four, followed by the country name and the code
            ' from HentBankBranchCode.
            Assert.Equal({"NO93 8601 1117 947 er et gyldig IBAN nummer.",
                          "* Tilhører en bankkonto i: Norge.",
                          "* Bank- og bankfilialkode er: 8601."}, Sjekk(f, "NO93 8601 1117 947"))
            Assert.Equal({"GB29 NWBK 6016 1331 9268 19 er et gyldig IBAN nummer.",
                          "* Tilhører en bankkonto i: Storbritannia.",
                          "* Bank- og bankfilialkode er: NWBK601613."}, Sjekk(f, "GB29 NWBK 6016 1331 9268 19"))
            ' Changing the last digit breaks the mod 97 check. The rejected IBAN is echoed after
            ' cleaning, with its spaces gone.
            Assert.Equal({"NO9386011117948 er ikke et gyldig IBAN nummer."}, Sjekk(f, "NO93 8601 1117 948"))
        End Using
    End Sub

    <Fact>
    Public Sub Nummeret_renses_naar_boksen_forlates()
        Using f = VisSkjema()
            ' Leaving the box removes the spaces and the separators . / \ * and -.
            SkrivOgForlat(f, f.txtSjekkOmGyldig, " 9 7.4/7\6*0-673")
            Assert.Equal("974760673", f.txtSjekkOmGyldig.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Klikk_paa_linje_kopierer_den_uten_mellomrom()
        Using f = VisSkjema()
            f.rbBankkontonummer.Checked = True
            KlikkLinje(f.txtResult2, 1)
            ' The lines in txtResult2 carry no spaces, so the copied text equals the line itself.
            Assert.Equal(f.txtResult2.Lines(1), Clipboard.GetText())

            f.txtResult1.Text = "8601 11 17947" & vbCrLf & "974 760 673"
            KlikkLinje(f.txtResult1, 1)
            ' The line is copied with its spaces removed.
            Assert.Equal("974760673", Clipboard.GetText())
        End Using
    End Sub

    <Fact>
    Public Sub Beregninger_skjules_og_vises()
        Using f = VisSkjema()
            f.btnBeregneFelter.PerformClick()
            Assert.False(f.panelBeregne.Visible)
            ' These are the fixed form heights with the panel hidden and shown, so a layout change
            ' must update both numbers.
            Assert.Equal(243, f.Height)
            Assert.Equal("Vis beregninger", f.btnBeregneFelter.Text)
            f.btnBeregneFelter.PerformClick()
            Assert.True(f.panelBeregne.Visible)
            Assert.Equal(599, f.Height)
            Assert.Equal("Skjul beregninger", f.btnBeregneFelter.Text)
            Assert.True(f.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub Avslutt_og_Esc_lukker_vinduet()
        ' There is no Using here, because both Avslutt and Esc must dispose the form themselves.
        Dim f = VisSkjema()
        f.btnAvslutt.PerformClick()
        Assert.True(f.IsDisposed)
        f = VisSkjema()
        Tast(f, Keys.Escape)
        Assert.True(f.IsDisposed)
    End Sub

End Class
