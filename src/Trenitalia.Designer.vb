<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Trenitalia
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.MenuDelProgramma = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuNuovaRicerca = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuOpzioni = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuInfoSu = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.MenuEsci = New System.Windows.Forms.ToolStripMenuItem
        Me.PanelRisultato = New System.Windows.Forms.Panel
        Me.TextBoxRisultato = New System.Windows.Forms.TextBox
        Me.PanelRicerca = New System.Windows.Forms.Panel
        Me.ButtonCerca = New System.Windows.Forms.Button
        Me.PanelMinuti = New System.Windows.Forms.Panel
        Me.TextBoxMinuti = New System.Windows.Forms.TextBox
        Me.LabelMinuti = New System.Windows.Forms.Label
        Me.PanelOra = New System.Windows.Forms.Panel
        Me.TextBoxOra = New System.Windows.Forms.TextBox
        Me.LabelOra = New System.Windows.Forms.Label
        Me.PanelAnno = New System.Windows.Forms.Panel
        Me.TextBoxAnno = New System.Windows.Forms.TextBox
        Me.LabelAnno = New System.Windows.Forms.Label
        Me.PanelMese = New System.Windows.Forms.Panel
        Me.TextBoxMese = New System.Windows.Forms.TextBox
        Me.LabelMese = New System.Windows.Forms.Label
        Me.PanelGiorno = New System.Windows.Forms.Panel
        Me.TextBoxGiorno = New System.Windows.Forms.TextBox
        Me.LabelGiorno = New System.Windows.Forms.Label
        Me.PanelArrivo = New System.Windows.Forms.Panel
        Me.TextBoxArrivo = New System.Windows.Forms.TextBox
        Me.LabelArrivo = New System.Windows.Forms.Label
        Me.PanelPartenza = New System.Windows.Forms.Panel
        Me.TextBoxPartenza = New System.Windows.Forms.TextBox
        Me.LabelPartenza = New System.Windows.Forms.Label
        Me.PanelBrowser = New System.Windows.Forms.Panel
        Me.Browser = New System.Windows.Forms.WebBrowser
        Me.MenuStrip1.SuspendLayout()
        Me.PanelRisultato.SuspendLayout()
        Me.PanelRicerca.SuspendLayout()
        Me.PanelMinuti.SuspendLayout()
        Me.PanelOra.SuspendLayout()
        Me.PanelAnno.SuspendLayout()
        Me.PanelMese.SuspendLayout()
        Me.PanelGiorno.SuspendLayout()
        Me.PanelArrivo.SuspendLayout()
        Me.PanelPartenza.SuspendLayout()
        Me.PanelBrowser.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.AutoSize = False
        Me.MenuStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuDelProgramma})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 183)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(232, 20)
        Me.MenuStrip1.TabIndex = 4
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'MenuDelProgramma
        '
        Me.MenuDelProgramma.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuNuovaRicerca, Me.MenuOpzioni, Me.MenuInfoSu, Me.toolStripSeparator, Me.MenuEsci})
        Me.MenuDelProgramma.Name = "MenuDelProgramma"
        Me.MenuDelProgramma.Size = New System.Drawing.Size(45, 16)
        Me.MenuDelProgramma.Text = "&Menu"
        '
        'MenuNuovaRicerca
        '
        Me.MenuNuovaRicerca.Name = "MenuNuovaRicerca"
        Me.MenuNuovaRicerca.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.MenuNuovaRicerca.Size = New System.Drawing.Size(220, 22)
        Me.MenuNuovaRicerca.Text = "Nuova ricerca"
        '
        'MenuOpzioni
        '
        Me.MenuOpzioni.Name = "MenuOpzioni"
        Me.MenuOpzioni.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.MenuOpzioni.Size = New System.Drawing.Size(220, 22)
        Me.MenuOpzioni.Text = "Opzioni..."
        '
        'MenuInfoSu
        '
        Me.MenuInfoSu.Name = "MenuInfoSu"
        Me.MenuInfoSu.ShortcutKeyDisplayString = "CTRL + I"
        Me.MenuInfoSu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.MenuInfoSu.Size = New System.Drawing.Size(220, 22)
        Me.MenuInfoSu.Text = "Informazioni su..."
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(217, 6)
        '
        'MenuEsci
        '
        Me.MenuEsci.Name = "MenuEsci"
        Me.MenuEsci.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.MenuEsci.Size = New System.Drawing.Size(220, 22)
        Me.MenuEsci.Text = "Esci"
        '
        'PanelRisultato
        '
        Me.PanelRisultato.Controls.Add(Me.TextBoxRisultato)
        Me.PanelRisultato.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelRisultato.Location = New System.Drawing.Point(0, 0)
        Me.PanelRisultato.Margin = New System.Windows.Forms.Padding(3, 50, 3, 3)
        Me.PanelRisultato.Name = "PanelRisultato"
        Me.PanelRisultato.Size = New System.Drawing.Size(232, 203)
        Me.PanelRisultato.TabIndex = 5
        '
        'TextBoxRisultato
        '
        Me.TextBoxRisultato.AccessibleDescription = ""
        Me.TextBoxRisultato.AccessibleName = ""
        Me.TextBoxRisultato.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxRisultato.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxRisultato.Location = New System.Drawing.Point(0, 0)
        Me.TextBoxRisultato.Multiline = True
        Me.TextBoxRisultato.Name = "TextBoxRisultato"
        Me.TextBoxRisultato.ReadOnly = True
        Me.TextBoxRisultato.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxRisultato.Size = New System.Drawing.Size(232, 203)
        Me.TextBoxRisultato.TabIndex = 0
        Me.TextBoxRisultato.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PanelRicerca
        '
        Me.PanelRicerca.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelRicerca.Controls.Add(Me.ButtonCerca)
        Me.PanelRicerca.Controls.Add(Me.PanelMinuti)
        Me.PanelRicerca.Controls.Add(Me.PanelOra)
        Me.PanelRicerca.Controls.Add(Me.PanelAnno)
        Me.PanelRicerca.Controls.Add(Me.PanelMese)
        Me.PanelRicerca.Controls.Add(Me.PanelGiorno)
        Me.PanelRicerca.Controls.Add(Me.PanelArrivo)
        Me.PanelRicerca.Controls.Add(Me.PanelPartenza)
        Me.PanelRicerca.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelRicerca.Location = New System.Drawing.Point(0, 0)
        Me.PanelRicerca.Name = "PanelRicerca"
        Me.PanelRicerca.Size = New System.Drawing.Size(232, 183)
        Me.PanelRicerca.TabIndex = 8
        '
        'ButtonCerca
        '
        Me.ButtonCerca.Location = New System.Drawing.Point(160, 145)
        Me.ButtonCerca.Name = "ButtonCerca"
        Me.ButtonCerca.Size = New System.Drawing.Size(60, 20)
        Me.ButtonCerca.TabIndex = 7
        Me.ButtonCerca.Text = "Cerca"
        Me.ButtonCerca.UseVisualStyleBackColor = True
        '
        'PanelMinuti
        '
        Me.PanelMinuti.Controls.Add(Me.TextBoxMinuti)
        Me.PanelMinuti.Controls.Add(Me.LabelMinuti)
        Me.PanelMinuti.Location = New System.Drawing.Point(90, 130)
        Me.PanelMinuti.Name = "PanelMinuti"
        Me.PanelMinuti.Size = New System.Drawing.Size(60, 35)
        Me.PanelMinuti.TabIndex = 6
        '
        'TextBoxMinuti
        '
        Me.TextBoxMinuti.AccessibleDescription = "Minuti dopo l'ora della partenza"
        Me.TextBoxMinuti.AccessibleName = "Minuti"
        Me.TextBoxMinuti.Location = New System.Drawing.Point(0, 15)
        Me.TextBoxMinuti.MaxLength = 2
        Me.TextBoxMinuti.Name = "TextBoxMinuti"
        Me.TextBoxMinuti.Size = New System.Drawing.Size(90, 20)
        Me.TextBoxMinuti.TabIndex = 1
        '
        'LabelMinuti
        '
        Me.LabelMinuti.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMinuti.Location = New System.Drawing.Point(0, 0)
        Me.LabelMinuti.Name = "LabelMinuti"
        Me.LabelMinuti.Size = New System.Drawing.Size(60, 35)
        Me.LabelMinuti.TabIndex = 0
        Me.LabelMinuti.Text = "Minuti:"
        Me.LabelMinuti.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PanelOra
        '
        Me.PanelOra.Controls.Add(Me.TextBoxOra)
        Me.PanelOra.Controls.Add(Me.LabelOra)
        Me.PanelOra.Location = New System.Drawing.Point(20, 130)
        Me.PanelOra.Name = "PanelOra"
        Me.PanelOra.Size = New System.Drawing.Size(60, 35)
        Me.PanelOra.TabIndex = 5
        '
        'TextBoxOra
        '
        Me.TextBoxOra.AccessibleDescription = "L'ora in cui si vuol partire"
        Me.TextBoxOra.AccessibleName = "Ora"
        Me.TextBoxOra.Location = New System.Drawing.Point(0, 15)
        Me.TextBoxOra.MaxLength = 2
        Me.TextBoxOra.Name = "TextBoxOra"
        Me.TextBoxOra.Size = New System.Drawing.Size(60, 20)
        Me.TextBoxOra.TabIndex = 1
        '
        'LabelOra
        '
        Me.LabelOra.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelOra.Location = New System.Drawing.Point(0, 0)
        Me.LabelOra.Name = "LabelOra"
        Me.LabelOra.Size = New System.Drawing.Size(60, 35)
        Me.LabelOra.TabIndex = 0
        Me.LabelOra.Text = "Ora:"
        Me.LabelOra.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PanelAnno
        '
        Me.PanelAnno.Controls.Add(Me.TextBoxAnno)
        Me.PanelAnno.Controls.Add(Me.LabelAnno)
        Me.PanelAnno.Location = New System.Drawing.Point(160, 90)
        Me.PanelAnno.Name = "PanelAnno"
        Me.PanelAnno.Size = New System.Drawing.Size(60, 35)
        Me.PanelAnno.TabIndex = 4
        '
        'TextBoxAnno
        '
        Me.TextBoxAnno.AccessibleDescription = "L'anno della partenza"
        Me.TextBoxAnno.AccessibleName = "AnnoDellaPartenza"
        Me.TextBoxAnno.Location = New System.Drawing.Point(0, 15)
        Me.TextBoxAnno.MaxLength = 4
        Me.TextBoxAnno.Name = "TextBoxAnno"
        Me.TextBoxAnno.Size = New System.Drawing.Size(60, 20)
        Me.TextBoxAnno.TabIndex = 1
        '
        'LabelAnno
        '
        Me.LabelAnno.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelAnno.Location = New System.Drawing.Point(0, 0)
        Me.LabelAnno.Name = "LabelAnno"
        Me.LabelAnno.Size = New System.Drawing.Size(60, 35)
        Me.LabelAnno.TabIndex = 0
        Me.LabelAnno.Text = "Anno:"
        Me.LabelAnno.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PanelMese
        '
        Me.PanelMese.Controls.Add(Me.TextBoxMese)
        Me.PanelMese.Controls.Add(Me.LabelMese)
        Me.PanelMese.Location = New System.Drawing.Point(90, 90)
        Me.PanelMese.Name = "PanelMese"
        Me.PanelMese.Size = New System.Drawing.Size(60, 35)
        Me.PanelMese.TabIndex = 3
        '
        'TextBoxMese
        '
        Me.TextBoxMese.AccessibleDescription = "Il mese in cui si vuol partire"
        Me.TextBoxMese.AccessibleName = "MeseDellaPartenza"
        Me.TextBoxMese.Location = New System.Drawing.Point(0, 15)
        Me.TextBoxMese.MaxLength = 2
        Me.TextBoxMese.Name = "TextBoxMese"
        Me.TextBoxMese.Size = New System.Drawing.Size(60, 20)
        Me.TextBoxMese.TabIndex = 1
        '
        'LabelMese
        '
        Me.LabelMese.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMese.Location = New System.Drawing.Point(0, 0)
        Me.LabelMese.Name = "LabelMese"
        Me.LabelMese.Size = New System.Drawing.Size(60, 35)
        Me.LabelMese.TabIndex = 0
        Me.LabelMese.Text = "Mese:"
        Me.LabelMese.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PanelGiorno
        '
        Me.PanelGiorno.Controls.Add(Me.TextBoxGiorno)
        Me.PanelGiorno.Controls.Add(Me.LabelGiorno)
        Me.PanelGiorno.Location = New System.Drawing.Point(20, 90)
        Me.PanelGiorno.Name = "PanelGiorno"
        Me.PanelGiorno.Size = New System.Drawing.Size(60, 35)
        Me.PanelGiorno.TabIndex = 2
        '
        'TextBoxGiorno
        '
        Me.TextBoxGiorno.AccessibleDescription = "Il giorno in cui si vuol partire"
        Me.TextBoxGiorno.AccessibleName = "GiornoDellaPartenza"
        Me.TextBoxGiorno.Location = New System.Drawing.Point(0, 15)
        Me.TextBoxGiorno.MaxLength = 2
        Me.TextBoxGiorno.Name = "TextBoxGiorno"
        Me.TextBoxGiorno.Size = New System.Drawing.Size(60, 20)
        Me.TextBoxGiorno.TabIndex = 1
        '
        'LabelGiorno
        '
        Me.LabelGiorno.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelGiorno.Location = New System.Drawing.Point(0, 0)
        Me.LabelGiorno.Name = "LabelGiorno"
        Me.LabelGiorno.Size = New System.Drawing.Size(60, 35)
        Me.LabelGiorno.TabIndex = 0
        Me.LabelGiorno.Text = "Giorno:"
        Me.LabelGiorno.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PanelArrivo
        '
        Me.PanelArrivo.Controls.Add(Me.TextBoxArrivo)
        Me.PanelArrivo.Controls.Add(Me.LabelArrivo)
        Me.PanelArrivo.Location = New System.Drawing.Point(20, 50)
        Me.PanelArrivo.Name = "PanelArrivo"
        Me.PanelArrivo.Size = New System.Drawing.Size(200, 35)
        Me.PanelArrivo.TabIndex = 1
        '
        'TextBoxArrivo
        '
        Me.TextBoxArrivo.AccessibleDescription = "La stazione di arrivo"
        Me.TextBoxArrivo.AccessibleName = "StazioneDiArrivo"
        Me.TextBoxArrivo.Location = New System.Drawing.Point(0, 15)
        Me.TextBoxArrivo.MaxLength = 50
        Me.TextBoxArrivo.Name = "TextBoxArrivo"
        Me.TextBoxArrivo.Size = New System.Drawing.Size(200, 20)
        Me.TextBoxArrivo.TabIndex = 1
        '
        'LabelArrivo
        '
        Me.LabelArrivo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelArrivo.Location = New System.Drawing.Point(0, 0)
        Me.LabelArrivo.Name = "LabelArrivo"
        Me.LabelArrivo.Size = New System.Drawing.Size(200, 35)
        Me.LabelArrivo.TabIndex = 0
        Me.LabelArrivo.Text = "Dove vuoi arrivare?"
        Me.LabelArrivo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PanelPartenza
        '
        Me.PanelPartenza.Controls.Add(Me.TextBoxPartenza)
        Me.PanelPartenza.Controls.Add(Me.LabelPartenza)
        Me.PanelPartenza.Location = New System.Drawing.Point(20, 10)
        Me.PanelPartenza.Name = "PanelPartenza"
        Me.PanelPartenza.Size = New System.Drawing.Size(200, 35)
        Me.PanelPartenza.TabIndex = 0
        '
        'TextBoxPartenza
        '
        Me.TextBoxPartenza.AccessibleDescription = "La stazione di partenza"
        Me.TextBoxPartenza.AccessibleName = "StazioneDiPartenza"
        Me.TextBoxPartenza.Location = New System.Drawing.Point(0, 15)
        Me.TextBoxPartenza.MaxLength = 50
        Me.TextBoxPartenza.Name = "TextBoxPartenza"
        Me.TextBoxPartenza.Size = New System.Drawing.Size(200, 20)
        Me.TextBoxPartenza.TabIndex = 1
        '
        'LabelPartenza
        '
        Me.LabelPartenza.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelPartenza.Location = New System.Drawing.Point(0, 0)
        Me.LabelPartenza.Name = "LabelPartenza"
        Me.LabelPartenza.Size = New System.Drawing.Size(200, 35)
        Me.LabelPartenza.TabIndex = 0
        Me.LabelPartenza.Text = "Da dove vuoi partire?"
        Me.LabelPartenza.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PanelBrowser
        '
        Me.PanelBrowser.Controls.Add(Me.Browser)
        Me.PanelBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelBrowser.Location = New System.Drawing.Point(0, 0)
        Me.PanelBrowser.Name = "PanelBrowser"
        Me.PanelBrowser.Size = New System.Drawing.Size(232, 183)
        Me.PanelBrowser.TabIndex = 9
        '
        'Browser
        '
        Me.Browser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Browser.Location = New System.Drawing.Point(0, 0)
        Me.Browser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.Browser.Name = "Browser"
        Me.Browser.Size = New System.Drawing.Size(232, 183)
        Me.Browser.TabIndex = 8
        '
        'Trenitalia
        '
        Me.AcceptButton = Me.ButtonCerca
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(232, 203)
        Me.Controls.Add(Me.PanelBrowser)
        Me.Controls.Add(Me.PanelRicerca)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.PanelRisultato)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Trenitalia"
        Me.Text = "ZalreRen"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.PanelRisultato.ResumeLayout(False)
        Me.PanelRisultato.PerformLayout()
        Me.PanelRicerca.ResumeLayout(False)
        Me.PanelMinuti.ResumeLayout(False)
        Me.PanelMinuti.PerformLayout()
        Me.PanelOra.ResumeLayout(False)
        Me.PanelOra.PerformLayout()
        Me.PanelAnno.ResumeLayout(False)
        Me.PanelAnno.PerformLayout()
        Me.PanelMese.ResumeLayout(False)
        Me.PanelMese.PerformLayout()
        Me.PanelGiorno.ResumeLayout(False)
        Me.PanelGiorno.PerformLayout()
        Me.PanelArrivo.ResumeLayout(False)
        Me.PanelArrivo.PerformLayout()
        Me.PanelPartenza.ResumeLayout(False)
        Me.PanelPartenza.PerformLayout()
        Me.PanelBrowser.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents MenuDelProgramma As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuNuovaRicerca As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuOpzioni As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuEsci As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelRisultato As System.Windows.Forms.Panel
    Friend WithEvents TextBoxRisultato As System.Windows.Forms.TextBox
    Friend WithEvents PanelRicerca As System.Windows.Forms.Panel
    Friend WithEvents ButtonCerca As System.Windows.Forms.Button
    Friend WithEvents PanelMinuti As System.Windows.Forms.Panel
    Friend WithEvents TextBoxMinuti As System.Windows.Forms.TextBox
    Friend WithEvents LabelMinuti As System.Windows.Forms.Label
    Friend WithEvents PanelOra As System.Windows.Forms.Panel
    Friend WithEvents TextBoxOra As System.Windows.Forms.TextBox
    Friend WithEvents LabelOra As System.Windows.Forms.Label
    Friend WithEvents PanelAnno As System.Windows.Forms.Panel
    Friend WithEvents TextBoxAnno As System.Windows.Forms.TextBox
    Friend WithEvents LabelAnno As System.Windows.Forms.Label
    Friend WithEvents PanelMese As System.Windows.Forms.Panel
    Friend WithEvents TextBoxMese As System.Windows.Forms.TextBox
    Friend WithEvents LabelMese As System.Windows.Forms.Label
    Friend WithEvents PanelGiorno As System.Windows.Forms.Panel
    Friend WithEvents TextBoxGiorno As System.Windows.Forms.TextBox
    Friend WithEvents LabelGiorno As System.Windows.Forms.Label
    Friend WithEvents PanelArrivo As System.Windows.Forms.Panel
    Friend WithEvents TextBoxArrivo As System.Windows.Forms.TextBox
    Friend WithEvents LabelArrivo As System.Windows.Forms.Label
    Friend WithEvents PanelPartenza As System.Windows.Forms.Panel
    Friend WithEvents TextBoxPartenza As System.Windows.Forms.TextBox
    Friend WithEvents LabelPartenza As System.Windows.Forms.Label
    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PanelBrowser As System.Windows.Forms.Panel
    Friend WithEvents Browser As System.Windows.Forms.WebBrowser
    Friend WithEvents MenuInfoSu As System.Windows.Forms.ToolStripMenuItem
End Class
