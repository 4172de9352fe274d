Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Driver frmMain slik brukeren gjør: vinduet vises, så skrives, forlates og klikkes det.
''' </summary>
Friend Module Hjelp

    Function VisSkjema() As frmMain
        Dim f As New frmMain
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Skriver i boksen og flytter fokus videre, så LostFocus kjører.</summary>
    Sub SkrivOgForlat(f As frmMain, boks As TextBox, tekst As String)
        boks.Focus()
        boks.Text = tekst
        f.btnSjekkOmGyldig.Focus()
        Application.DoEvents()
    End Sub

    ''' <summary>Skriver nummeret og klikker "Sjekk om gyldig"; returnerer linjene i svaret.</summary>
    Function Sjekk(f As frmMain, nummer As String) As String()
        SkrivOgForlat(f, f.txtSjekkOmGyldig, nummer)
        f.btnSjekkOmGyldig.PerformClick()
        Return f.txtSjekkResultat.Text.Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    ''' <summary>Trykker en tast i vinduet, som Enter eller Esc.</summary>
    Sub Tast(f As frmMain, tast As Keys)
        GetType(Form).GetMethod("ProcessDialogKey", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {tast})
        Application.DoEvents()
    End Sub

    ''' <summary>Klikker i linje nr. (fra 0) i en resultatboks.</summary>
    Sub KlikkLinje(boks As TextBox, linje As Integer)
        boks.Select(boks.GetFirstCharIndexFromLine(linje) + 2, 0)
        GetType(Control).GetMethod("OnMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(boks, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
    End Sub

    ''' <summary>Fødselsdatoen i et fødsels-, D- eller H-nummer.</summary>
    Function Fodselsdato(nr As String) As Date
        Dim iDag As Integer = CInt(Mid(nr, 1, 2)) Mod 40
        Dim iMaaned As Integer = CInt(Mid(nr, 3, 2)) Mod 40
        Return New Date(SjekkSSN_Fodselsar(nr), iMaaned, iDag)
    End Function

End Module
