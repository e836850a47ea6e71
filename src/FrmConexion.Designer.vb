<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1726")> _
Partial Class FrmConexion
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CmbServidor = New System.Windows.Forms.ComboBox()
        Me.LblBases = New System.Windows.Forms.Label()
        Me.ChkListaBD = New System.Windows.Forms.CheckedListBox()
        Me.GrpAutentificacion = New System.Windows.Forms.GroupBox()
        Me.RdoAut2 = New System.Windows.Forms.RadioButton()
        Me.RdoAut1 = New System.Windows.Forms.RadioButton()
        Me.PanelAut = New System.Windows.Forms.Panel()
        Me.TxtPassword = New System.Windows.Forms.TextBox()
        Me.TxtUsuario = New System.Windows.Forms.TextBox()
        Me.LblPassword = New System.Windows.Forms.Label()
        Me.LblUsuario = New System.Windows.Forms.Label()
        Me.BtnGuardarCnx = New System.Windows.Forms.Button()
        Me.BtnInstancias = New System.Windows.Forms.Button()
        Me.LblServidor = New System.Windows.Forms.Label()
        Me.GrpAutentificacion.SuspendLayout()
        Me.PanelAut.SuspendLayout()
        Me.SuspendLayout()
        '
        'CmbServidor
        '
        Me.CmbServidor.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbServidor.FormattingEnabled = True
        Me.CmbServidor.Location = New System.Drawing.Point(205, 35)
        Me.CmbServidor.Name = "CmbServidor"
        Me.CmbServidor.Size = New System.Drawing.Size(250, 28)
        Me.CmbServidor.TabIndex = 28
        '
        'LblBases
        '
        Me.LblBases.AutoSize = True
        Me.LblBases.BackColor = System.Drawing.Color.Transparent
        Me.LblBases.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblBases.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.LblBases.Location = New System.Drawing.Point(62, 252)
        Me.LblBases.Name = "LblBases"
        Me.LblBases.Size = New System.Drawing.Size(134, 20)
        Me.LblBases.TabIndex = 27
        Me.LblBases.Text = "Bases de datos"
        '
        'ChkListaBD
        '
        Me.ChkListaBD.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkListaBD.FormattingEnabled = True
        Me.ChkListaBD.Location = New System.Drawing.Point(62, 277)
        Me.ChkListaBD.Name = "ChkListaBD"
        Me.ChkListaBD.Size = New System.Drawing.Size(437, 193)
        Me.ChkListaBD.TabIndex = 26
        '
        'GrpAutentificacion
        '
        Me.GrpAutentificacion.BackColor = System.Drawing.Color.Transparent
        Me.GrpAutentificacion.Controls.Add(Me.RdoAut2)
        Me.GrpAutentificacion.Controls.Add(Me.RdoAut1)
        Me.GrpAutentificacion.Controls.Add(Me.PanelAut)
        Me.GrpAutentificacion.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpAutentificacion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.GrpAutentificacion.Location = New System.Drawing.Point(62, 86)
        Me.GrpAutentificacion.Name = "GrpAutentificacion"
        Me.GrpAutentificacion.Size = New System.Drawing.Size(437, 135)
        Me.GrpAutentificacion.TabIndex = 25
        Me.GrpAutentificacion.TabStop = False
        Me.GrpAutentificacion.Text = " Autenticación"
        '
        'RdoAut2
        '
        Me.RdoAut2.AutoSize = True
        Me.RdoAut2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RdoAut2.ForeColor = System.Drawing.Color.White
        Me.RdoAut2.Location = New System.Drawing.Point(183, 23)
        Me.RdoAut2.Name = "RdoAut2"
        Me.RdoAut2.Size = New System.Drawing.Size(119, 24)
        Me.RdoAut2.TabIndex = 7
        Me.RdoAut2.TabStop = True
        Me.RdoAut2.Text = "SQL Server"
        Me.RdoAut2.UseVisualStyleBackColor = True
        '
        'RdoAut1
        '
        Me.RdoAut1.AutoSize = True
        Me.RdoAut1.Checked = True
        Me.RdoAut1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RdoAut1.ForeColor = System.Drawing.Color.White
        Me.RdoAut1.Location = New System.Drawing.Point(30, 23)
        Me.RdoAut1.Name = "RdoAut1"
        Me.RdoAut1.Size = New System.Drawing.Size(98, 24)
        Me.RdoAut1.TabIndex = 6
        Me.RdoAut1.TabStop = True
        Me.RdoAut1.Text = "Windows"
        Me.RdoAut1.UseVisualStyleBackColor = True
        '
        'PanelAut
        '
        Me.PanelAut.Controls.Add(Me.TxtPassword)
        Me.PanelAut.Controls.Add(Me.TxtUsuario)
        Me.PanelAut.Controls.Add(Me.LblPassword)
        Me.PanelAut.Controls.Add(Me.LblUsuario)
        Me.PanelAut.Location = New System.Drawing.Point(20, 49)
        Me.PanelAut.Name = "PanelAut"
        Me.PanelAut.Size = New System.Drawing.Size(393, 77)
        Me.PanelAut.TabIndex = 5
        '
        'TxtPassword
        '
        Me.TxtPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPassword.Location = New System.Drawing.Point(128, 44)
        Me.TxtPassword.Name = "TxtPassword"
        Me.TxtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TxtPassword.Size = New System.Drawing.Size(245, 26)
        Me.TxtPassword.TabIndex = 5
        Me.TxtPassword.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtUsuario
        '
        Me.TxtUsuario.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtUsuario.Location = New System.Drawing.Point(128, 9)
        Me.TxtUsuario.Name = "TxtUsuario"
        Me.TxtUsuario.Size = New System.Drawing.Size(245, 26)
        Me.TxtUsuario.TabIndex = 4
        Me.TxtUsuario.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LblPassword
        '
        Me.LblPassword.AutoSize = True
        Me.LblPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPassword.ForeColor = System.Drawing.Color.White
        Me.LblPassword.Location = New System.Drawing.Point(10, 42)
        Me.LblPassword.Name = "LblPassword"
        Me.LblPassword.Size = New System.Drawing.Size(102, 20)
        Me.LblPassword.TabIndex = 3
        Me.LblPassword.Text = "Contraseña"
        Me.LblPassword.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblUsuario
        '
        Me.LblUsuario.AutoSize = True
        Me.LblUsuario.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblUsuario.ForeColor = System.Drawing.Color.White
        Me.LblUsuario.Location = New System.Drawing.Point(41, 9)
        Me.LblUsuario.Name = "LblUsuario"
        Me.LblUsuario.Size = New System.Drawing.Size(71, 20)
        Me.LblUsuario.TabIndex = 2
        Me.LblUsuario.Text = "Usuario"
        Me.LblUsuario.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BtnGuardarCnx
        '
        Me.BtnGuardarCnx.BackColor = System.Drawing.SystemColors.Control
        Me.BtnGuardarCnx.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnGuardarCnx.ForeColor = System.Drawing.Color.Black
        Me.BtnGuardarCnx.Location = New System.Drawing.Point(506, 183)
        Me.BtnGuardarCnx.Name = "BtnGuardarCnx"
        Me.BtnGuardarCnx.Size = New System.Drawing.Size(98, 38)
        Me.BtnGuardarCnx.TabIndex = 24
        Me.BtnGuardarCnx.Text = "Conectar"
        Me.BtnGuardarCnx.UseVisualStyleBackColor = False
        '
        'BtnInstancias
        '
        Me.BtnInstancias.BackColor = System.Drawing.SystemColors.Control
        Me.BtnInstancias.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnInstancias.Location = New System.Drawing.Point(460, 35)
        Me.BtnInstancias.Name = "BtnInstancias"
        Me.BtnInstancias.Size = New System.Drawing.Size(39, 28)
        Me.BtnInstancias.TabIndex = 23
        Me.BtnInstancias.Text = "..."
        Me.BtnInstancias.UseVisualStyleBackColor = False
        '
        'LblServidor
        '
        Me.LblServidor.AutoSize = True
        Me.LblServidor.BackColor = System.Drawing.Color.Transparent
        Me.LblServidor.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblServidor.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.LblServidor.Location = New System.Drawing.Point(112, 38)
        Me.LblServidor.Name = "LblServidor"
        Me.LblServidor.Size = New System.Drawing.Size(75, 20)
        Me.LblServidor.TabIndex = 22
        Me.LblServidor.Text = "Servidor"
        Me.LblServidor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FrmConexion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(49, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(631, 492)
        Me.Controls.Add(Me.CmbServidor)
        Me.Controls.Add(Me.LblBases)
        Me.Controls.Add(Me.ChkListaBD)
        Me.Controls.Add(Me.GrpAutentificacion)
        Me.Controls.Add(Me.BtnGuardarCnx)
        Me.Controls.Add(Me.BtnInstancias)
        Me.Controls.Add(Me.LblServidor)
        Me.Name = "FrmConexion"
        Me.Text = "Configurar conexión al servidor"
        Me.GrpAutentificacion.ResumeLayout(False)
        Me.GrpAutentificacion.PerformLayout()
        Me.PanelAut.ResumeLayout(False)
        Me.PanelAut.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CmbServidor As System.Windows.Forms.ComboBox
    Friend WithEvents LblBases As System.Windows.Forms.Label
    Friend WithEvents ChkListaBD As System.Windows.Forms.CheckedListBox
    Friend WithEvents GrpAutentificacion As System.Windows.Forms.GroupBox
    Friend WithEvents PanelAut As System.Windows.Forms.Panel
    Friend WithEvents TxtPassword As System.Windows.Forms.TextBox
    Friend WithEvents TxtUsuario As System.Windows.Forms.TextBox
    Friend WithEvents LblPassword As System.Windows.Forms.Label
    Friend WithEvents LblUsuario As System.Windows.Forms.Label
    Friend WithEvents BtnGuardarCnx As System.Windows.Forms.Button
    Friend WithEvents BtnInstancias As System.Windows.Forms.Button
    Friend WithEvents LblServidor As System.Windows.Forms.Label
    Friend WithEvents RdoAut1 As System.Windows.Forms.RadioButton
    Friend WithEvents RdoAut2 As System.Windows.Forms.RadioButton

End Class
