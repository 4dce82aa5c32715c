<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class Opzioni
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CheckBoxSuoni = New System.Windows.Forms.CheckBox
        Me.CheckBoxFermateIntermedie = New System.Windows.Forms.CheckBox
        Me.ButtonAnnulla = New System.Windows.Forms.Button
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.RadioButton4 = New System.Windows.Forms.RadioButton
        Me.CheckBoxServizi = New System.Windows.Forms.CheckBox
        Me.CheckBoxNomeTreno = New System.Windows.Forms.CheckBox
        Me.CheckBoxNumeroTreno = New System.Windows.Forms.CheckBox
        Me.RadioButton5 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.CheckBoxDurata = New System.Windows.Forms.CheckBox
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.ButtonOk = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.CheckBoxNumerocambi = New System.Windows.Forms.CheckBox
        Me.CheckBoxNumeroProposta = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ButtonRipristina = New System.Windows.Forms.Button
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CheckBoxSuoni
        '
        Me.CheckBoxSuoni.AccessibleDescription = "Attiva/disattiva i suoni del programma"
        Me.CheckBoxSuoni.AccessibleName = "Suoni"
        Me.CheckBoxSuoni.Location = New System.Drawing.Point(30, 30)
        Me.CheckBoxSuoni.Name = "CheckBoxSuoni"
        Me.CheckBoxSuoni.Size = New System.Drawing.Size(53, 25)
        Me.CheckBoxSuoni.TabIndex = 0
        Me.CheckBoxSuoni.Text = "Suoni"
        Me.CheckBoxSuoni.UseVisualStyleBackColor = True
        '
        'CheckBoxFermateIntermedie
        '
        Me.CheckBoxFermateIntermedie.AccessibleDescription = "Le fermate intermedie"
        Me.CheckBoxFermateIntermedie.AccessibleName = "LeFermateIntermedie"
        Me.CheckBoxFermateIntermedie.AutoSize = True
        Me.CheckBoxFermateIntermedie.Location = New System.Drawing.Point(64, 64)
        Me.CheckBoxFermateIntermedie.Name = "CheckBoxFermateIntermedie"
        Me.CheckBoxFermateIntermedie.Size = New System.Drawing.Size(115, 17)
        Me.CheckBoxFermateIntermedie.TabIndex = 7
        Me.CheckBoxFermateIntermedie.Text = "Fermate intermedie"
        Me.CheckBoxFermateIntermedie.UseVisualStyleBackColor = True
        '
        'ButtonAnnulla
        '
        Me.ButtonAnnulla.AccessibleDescription = "Annulla le modifiche e chiude la finestra"
        Me.ButtonAnnulla.AccessibleName = "AnnullaLeModifiche"
        Me.ButtonAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonAnnulla.Location = New System.Drawing.Point(98, 250)
        Me.ButtonAnnulla.Name = "ButtonAnnulla"
        Me.ButtonAnnulla.Size = New System.Drawing.Size(75, 23)
        Me.ButtonAnnulla.TabIndex = 9
        Me.ButtonAnnulla.Text = "Annulla"
        Me.ButtonAnnulla.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(60, 47)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton3.TabIndex = 2
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "3"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Location = New System.Drawing.Point(68, 55)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton4.TabIndex = 3
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.Text = "4"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'CheckBoxServizi
        '
        Me.CheckBoxServizi.AccessibleDescription = "I servizi offerti"
        Me.CheckBoxServizi.AccessibleName = "ServiziDelTreno"
        Me.CheckBoxServizi.AutoSize = True
        Me.CheckBoxServizi.Location = New System.Drawing.Point(48, 118)
        Me.CheckBoxServizi.Name = "CheckBoxServizi"
        Me.CheckBoxServizi.Size = New System.Drawing.Size(57, 17)
        Me.CheckBoxServizi.TabIndex = 6
        Me.CheckBoxServizi.Text = "Servizi"
        Me.CheckBoxServizi.UseVisualStyleBackColor = True
        '
        'CheckBoxNomeTreno
        '
        Me.CheckBoxNomeTreno.AccessibleDescription = "Il nome del treno"
        Me.CheckBoxNomeTreno.AccessibleName = "IlNomeDelTreno"
        Me.CheckBoxNomeTreno.AutoSize = True
        Me.CheckBoxNomeTreno.Location = New System.Drawing.Point(48, 95)
        Me.CheckBoxNomeTreno.Name = "CheckBoxNomeTreno"
        Me.CheckBoxNomeTreno.Size = New System.Drawing.Size(85, 17)
        Me.CheckBoxNomeTreno.TabIndex = 5
        Me.CheckBoxNomeTreno.Text = "Nome Treno"
        Me.CheckBoxNomeTreno.UseVisualStyleBackColor = True
        '
        'CheckBoxNumeroTreno
        '
        Me.CheckBoxNumeroTreno.AccessibleDescription = "Il numero identificativo del treno"
        Me.CheckBoxNumeroTreno.AccessibleName = "IlNumeroDelTreno"
        Me.CheckBoxNumeroTreno.AutoSize = True
        Me.CheckBoxNumeroTreno.Location = New System.Drawing.Point(50, 75)
        Me.CheckBoxNumeroTreno.Name = "CheckBoxNumeroTreno"
        Me.CheckBoxNumeroTreno.Size = New System.Drawing.Size(94, 17)
        Me.CheckBoxNumeroTreno.TabIndex = 4
        Me.CheckBoxNumeroTreno.Text = "Numero Treno"
        Me.CheckBoxNumeroTreno.UseVisualStyleBackColor = True
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Location = New System.Drawing.Point(76, 63)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton5.TabIndex = 4
        Me.RadioButton5.TabStop = True
        Me.RadioButton5.Text = "5"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(56, 15)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "2"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'CheckBoxDurata
        '
        Me.CheckBoxDurata.AccessibleDescription = "Durata complessiva del viaggio"
        Me.CheckBoxDurata.AccessibleName = "LaDurataComplessivaDelViaggio"
        Me.CheckBoxDurata.AutoSize = True
        Me.CheckBoxDurata.Location = New System.Drawing.Point(44, 54)
        Me.CheckBoxDurata.Name = "CheckBoxDurata"
        Me.CheckBoxDurata.Size = New System.Drawing.Size(71, 17)
        Me.CheckBoxDurata.TabIndex = 2
        Me.CheckBoxDurata.Text = "La durata"
        Me.CheckBoxDurata.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(0, 13)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "1"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'ButtonOk
        '
        Me.ButtonOk.AccessibleDescription = "Salva le modifiche è chiude la finestra"
        Me.ButtonOk.AccessibleName = "SalvaLeModifiche"
        Me.ButtonOk.Location = New System.Drawing.Point(13, 250)
        Me.ButtonOk.Name = "ButtonOk"
        Me.ButtonOk.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOk.TabIndex = 8
        Me.ButtonOk.Text = "Ok"
        Me.ButtonOk.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.AccessibleDescription = "Includere o meno dettagli della ricerca"
        Me.GroupBox2.AccessibleName = "IncludiNelleProposteDiViaggio"
        Me.GroupBox2.Controls.Add(Me.CheckBoxFermateIntermedie)
        Me.GroupBox2.Controls.Add(Me.CheckBoxServizi)
        Me.GroupBox2.Controls.Add(Me.CheckBoxNomeTreno)
        Me.GroupBox2.Controls.Add(Me.CheckBoxNumeroTreno)
        Me.GroupBox2.Controls.Add(Me.CheckBoxDurata)
        Me.GroupBox2.Controls.Add(Me.CheckBoxNumerocambi)
        Me.GroupBox2.Controls.Add(Me.CheckBoxNumeroProposta)
        Me.GroupBox2.Location = New System.Drawing.Point(44, 105)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(185, 146)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Visualizza nelle proposte di viaggio:"
        '
        'CheckBoxNumerocambi
        '
        Me.CheckBoxNumerocambi.AccessibleDescription = "Il numero di cambi"
        Me.CheckBoxNumerocambi.AccessibleName = "IlNumeroDiCambi"
        Me.CheckBoxNumerocambi.AutoSize = True
        Me.CheckBoxNumerocambi.Location = New System.Drawing.Point(49, 35)
        Me.CheckBoxNumerocambi.Name = "CheckBoxNumerocambi"
        Me.CheckBoxNumerocambi.Size = New System.Drawing.Size(94, 17)
        Me.CheckBoxNumerocambi.TabIndex = 1
        Me.CheckBoxNumerocambi.Text = "Numero cambi"
        Me.CheckBoxNumerocambi.UseVisualStyleBackColor = True
        '
        'CheckBoxNumeroProposta
        '
        Me.CheckBoxNumeroProposta.AccessibleDescription = "Il numero della proposta"
        Me.CheckBoxNumeroProposta.AccessibleName = "IlNumeroDellaProposta"
        Me.CheckBoxNumeroProposta.AutoSize = True
        Me.CheckBoxNumeroProposta.Location = New System.Drawing.Point(52, 15)
        Me.CheckBoxNumeroProposta.Name = "CheckBoxNumeroProposta"
        Me.CheckBoxNumeroProposta.Size = New System.Drawing.Size(108, 17)
        Me.CheckBoxNumeroProposta.TabIndex = 0
        Me.CheckBoxNumeroProposta.Text = "Numero Proposta"
        Me.CheckBoxNumeroProposta.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.AccessibleDescription = "Il numero delle proposte che si desidera vengano cercate"
        Me.GroupBox1.AccessibleName = "NumeroDelleProposteCheSiDesideraVenganoCercate"
        Me.GroupBox1.Controls.Add(Me.RadioButton5)
        Me.GroupBox1.Controls.Add(Me.RadioButton4)
        Me.GroupBox1.Controls.Add(Me.RadioButton3)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Location = New System.Drawing.Point(30, 60)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox1.Size = New System.Drawing.Size(250, 50)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Numero proposte per pagina"
        '
        'ButtonRipristina
        '
        Me.ButtonRipristina.AccessibleDescription = "Ripristina le impostazzioni predefinite"
        Me.ButtonRipristina.AccessibleName = "RipristinaImpostazioniPredefinite"
        Me.ButtonRipristina.Location = New System.Drawing.Point(183, 250)
        Me.ButtonRipristina.Name = "ButtonRipristina"
        Me.ButtonRipristina.Size = New System.Drawing.Size(75, 23)
        Me.ButtonRipristina.TabIndex = 10
        Me.ButtonRipristina.Text = "Ripristina"
        Me.ButtonRipristina.UseVisualStyleBackColor = True
        '
        'Opzioni
        '
        Me.AcceptButton = Me.ButtonOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonAnnulla
        Me.ClientSize = New System.Drawing.Size(292, 293)
        Me.Controls.Add(Me.ButtonAnnulla)
        Me.Controls.Add(Me.ButtonOk)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ButtonRipristina)
        Me.Controls.Add(Me.CheckBoxSuoni)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Opzioni"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Opzioni"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CheckBoxSuoni As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxFermateIntermedie As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonAnnulla As System.Windows.Forms.Button
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBoxServizi As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxNomeTreno As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxNumeroTreno As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBoxDurata As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents ButtonOk As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxNumerocambi As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxNumeroProposta As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonRipristina As System.Windows.Forms.Button
End Class
