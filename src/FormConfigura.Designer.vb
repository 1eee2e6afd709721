<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormConfigura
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim SpeechSynthesizer1 As Microsoft.Speech.Synthesis.SpeechSynthesizer = New Microsoft.Speech.Synthesis.SpeechSynthesizer()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormConfigura))
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.EsciToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WinFormResizer1 = New FengariSystem.Windows.Forms.WinFormResizer(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.RadioButton7 = New System.Windows.Forms.RadioButton()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.CtrlImpostaRinforzo1 = New LibBririvex.ctrlImpostaRinforzo()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.CtrlImpostazioni1 = New libSvMsp.ctrlImpostazioni()
        Me.CtrlImpostaScansione1 = New LibBririvex.ctrlImpostaScansione()
        Me.CtrlImpostaScansione2 = New LibBririvex.ctrlImpostaScansione()
        Me.MainMenu1.SuspendLayout()
        CType(Me.WinFormResizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EsciToolStripMenuItem})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(813, 28)
        Me.MainMenu1.TabIndex = 31
        '
        'EsciToolStripMenuItem
        '
        Me.EsciToolStripMenuItem.Name = "EsciToolStripMenuItem"
        Me.EsciToolStripMenuItem.Size = New System.Drawing.Size(46, 24)
        Me.EsciToolStripMenuItem.Text = "&Esci"
        '
        'WinFormResizer1
        '
        Me.WinFormResizer1.Name = "WinFormResizer1"
        Me.WinFormResizer1.ReferenceDpi = 120
        Me.WinFormResizer1.ReferenceHeight = 900
        Me.WinFormResizer1.ReferenceWidth = 1440
        Me.WinFormResizer1.SaveTargetBounds = False
        Me.WinFormResizer1.Target = Me
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 28)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(813, 576)
        Me.TabControl1.TabIndex = 34
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Panel2)
        Me.TabPage4.Location = New System.Drawing.Point(4, 25)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(805, 547)
        Me.TabPage4.TabIndex = 9
        Me.TabPage4.Text = "Scelte didattiche"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.RadioButton7)
        Me.Panel2.Controls.Add(Me.RadioButton6)
        Me.Panel2.Controls.Add(Me.RadioButton5)
        Me.Panel2.Location = New System.Drawing.Point(45, 75)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(200, 143)
        Me.Panel2.TabIndex = 29
        '
        'RadioButton7
        '
        Me.RadioButton7.AutoSize = True
        Me.RadioButton7.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton7.Location = New System.Drawing.Point(17, 90)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(74, 21)
        Me.RadioButton7.TabIndex = 2
        Me.RadioButton7.TabStop = True
        Me.RadioButton7.Text = "corsivo"
        Me.RadioButton7.UseVisualStyleBackColor = True
        '
        'RadioButton6
        '
        Me.RadioButton6.AutoSize = True
        Me.RadioButton6.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton6.Location = New System.Drawing.Point(17, 50)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(110, 21)
        Me.RadioButton6.TabIndex = 1
        Me.RadioButton6.TabStop = True
        Me.RadioButton6.Text = "MAIUSCOLO"
        Me.RadioButton6.UseVisualStyleBackColor = True
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Location = New System.Drawing.Point(17, 10)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(90, 21)
        Me.RadioButton5.TabIndex = 0
        Me.RadioButton5.TabStop = True
        Me.RadioButton5.Text = "minuscolo"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.AutoScroll = True
        Me.TabPage3.Controls.Add(Me.CtrlImpostaRinforzo1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(805, 547)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Rinforzo"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'CtrlImpostaRinforzo1
        '
        Me.CtrlImpostaRinforzo1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrlImpostaRinforzo1.Font = New System.Drawing.Font("Verdana", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CtrlImpostaRinforzo1.Location = New System.Drawing.Point(3, 3)
        Me.CtrlImpostaRinforzo1.Name = "CtrlImpostaRinforzo1"
        Me.CtrlImpostaRinforzo1.NomeImmagineNo = ""
        Me.CtrlImpostaRinforzo1.NomeImmagineSi = ""
        Me.CtrlImpostaRinforzo1.NomeSuonoNo = ""
        Me.CtrlImpostaRinforzo1.NomeSuonoSi = ""
        Me.CtrlImpostaRinforzo1.Size = New System.Drawing.Size(799, 541)
        Me.CtrlImpostaRinforzo1.SuoniAttivi = True
        Me.CtrlImpostaRinforzo1.TabIndex = 1
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.CtrlImpostazioni1)
        Me.TabPage6.Location = New System.Drawing.Point(4, 25)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(805, 547)
        Me.TabPage6.TabIndex = 8
        Me.TabPage6.Text = "Sintesi Vocale"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'CtrlImpostazioni1
        '
        Me.CtrlImpostazioni1.ColoreEvidenziaCarattere = System.Drawing.Color.Red
        Me.CtrlImpostazioni1.ColoreEvidenziaSfondo = System.Drawing.Color.Yellow
        Me.CtrlImpostazioni1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrlImpostazioni1.EvidenziaParolaDuranteLaLettura = False
        Me.CtrlImpostazioni1.Font = New System.Drawing.Font("Verdana", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CtrlImpostazioni1.ImpostaLetturaSincronizzata = False
        Me.CtrlImpostazioni1.Location = New System.Drawing.Point(3, 3)
        Me.CtrlImpostazioni1.MantieniEvidenziatoDuranteLettura = False
        SpeechSynthesizer1.Rate = 0
        SpeechSynthesizer1.TtsVolume = 100
        SpeechSynthesizer1.Volume = 100
        Me.CtrlImpostazioni1.MiaVoceImpostazioni = SpeechSynthesizer1
        Me.CtrlImpostazioni1.ModalitaEvidenziare = 0
        Me.CtrlImpostazioni1.Name = "CtrlImpostazioni1"
        Me.CtrlImpostazioni1.NomeVoce = "Microsoft Server Speech Text to Speech Voice (it-IT, Lucia)"
        Me.CtrlImpostazioni1.PermettiDisabilitareSintesi = True
        Me.CtrlImpostazioni1.Size = New System.Drawing.Size(799, 541)
        Me.CtrlImpostazioni1.TabIndex = 2
        Me.CtrlImpostazioni1.UsaSintesiVocale = True
        Me.CtrlImpostazioni1.VelocitaVoce = 0
        '
        'CtrlImpostaScansione1
        '
        Me.CtrlImpostaScansione1.BackColor = System.Drawing.Color.Transparent
        Me.CtrlImpostaScansione1.IntervalloScansione = 4
        Me.CtrlImpostaScansione1.Location = New System.Drawing.Point(66, 78)
        Me.CtrlImpostaScansione1.Name = "CtrlImpostaScansione1"
        Me.CtrlImpostaScansione1.Size = New System.Drawing.Size(533, 369)
        Me.CtrlImpostaScansione1.TabIndex = 0
        Me.CtrlImpostaScansione1.TipoInput = LibBririvex.ctrlImpostaScansione.EnumTipoInput.Mouse
        Me.CtrlImpostaScansione1.UtilizzaClic = False
        Me.CtrlImpostaScansione1.UtilizzaCursorePersonalizzato = True
        Me.CtrlImpostaScansione1.VisualizzaControlloPerClic = False
        '
        'CtrlImpostaScansione2
        '
        Me.CtrlImpostaScansione2.BackColor = System.Drawing.Color.Transparent
        Me.CtrlImpostaScansione2.IntervalloScansione = 4
        Me.CtrlImpostaScansione2.Location = New System.Drawing.Point(66, 78)
        Me.CtrlImpostaScansione2.Name = "CtrlImpostaScansione2"
        Me.CtrlImpostaScansione2.Size = New System.Drawing.Size(533, 369)
        Me.CtrlImpostaScansione2.TabIndex = 0
        Me.CtrlImpostaScansione2.TipoInput = LibBririvex.ctrlImpostaScansione.EnumTipoInput.Mouse
        Me.CtrlImpostaScansione2.UtilizzaClic = False
        Me.CtrlImpostaScansione2.UtilizzaCursorePersonalizzato = True
        Me.CtrlImpostaScansione2.VisualizzaControlloPerClic = False
        '
        'FormConfigura
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(813, 604)
        Me.ControlBox = False
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(2, 27)
        Me.Name = "FormConfigura"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        CType(Me.WinFormResizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents EsciToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Friend WithEvents WinFormResizer1 As FengariSystem.Windows.Forms.WinFormResizer
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents RadioButton7 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents CtrlImpostaRinforzo1 As LibBririvex.ctrlImpostaRinforzo
    Friend WithEvents CtrlImpostazioni1 As libSvMsp.ctrlImpostazioni
    Friend WithEvents CtrlImpostaScansione1 As LibBririvex.ctrlImpostaScansione
    Friend WithEvents CtrlImpostaScansione2 As LibBririvex.ctrlImpostaScansione
End Class
