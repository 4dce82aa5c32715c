''' <summary>
''' Lets the user view and change the application's stored preferences: sounds, how many proposals
''' to show (one to five), and which details of each proposal to display. On load, the form places
''' its controls at fixed coordinates and copies each My.Settings value into its control. The OK
''' button copies the control values back, the restore button writes fixed defaults, and the cancel
''' button leaves the settings untouched. Each button closes the form afterwards. The five radio
''' buttons map to NumeroProposte by position, so their array order must stay the same in the load
''' and OK handlers.
''' </summary>
Public Class Opzioni

    Private Sub Opzioni_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Size = New System.Drawing.Size(290, 370)
        CheckBoxSuoni.SetBounds(20, 20, 100, 25)

        GroupBox1.SetBounds(20, 50, 250, 40)
        RadioButton1.SetBounds(0, 20, 50, 20)
        RadioButton2.SetBounds(50, 20, 50, 20)
        RadioButton3.SetBounds(100, 20, 50, 20)
        RadioButton4.SetBounds(150, 20, 50, 20)
        RadioButton5.SetBounds(200, 20, 50, 20)

        GroupBox2.SetBounds(20, 100, 250, 200)
        CheckBoxNumeroProposta.SetBounds(50, 20, 150, 25)
        CheckBoxNumerocambi.SetBounds(50, 45, 150, 25)
        CheckBoxDurata.SetBounds(50, 70, 150, 25)
        CheckBoxNumeroTreno.SetBounds(50, 95, 150, 25)
        CheckBoxNomeTreno.SetBounds(50, 120, 150, 25)
        CheckBoxServizi.SetBounds(50, 145, 150, 25)
        CheckBoxFermateIntermedie.SetBounds(50, 170, 150, 25)

        ButtonOk.SetBounds(20, 310, 70, 23)
        ButtonAnnulla.SetBounds(110, 310, 70, 23)
        ButtonRipristina.SetBounds(200, 310, 70, 23)

        Dim PulsantiProposte() As RadioButton = {RadioButton1, RadioButton2, RadioButton3, RadioButton4, RadioButton5}

        ' Position i stands for the value i + 1, so a stored 3 checks RadioButton3, and a stored
        ' value outside 1 to 5 leaves every button unchecked.
        For i As Integer = 0 To PulsantiProposte.Length - 1
            If My.Settings.NumeroProposte = (i + 1) Then
                PulsantiProposte(i).Checked = True
            Else
                PulsantiProposte(i).Checked = False
            End If
        Next

        CheckBoxSuoni.Checked = My.Settings.Suoni
        CheckBoxNumeroProposta.Checked = My.Settings.Proposta
        CheckBoxNumerocambi.Checked = My.Settings.Cambi
        ' Durata and Servizi are kept as text, so they go through CBool here and through CStr when
        ' saved; the round trip relies on the "True"/"False" text that CStr produces.
        CheckBoxDurata.Checked = CBool(My.Settings.Durata)
        CheckBoxNumeroTreno.Checked = My.Settings.NumeroTreno
        CheckBoxNomeTreno.Checked = My.Settings.NomeTreno
        CheckBoxServizi.Checked = CBool(My.Settings.Servizi)
        CheckBoxFermateIntermedie.Checked = My.Settings.Fermate

    End Sub

    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        Dim PulsantiProposte() As RadioButton = {RadioButton1, RadioButton2, RadioButton3, RadioButton4, RadioButton5}

        ' If no button is checked, the loop ends without writing, and NumeroProposte keeps its
        ' previous value.
        For i As Integer = 0 To PulsantiProposte.Length - 1
            If PulsantiProposte(i).Checked = True Then
                My.Settings.NumeroProposte = CUShort(i + 1)
                Exit For
            End If
        Next

        My.Settings.Suoni = CheckBoxSuoni.Checked
        My.Settings.Proposta = CheckBoxNumeroProposta.Checked
        My.Settings.Cambi = CheckBoxNumerocambi.Checked
        My.Settings.Durata = CStr(CheckBoxDurata.Checked)
        My.Settings.NumeroTreno = CheckBoxNumeroTreno.Checked
        My.Settings.NomeTreno = CheckBoxNomeTreno.Checked
        My.Settings.Servizi = CStr(CheckBoxServizi.Checked)
        My.Settings.Fermate = CheckBoxFermateIntermedie.Checked

        Me.Close()

    End Sub

    Private Sub ButtonRipristina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRipristina.Click
        ' Defaults are written straight to My.Settings without updating the controls, and the form
        ' then closes, so the new values appear only the next time the form opens.
        My.Settings.Suoni = True

        My.Settings.NumeroProposte = 3
        My.Settings.Proposta = True
        My.Settings.NumeroTreno = True
        My.Settings.NomeTreno = True
        My.Settings.Cambi = True
        My.Settings.Durata = CStr(True)
        My.Settings.Fermate = False
        My.Settings.Servizi = CStr(False)
        Me.Close()
    End Sub

    Private Sub ButtonAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAnnulla.Click
        Me.Close()
    End Sub

End Class
