<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMenu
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
        Me.PulsanteEs01 = New System.Windows.Forms.Button()
        Me.PulsanteEs02 = New System.Windows.Forms.Button()
        Me.PulsanteEs03 = New System.Windows.Forms.Button()
        Me.PulsanteEs04 = New System.Windows.Forms.Button()
        Me.PulsanteEs05 = New System.Windows.Forms.Button()
        Me.PulsanteEs06 = New System.Windows.Forms.Button()
        Me.PulsanteConfigura = New System.Windows.Forms.Button()
        Me.PulsanteEsci = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'PulsanteEs01
        '
        Me.PulsanteEs01.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PulsanteEs01.Location = New System.Drawing.Point(40, 40)
        Me.PulsanteEs01.Name = "PulsanteEs01"
        Me.PulsanteEs01.Size = New System.Drawing.Size(400, 55)
        Me.PulsanteEs01.TabIndex = 0
        Me.PulsanteEs01.Text = "1 - Più e meno uno"
        Me.PulsanteEs01.UseVisualStyleBackColor = True
        '
        'PulsanteEs02
        '
        Me.PulsanteEs02.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PulsanteEs02.Location = New System.Drawing.Point(40, 110)
        Me.PulsanteEs02.Name = "PulsanteEs02"
        Me.PulsanteEs02.Size = New System.Drawing.Size(400, 55)
        Me.PulsanteEs02.TabIndex = 1
        Me.PulsanteEs02.Text = "2 - Più e meno due"
        Me.PulsanteEs02.UseVisualStyleBackColor = True
        '
        'PulsanteEs03
        '
        Me.PulsanteEs03.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PulsanteEs03.Location = New System.Drawing.Point(40, 180)
        Me.PulsanteEs03.Name = "PulsanteEs03"
        Me.PulsanteEs03.Size = New System.Drawing.Size(400, 55)
        Me.PulsanteEs03.TabIndex = 2
        Me.PulsanteEs03.Text = "3 - Tutti i numeri"
        Me.PulsanteEs03.UseVisualStyleBackColor = True
        '
        'PulsanteEs04
        '
        Me.PulsanteEs04.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PulsanteEs04.Location = New System.Drawing.Point(40, 250)
        Me.PulsanteEs04.Name = "PulsanteEs04"
        Me.PulsanteEs04.Size = New System.Drawing.Size(400, 55)
        Me.PulsanteEs04.TabIndex = 3
        Me.PulsanteEs04.Text = "4 - Tra..."
        Me.PulsanteEs04.UseVisualStyleBackColor = True
        '
        'PulsanteEs05
        '
        Me.PulsanteEs05.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PulsanteEs05.Location = New System.Drawing.Point(40, 320)
        Me.PulsanteEs05.Name = "PulsanteEs05"
        Me.PulsanteEs05.Size = New System.Drawing.Size(400, 55)
        Me.PulsanteEs05.TabIndex = 4
        Me.PulsanteEs05.Text = "5 - Tra... ma non..."
        Me.PulsanteEs05.UseVisualStyleBackColor = True
        '
        'PulsanteEs06
        '
        Me.PulsanteEs06.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PulsanteEs06.Location = New System.Drawing.Point(40, 390)
        Me.PulsanteEs06.Name = "PulsanteEs06"
        Me.PulsanteEs06.Size = New System.Drawing.Size(400, 55)
        Me.PulsanteEs06.TabIndex = 5
        Me.PulsanteEs06.Text = "6 - Più e meno due"
        Me.PulsanteEs06.UseVisualStyleBackColor = True
        '
        'PulsanteConfigura
        '
        Me.PulsanteConfigura.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PulsanteConfigura.Location = New System.Drawing.Point(40, 460)
        Me.PulsanteConfigura.Name = "PulsanteConfigura"
        Me.PulsanteConfigura.Size = New System.Drawing.Size(400, 55)
        Me.PulsanteConfigura.TabIndex = 6
        Me.PulsanteConfigura.Text = "Configura"
        Me.PulsanteConfigura.UseVisualStyleBackColor = True
        '
        'PulsanteEsci
        '
        Me.PulsanteEsci.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PulsanteEsci.Location = New System.Drawing.Point(40, 530)
        Me.PulsanteEsci.Name = "PulsanteEsci"
        Me.PulsanteEsci.Size = New System.Drawing.Size(400, 55)
        Me.PulsanteEsci.TabIndex = 7
        Me.PulsanteEsci.Text = "Esci"
        Me.PulsanteEsci.UseVisualStyleBackColor = True
        '
        'FormMenu
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(960, 720)
        Me.Controls.Add(Me.PulsanteEsci)
        Me.Controls.Add(Me.PulsanteConfigura)
        Me.Controls.Add(Me.PulsanteEs06)
        Me.Controls.Add(Me.PulsanteEs05)
        Me.Controls.Add(Me.PulsanteEs04)
        Me.Controls.Add(Me.PulsanteEs03)
        Me.Controls.Add(Me.PulsanteEs02)
        Me.Controls.Add(Me.PulsanteEs01)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FormMenu"
        Me.Text = "ProbleminiLinea"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PulsanteEs01 As System.Windows.Forms.Button
    Friend WithEvents PulsanteEs02 As System.Windows.Forms.Button
    Friend WithEvents PulsanteEs03 As System.Windows.Forms.Button
    Friend WithEvents PulsanteEs04 As System.Windows.Forms.Button
    Friend WithEvents PulsanteEs05 As System.Windows.Forms.Button
    Friend WithEvents PulsanteEs06 As System.Windows.Forms.Button
    Friend WithEvents PulsanteConfigura As System.Windows.Forms.Button
    Friend WithEvents PulsanteEsci As System.Windows.Forms.Button
End Class
