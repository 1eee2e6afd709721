<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormEs06
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormEs06))
        Me.WinFormResizer1 = New FengariSystem.Windows.Forms.WinFormResizer(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.mnuAzzera = New System.Windows.Forms.ToolStripMenuItem()
        Me.EserciziCompletatiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ApriFoglioOpenOfficeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalvaPDFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEsci = New System.Windows.Forms.ToolStripMenuItem()
        Me.PulsanteAvanti = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.AxShockwaveFlash1 = New AxShockwaveFlashObjects.AxShockwaveFlash()
        Me.ButtonParla = New System.Windows.Forms.Button()
        Me.CtrlEsattiErratiVerticale1 = New LibBririvex.ctrlEsattiErratiVerticale()
        Me.LabelConsegna = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxGino = New System.Windows.Forms.TextBox()
        Me.TextBoxBetta = New System.Windows.Forms.TextBox()
        Me.PulsanteConferma = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TimerAvvio = New System.Windows.Forms.Timer(Me.components)
        CType(Me.WinFormResizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainMenu1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.AxShockwaveFlash1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAzzera, Me.EserciziCompletatiToolStripMenuItem, Me.mnuEsci})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(960, 28)
        Me.MainMenu1.TabIndex = 17
        '
        'mnuAzzera
        '
        Me.mnuAzzera.Name = "mnuAzzera"
        Me.mnuAzzera.Size = New System.Drawing.Size(119, 24)
        Me.mnuAzzera.Text = "&Azzera esercizi"
        '
        'EserciziCompletatiToolStripMenuItem
        '
        Me.EserciziCompletatiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ApriFoglioOpenOfficeToolStripMenuItem, Me.SalvaPDFToolStripMenuItem})
        Me.EserciziCompletatiToolStripMenuItem.Name = "EserciziCompletatiToolStripMenuItem"
        Me.EserciziCompletatiToolStripMenuItem.Size = New System.Drawing.Size(146, 24)
        Me.EserciziCompletatiToolStripMenuItem.Text = "E&sercizi completati"
        '
        'ApriFoglioOpenOfficeToolStripMenuItem
        '
        Me.ApriFoglioOpenOfficeToolStripMenuItem.Name = "ApriFoglioOpenOfficeToolStripMenuItem"
        Me.ApriFoglioOpenOfficeToolStripMenuItem.Size = New System.Drawing.Size(230, 24)
        Me.ApriFoglioOpenOfficeToolStripMenuItem.Text = "Apri foglio OpenOffice"
        '
        'SalvaPDFToolStripMenuItem
        '
        Me.SalvaPDFToolStripMenuItem.Name = "SalvaPDFToolStripMenuItem"
        Me.SalvaPDFToolStripMenuItem.Size = New System.Drawing.Size(230, 24)
        Me.SalvaPDFToolStripMenuItem.Text = "Salva PDF"
        '
        'mnuEsci
        '
        Me.mnuEsci.Name = "mnuEsci"
        Me.mnuEsci.Size = New System.Drawing.Size(46, 24)
        Me.mnuEsci.Text = "&Esci"
        '
        'PulsanteAvanti
        '
        Me.PulsanteAvanti.BackColor = System.Drawing.SystemColors.Control
        Me.PulsanteAvanti.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PulsanteAvanti.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PulsanteAvanti.Image = CType(resources.GetObject("PulsanteAvanti.Image"), System.Drawing.Image)
        Me.PulsanteAvanti.Location = New System.Drawing.Point(856, 648)
        Me.PulsanteAvanti.Name = "PulsanteAvanti"
        Me.PulsanteAvanti.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PulsanteAvanti.Size = New System.Drawing.Size(80, 60)
        Me.PulsanteAvanti.TabIndex = 37
        Me.PulsanteAvanti.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PulsanteAvanti.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.AxShockwaveFlash1)
        Me.Panel1.Location = New System.Drawing.Point(12, 37)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(813, 439)
        Me.Panel1.TabIndex = 40
        '
        'AxShockwaveFlash1
        '
        Me.AxShockwaveFlash1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AxShockwaveFlash1.Enabled = True
        Me.AxShockwaveFlash1.Location = New System.Drawing.Point(0, 0)
        Me.AxShockwaveFlash1.Name = "AxShockwaveFlash1"
        Me.AxShockwaveFlash1.OcxState = CType(resources.GetObject("AxShockwaveFlash1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxShockwaveFlash1.Size = New System.Drawing.Size(813, 439)
        Me.AxShockwaveFlash1.TabIndex = 0
        '
        'ButtonParla
        '
        Me.ButtonParla.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonParla.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonParla.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonParla.Image = CType(resources.GetObject("ButtonParla.Image"), System.Drawing.Image)
        Me.ButtonParla.Location = New System.Drawing.Point(660, 648)
        Me.ButtonParla.Name = "ButtonParla"
        Me.ButtonParla.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtonParla.Size = New System.Drawing.Size(80, 60)
        Me.ButtonParla.TabIndex = 78
        Me.ButtonParla.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButtonParla.UseVisualStyleBackColor = False
        Me.ButtonParla.Visible = False
        '
        'CtrlEsattiErratiVerticale1
        '
        Me.CtrlEsattiErratiVerticale1.BackColor = System.Drawing.Color.Transparent
        Me.CtrlEsattiErratiVerticale1.ColoreEtichette = System.Drawing.Color.Black
        Me.CtrlEsattiErratiVerticale1.DimensioneFont = 10
        Me.CtrlEsattiErratiVerticale1.Location = New System.Drawing.Point(831, 47)
        Me.CtrlEsattiErratiVerticale1.Name = "CtrlEsattiErratiVerticale1"
        Me.CtrlEsattiErratiVerticale1.Size = New System.Drawing.Size(123, 150)
        Me.CtrlEsattiErratiVerticale1.StringaErrati = "Errati"
        Me.CtrlEsattiErratiVerticale1.StringaEsatti = "Esatti"
        Me.CtrlEsattiErratiVerticale1.TabIndex = 80
        '
        'LabelConsegna
        '
        Me.LabelConsegna.BackColor = System.Drawing.Color.White
        Me.LabelConsegna.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelConsegna.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelConsegna.ForeColor = System.Drawing.Color.Black
        Me.LabelConsegna.Location = New System.Drawing.Point(21, 508)
        Me.LabelConsegna.Name = "LabelConsegna"
        Me.LabelConsegna.Size = New System.Drawing.Size(467, 123)
        Me.LabelConsegna.TabIndex = 81
        Me.LabelConsegna.Text = " "
        Me.LabelConsegna.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(536, 505)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(82, 137)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 82
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(743, 505)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(82, 137)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 83
        Me.PictureBox2.TabStop = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(743, 482)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 17)
        Me.Label1.TabIndex = 84
        Me.Label1.Text = "Gino"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(533, 485)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 17)
        Me.Label2.TabIndex = 85
        Me.Label2.Text = "Betta"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxGino
        '
        Me.TextBoxGino.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxGino.Location = New System.Drawing.Point(810, 549)
        Me.TextBoxGino.MaxLength = 2
        Me.TextBoxGino.Name = "TextBoxGino"
        Me.TextBoxGino.Size = New System.Drawing.Size(74, 44)
        Me.TextBoxGino.TabIndex = 86
        Me.TextBoxGino.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxBetta
        '
        Me.TextBoxBetta.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxBetta.Location = New System.Drawing.Point(602, 549)
        Me.TextBoxBetta.MaxLength = 2
        Me.TextBoxBetta.Name = "TextBoxBetta"
        Me.TextBoxBetta.Size = New System.Drawing.Size(74, 44)
        Me.TextBoxBetta.TabIndex = 87
        Me.TextBoxBetta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PulsanteConferma
        '
        Me.PulsanteConferma.BackColor = System.Drawing.SystemColors.Control
        Me.PulsanteConferma.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PulsanteConferma.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PulsanteConferma.Image = CType(resources.GetObject("PulsanteConferma.Image"), System.Drawing.Image)
        Me.PulsanteConferma.Location = New System.Drawing.Point(758, 648)
        Me.PulsanteConferma.Name = "PulsanteConferma"
        Me.PulsanteConferma.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PulsanteConferma.Size = New System.Drawing.Size(80, 60)
        Me.PulsanteConferma.TabIndex = 88
        Me.PulsanteConferma.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PulsanteConferma.UseVisualStyleBackColor = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'TimerAvvio
        '
        Me.TimerAvvio.Interval = 500
        '
        'FormEs02
        '
        Me.AllowDrop = True
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(960, 720)
        Me.Controls.Add(Me.PulsanteConferma)
        Me.Controls.Add(Me.TextBoxBetta)
        Me.Controls.Add(Me.TextBoxGino)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.LabelConsegna)
        Me.Controls.Add(Me.CtrlEsattiErratiVerticale1)
        Me.Controls.Add(Me.ButtonParla)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PulsanteAvanti)
        Me.Controls.Add(Me.MainMenu1)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FormEs06"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.WinFormResizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.AxShockwaveFlash1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents WinFormResizer1 As FengariSystem.Windows.Forms.WinFormResizer
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents mnuAzzera As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EserciziCompletatiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ApriFoglioOpenOfficeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEsci As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents PulsanteAvanti As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents AxShockwaveFlash1 As AxShockwaveFlashObjects.AxShockwaveFlash
    Friend WithEvents SalvaPDFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ButtonParla As System.Windows.Forms.Button
    Friend WithEvents CtrlEsattiErratiVerticale1 As LibBririvex.ctrlEsattiErratiVerticale
    Friend WithEvents LabelConsegna As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Public WithEvents PulsanteConferma As System.Windows.Forms.Button
    Friend WithEvents TextBoxBetta As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxGino As System.Windows.Forms.TextBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents TimerAvvio As System.Windows.Forms.Timer
End Class
