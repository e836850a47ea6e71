<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmConfiguracion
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
        Me.BtnRutaRespaldo = New System.Windows.Forms.Button()
        Me.BtnRespaldar = New System.Windows.Forms.Button()
        Me.ChkCorreoCompletar = New System.Windows.Forms.CheckBox()
        Me.ChkCorreoError = New System.Windows.Forms.CheckBox()
        Me.TxtRutaRespaldo = New System.Windows.Forms.TextBox()
        Me.TxtCorreo = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Contratos = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TxtPasswordUsuarioBrabeTia = New System.Windows.Forms.TextBox()
        Me.TxtUsuarioBrabeTia = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LblCorreo = New System.Windows.Forms.Label()
        Me.DtSabado = New System.Windows.Forms.DateTimePicker()
        Me.DtViernes = New System.Windows.Forms.DateTimePicker()
        Me.DtJueves = New System.Windows.Forms.DateTimePicker()
        Me.DtMiercoles = New System.Windows.Forms.DateTimePicker()
        Me.DtMartes = New System.Windows.Forms.DateTimePicker()
        Me.DtLunes = New System.Windows.Forms.DateTimePicker()
        Me.DtDomingo = New System.Windows.Forms.DateTimePicker()
        Me.LblRutaRespaldo = New System.Windows.Forms.Label()
        Me.CmbSabado = New System.Windows.Forms.ComboBox()
        Me.CmbViernes = New System.Windows.Forms.ComboBox()
        Me.CmbJueves = New System.Windows.Forms.ComboBox()
        Me.CmbMiercoles = New System.Windows.Forms.ComboBox()
        Me.CmbMartes = New System.Windows.Forms.ComboBox()
        Me.CmbLunes = New System.Windows.Forms.ComboBox()
        Me.CmbDomingo = New System.Windows.Forms.ComboBox()
        Me.LblSabado = New System.Windows.Forms.Label()
        Me.LblViernes = New System.Windows.Forms.Label()
        Me.LblJueves = New System.Windows.Forms.Label()
        Me.LblMiercoles = New System.Windows.Forms.Label()
        Me.LlMartes = New System.Windows.Forms.Label()
        Me.LblLunes = New System.Windows.Forms.Label()
        Me.LblDomingo = New System.Windows.Forms.Label()
        Me.ChkBorrar = New System.Windows.Forms.CheckBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TxtKbps = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BtnRutaRespaldo
        '
        Me.BtnRutaRespaldo.BackColor = System.Drawing.SystemColors.Control
        Me.BtnRutaRespaldo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnRutaRespaldo.Location = New System.Drawing.Point(655, 298)
        Me.BtnRutaRespaldo.Name = "BtnRutaRespaldo"
        Me.BtnRutaRespaldo.Size = New System.Drawing.Size(31, 26)
        Me.BtnRutaRespaldo.TabIndex = 132
        Me.BtnRutaRespaldo.Text = "..."
        Me.BtnRutaRespaldo.UseVisualStyleBackColor = False
        '
        'BtnRespaldar
        '
        Me.BtnRespaldar.BackColor = System.Drawing.SystemColors.Control
        Me.BtnRespaldar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnRespaldar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnRespaldar.Location = New System.Drawing.Point(532, 438)
        Me.BtnRespaldar.Name = "BtnRespaldar"
        Me.BtnRespaldar.Size = New System.Drawing.Size(113, 51)
        Me.BtnRespaldar.TabIndex = 131
        Me.BtnRespaldar.Text = "Respaldar ahora"
        Me.BtnRespaldar.UseVisualStyleBackColor = False
        '
        'ChkCorreoCompletar
        '
        Me.ChkCorreoCompletar.AutoSize = True
        Me.ChkCorreoCompletar.BackColor = System.Drawing.Color.Transparent
        Me.ChkCorreoCompletar.ForeColor = System.Drawing.Color.White
        Me.ChkCorreoCompletar.Location = New System.Drawing.Point(51, 82)
        Me.ChkCorreoCompletar.Name = "ChkCorreoCompletar"
        Me.ChkCorreoCompletar.Size = New System.Drawing.Size(237, 24)
        Me.ChkCorreoCompletar.TabIndex = 129
        Me.ChkCorreoCompletar.Text = "Enviar correo al completar"
        Me.ChkCorreoCompletar.UseVisualStyleBackColor = False
        '
        'ChkCorreoError
        '
        Me.ChkCorreoError.AutoSize = True
        Me.ChkCorreoError.BackColor = System.Drawing.Color.Transparent
        Me.ChkCorreoError.ForeColor = System.Drawing.Color.White
        Me.ChkCorreoError.Location = New System.Drawing.Point(51, 58)
        Me.ChkCorreoError.Name = "ChkCorreoError"
        Me.ChkCorreoError.Size = New System.Drawing.Size(228, 24)
        Me.ChkCorreoError.TabIndex = 128
        Me.ChkCorreoError.Text = "Enviar correo si hay error"
        Me.ChkCorreoError.UseVisualStyleBackColor = False
        '
        'TxtRutaRespaldo
        '
        Me.TxtRutaRespaldo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRutaRespaldo.Location = New System.Drawing.Point(290, 298)
        Me.TxtRutaRespaldo.Name = "TxtRutaRespaldo"
        Me.TxtRutaRespaldo.Size = New System.Drawing.Size(355, 26)
        Me.TxtRutaRespaldo.TabIndex = 127
        '
        'TxtCorreo
        '
        Me.TxtCorreo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCorreo.Location = New System.Drawing.Point(125, 20)
        Me.TxtCorreo.Name = "TxtCorreo"
        Me.TxtCorreo.Size = New System.Drawing.Size(186, 26)
        Me.TxtCorreo.TabIndex = 126
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.Contratos)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.TxtPasswordUsuarioBrabeTia)
        Me.GroupBox1.Controls.Add(Me.TxtUsuarioBrabeTia)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.GroupBox1.Location = New System.Drawing.Point(334, 40)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(380, 140)
        Me.GroupBox1.TabIndex = 125
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Servicio Online"
        '
        'Contratos
        '
        Me.Contratos.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Contratos.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Contratos.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Contratos.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Contratos.FormattingEnabled = True
        Me.Contratos.Location = New System.Drawing.Point(125, 95)
        Me.Contratos.Name = "Contratos"
        Me.Contratos.Size = New System.Drawing.Size(186, 28)
        Me.Contratos.TabIndex = 139
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(13, 98)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(102, 20)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Contrato"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtPasswordUsuarioBrabeTia
        '
        Me.TxtPasswordUsuarioBrabeTia.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPasswordUsuarioBrabeTia.Location = New System.Drawing.Point(125, 63)
        Me.TxtPasswordUsuarioBrabeTia.Name = "TxtPasswordUsuarioBrabeTia"
        Me.TxtPasswordUsuarioBrabeTia.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TxtPasswordUsuarioBrabeTia.Size = New System.Drawing.Size(186, 26)
        Me.TxtPasswordUsuarioBrabeTia.TabIndex = 8
        Me.TxtPasswordUsuarioBrabeTia.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtUsuarioBrabeTia
        '
        Me.TxtUsuarioBrabeTia.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtUsuarioBrabeTia.Location = New System.Drawing.Point(125, 29)
        Me.TxtUsuarioBrabeTia.Name = "TxtUsuarioBrabeTia"
        Me.TxtUsuarioBrabeTia.Size = New System.Drawing.Size(186, 26)
        Me.TxtUsuarioBrabeTia.TabIndex = 7
        Me.TxtUsuarioBrabeTia.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(13, 66)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(102, 20)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Contraseña"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(14, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(102, 20)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Usuario"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblCorreo
        '
        Me.LblCorreo.BackColor = System.Drawing.Color.Transparent
        Me.LblCorreo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCorreo.ForeColor = System.Drawing.Color.White
        Me.LblCorreo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblCorreo.Location = New System.Drawing.Point(11, 23)
        Me.LblCorreo.Name = "LblCorreo"
        Me.LblCorreo.Size = New System.Drawing.Size(102, 20)
        Me.LblCorreo.TabIndex = 114
        Me.LblCorreo.Text = "Correo"
        Me.LblCorreo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DtSabado
        '
        Me.DtSabado.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DtSabado.CustomFormat = "HH:mm"
        Me.DtSabado.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.DtSabado.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DtSabado.Location = New System.Drawing.Point(253, 245)
        Me.DtSabado.Margin = New System.Windows.Forms.Padding(4)
        Me.DtSabado.Name = "DtSabado"
        Me.DtSabado.ShowUpDown = True
        Me.DtSabado.Size = New System.Drawing.Size(63, 24)
        Me.DtSabado.TabIndex = 124
        '
        'DtViernes
        '
        Me.DtViernes.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DtViernes.CustomFormat = "HH:mm"
        Me.DtViernes.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.DtViernes.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DtViernes.Location = New System.Drawing.Point(253, 212)
        Me.DtViernes.Margin = New System.Windows.Forms.Padding(4)
        Me.DtViernes.Name = "DtViernes"
        Me.DtViernes.ShowUpDown = True
        Me.DtViernes.Size = New System.Drawing.Size(63, 24)
        Me.DtViernes.TabIndex = 123
        '
        'DtJueves
        '
        Me.DtJueves.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DtJueves.CustomFormat = "HH:mm"
        Me.DtJueves.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.DtJueves.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DtJueves.Location = New System.Drawing.Point(253, 179)
        Me.DtJueves.Margin = New System.Windows.Forms.Padding(4)
        Me.DtJueves.Name = "DtJueves"
        Me.DtJueves.ShowUpDown = True
        Me.DtJueves.Size = New System.Drawing.Size(63, 24)
        Me.DtJueves.TabIndex = 122
        '
        'DtMiercoles
        '
        Me.DtMiercoles.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DtMiercoles.CustomFormat = "HH:mm"
        Me.DtMiercoles.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.DtMiercoles.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DtMiercoles.Location = New System.Drawing.Point(253, 147)
        Me.DtMiercoles.Margin = New System.Windows.Forms.Padding(4)
        Me.DtMiercoles.Name = "DtMiercoles"
        Me.DtMiercoles.ShowUpDown = True
        Me.DtMiercoles.Size = New System.Drawing.Size(63, 24)
        Me.DtMiercoles.TabIndex = 121
        '
        'DtMartes
        '
        Me.DtMartes.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DtMartes.CustomFormat = "HH:mm"
        Me.DtMartes.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.DtMartes.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DtMartes.Location = New System.Drawing.Point(253, 114)
        Me.DtMartes.Margin = New System.Windows.Forms.Padding(4)
        Me.DtMartes.Name = "DtMartes"
        Me.DtMartes.ShowUpDown = True
        Me.DtMartes.Size = New System.Drawing.Size(63, 24)
        Me.DtMartes.TabIndex = 120
        '
        'DtLunes
        '
        Me.DtLunes.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DtLunes.CustomFormat = "HH:mm"
        Me.DtLunes.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.DtLunes.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DtLunes.Location = New System.Drawing.Point(253, 81)
        Me.DtLunes.Margin = New System.Windows.Forms.Padding(4)
        Me.DtLunes.Name = "DtLunes"
        Me.DtLunes.ShowUpDown = True
        Me.DtLunes.Size = New System.Drawing.Size(63, 24)
        Me.DtLunes.TabIndex = 119
        '
        'DtDomingo
        '
        Me.DtDomingo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DtDomingo.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DtDomingo.CustomFormat = "HH:mm"
        Me.DtDomingo.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.DtDomingo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DtDomingo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DtDomingo.Location = New System.Drawing.Point(253, 47)
        Me.DtDomingo.Margin = New System.Windows.Forms.Padding(4)
        Me.DtDomingo.Name = "DtDomingo"
        Me.DtDomingo.ShowUpDown = True
        Me.DtDomingo.Size = New System.Drawing.Size(63, 24)
        Me.DtDomingo.TabIndex = 118
        '
        'LblRutaRespaldo
        '
        Me.LblRutaRespaldo.AutoSize = True
        Me.LblRutaRespaldo.BackColor = System.Drawing.Color.Transparent
        Me.LblRutaRespaldo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRutaRespaldo.ForeColor = System.Drawing.Color.White
        Me.LblRutaRespaldo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblRutaRespaldo.Location = New System.Drawing.Point(33, 301)
        Me.LblRutaRespaldo.Name = "LblRutaRespaldo"
        Me.LblRutaRespaldo.Size = New System.Drawing.Size(181, 20)
        Me.LblRutaRespaldo.TabIndex = 117
        Me.LblRutaRespaldo.Text = "Carpeta de respaldos"
        Me.LblRutaRespaldo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CmbSabado
        '
        Me.CmbSabado.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbSabado.FormattingEnabled = True
        Me.CmbSabado.Location = New System.Drawing.Point(117, 243)
        Me.CmbSabado.Name = "CmbSabado"
        Me.CmbSabado.Size = New System.Drawing.Size(129, 28)
        Me.CmbSabado.TabIndex = 116
        '
        'CmbViernes
        '
        Me.CmbViernes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbViernes.FormattingEnabled = True
        Me.CmbViernes.Location = New System.Drawing.Point(117, 210)
        Me.CmbViernes.Name = "CmbViernes"
        Me.CmbViernes.Size = New System.Drawing.Size(129, 28)
        Me.CmbViernes.TabIndex = 115
        '
        'CmbJueves
        '
        Me.CmbJueves.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbJueves.FormattingEnabled = True
        Me.CmbJueves.Location = New System.Drawing.Point(117, 177)
        Me.CmbJueves.Name = "CmbJueves"
        Me.CmbJueves.Size = New System.Drawing.Size(129, 28)
        Me.CmbJueves.TabIndex = 113
        '
        'CmbMiercoles
        '
        Me.CmbMiercoles.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbMiercoles.FormattingEnabled = True
        Me.CmbMiercoles.Location = New System.Drawing.Point(117, 144)
        Me.CmbMiercoles.Name = "CmbMiercoles"
        Me.CmbMiercoles.Size = New System.Drawing.Size(129, 28)
        Me.CmbMiercoles.TabIndex = 112
        '
        'CmbMartes
        '
        Me.CmbMartes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbMartes.FormattingEnabled = True
        Me.CmbMartes.Location = New System.Drawing.Point(117, 111)
        Me.CmbMartes.Name = "CmbMartes"
        Me.CmbMartes.Size = New System.Drawing.Size(129, 28)
        Me.CmbMartes.TabIndex = 111
        '
        'CmbLunes
        '
        Me.CmbLunes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbLunes.FormattingEnabled = True
        Me.CmbLunes.Location = New System.Drawing.Point(117, 78)
        Me.CmbLunes.Name = "CmbLunes"
        Me.CmbLunes.Size = New System.Drawing.Size(129, 28)
        Me.CmbLunes.TabIndex = 110
        '
        'CmbDomingo
        '
        Me.CmbDomingo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CmbDomingo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CmbDomingo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbDomingo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmbDomingo.FormattingEnabled = True
        Me.CmbDomingo.Location = New System.Drawing.Point(117, 44)
        Me.CmbDomingo.Name = "CmbDomingo"
        Me.CmbDomingo.Size = New System.Drawing.Size(129, 28)
        Me.CmbDomingo.TabIndex = 109
        '
        'LblSabado
        '
        Me.LblSabado.BackColor = System.Drawing.Color.Transparent
        Me.LblSabado.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LblSabado.ForeColor = System.Drawing.Color.White
        Me.LblSabado.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblSabado.Location = New System.Drawing.Point(13, 246)
        Me.LblSabado.Name = "LblSabado"
        Me.LblSabado.Size = New System.Drawing.Size(100, 20)
        Me.LblSabado.TabIndex = 108
        Me.LblSabado.Text = "Sábado"
        Me.LblSabado.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblViernes
        '
        Me.LblViernes.BackColor = System.Drawing.Color.Transparent
        Me.LblViernes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LblViernes.ForeColor = System.Drawing.Color.White
        Me.LblViernes.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblViernes.Location = New System.Drawing.Point(13, 214)
        Me.LblViernes.Name = "LblViernes"
        Me.LblViernes.Size = New System.Drawing.Size(100, 20)
        Me.LblViernes.TabIndex = 107
        Me.LblViernes.Text = "Viernes"
        Me.LblViernes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblJueves
        '
        Me.LblJueves.BackColor = System.Drawing.Color.Transparent
        Me.LblJueves.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LblJueves.ForeColor = System.Drawing.Color.White
        Me.LblJueves.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblJueves.Location = New System.Drawing.Point(13, 181)
        Me.LblJueves.Name = "LblJueves"
        Me.LblJueves.Size = New System.Drawing.Size(100, 20)
        Me.LblJueves.TabIndex = 106
        Me.LblJueves.Text = "Jueves"
        Me.LblJueves.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblMiercoles
        '
        Me.LblMiercoles.BackColor = System.Drawing.Color.Transparent
        Me.LblMiercoles.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LblMiercoles.ForeColor = System.Drawing.Color.White
        Me.LblMiercoles.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblMiercoles.Location = New System.Drawing.Point(4, 148)
        Me.LblMiercoles.Name = "LblMiercoles"
        Me.LblMiercoles.Size = New System.Drawing.Size(110, 20)
        Me.LblMiercoles.TabIndex = 105
        Me.LblMiercoles.Text = "Miércoles"
        Me.LblMiercoles.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LlMartes
        '
        Me.LlMartes.BackColor = System.Drawing.Color.Transparent
        Me.LlMartes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LlMartes.ForeColor = System.Drawing.Color.White
        Me.LlMartes.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LlMartes.Location = New System.Drawing.Point(14, 115)
        Me.LlMartes.Name = "LlMartes"
        Me.LlMartes.Size = New System.Drawing.Size(100, 20)
        Me.LlMartes.TabIndex = 104
        Me.LlMartes.Text = "Martes"
        Me.LlMartes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblLunes
        '
        Me.LblLunes.BackColor = System.Drawing.Color.Transparent
        Me.LblLunes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LblLunes.ForeColor = System.Drawing.Color.White
        Me.LblLunes.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblLunes.Location = New System.Drawing.Point(14, 82)
        Me.LblLunes.Name = "LblLunes"
        Me.LblLunes.Size = New System.Drawing.Size(100, 20)
        Me.LblLunes.TabIndex = 103
        Me.LblLunes.Text = "Lunes"
        Me.LblLunes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblDomingo
        '
        Me.LblDomingo.BackColor = System.Drawing.Color.Transparent
        Me.LblDomingo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LblDomingo.ForeColor = System.Drawing.Color.White
        Me.LblDomingo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblDomingo.Location = New System.Drawing.Point(15, 47)
        Me.LblDomingo.Name = "LblDomingo"
        Me.LblDomingo.Size = New System.Drawing.Size(100, 20)
        Me.LblDomingo.TabIndex = 102
        Me.LblDomingo.Text = "Domingo"
        Me.LblDomingo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ChkBorrar
        '
        Me.ChkBorrar.AutoSize = True
        Me.ChkBorrar.BackColor = System.Drawing.Color.Transparent
        Me.ChkBorrar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkBorrar.ForeColor = System.Drawing.Color.White
        Me.ChkBorrar.Location = New System.Drawing.Point(33, 465)
        Me.ChkBorrar.Name = "ChkBorrar"
        Me.ChkBorrar.Size = New System.Drawing.Size(430, 24)
        Me.ChkBorrar.TabIndex = 133
        Me.ChkBorrar.Text = "Borrar cada semana al hacer el respaldo completo"
        Me.ChkBorrar.UseVisualStyleBackColor = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TxtCorreo)
        Me.GroupBox2.Controls.Add(Me.LblCorreo)
        Me.GroupBox2.Controls.Add(Me.ChkCorreoError)
        Me.GroupBox2.Controls.Add(Me.ChkCorreoCompletar)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.GroupBox2.Location = New System.Drawing.Point(334, 178)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(380, 112)
        Me.GroupBox2.TabIndex = 134
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Correo"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(33, 334)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(243, 20)
        Me.Label3.TabIndex = 135
        Me.Label3.Text = "Límite de transferencia (kb/s)"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtKbps
        '
        Me.TxtKbps.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtKbps.Location = New System.Drawing.Point(291, 331)
        Me.TxtKbps.Name = "TxtKbps"
        Me.TxtKbps.Size = New System.Drawing.Size(121, 26)
        Me.TxtKbps.TabIndex = 136
        Me.TxtKbps.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(497, 330)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(148, 74)
        Me.Button1.TabIndex = 137
        Me.Button1.Text = "Velocidad recomendada"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'TrackBar1
        '
        Me.TrackBar1.Location = New System.Drawing.Point(37, 377)
        Me.TrackBar1.Maximum = 100
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(459, 45)
        Me.TrackBar1.SmallChange = 25
        Me.TrackBar1.TabIndex = 138
        '
        'FrmConfiguracion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(49, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(737, 554)
        Me.Controls.Add(Me.TrackBar1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TxtKbps)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.ChkBorrar)
        Me.Controls.Add(Me.BtnRutaRespaldo)
        Me.Controls.Add(Me.BtnRespaldar)
        Me.Controls.Add(Me.TxtRutaRespaldo)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.DtSabado)
        Me.Controls.Add(Me.DtViernes)
        Me.Controls.Add(Me.DtJueves)
        Me.Controls.Add(Me.DtMiercoles)
        Me.Controls.Add(Me.DtMartes)
        Me.Controls.Add(Me.DtLunes)
        Me.Controls.Add(Me.DtDomingo)
        Me.Controls.Add(Me.LblRutaRespaldo)
        Me.Controls.Add(Me.CmbSabado)
        Me.Controls.Add(Me.CmbViernes)
        Me.Controls.Add(Me.CmbJueves)
        Me.Controls.Add(Me.CmbMiercoles)
        Me.Controls.Add(Me.CmbMartes)
        Me.Controls.Add(Me.CmbLunes)
        Me.Controls.Add(Me.CmbDomingo)
        Me.Controls.Add(Me.LblSabado)
        Me.Controls.Add(Me.LblViernes)
        Me.Controls.Add(Me.LblJueves)
        Me.Controls.Add(Me.LblMiercoles)
        Me.Controls.Add(Me.LlMartes)
        Me.Controls.Add(Me.LblLunes)
        Me.Controls.Add(Me.LblDomingo)
        Me.Name = "FrmConfiguracion"
        Me.Text = "Configuración de respaldos"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BtnRutaRespaldo As System.Windows.Forms.Button
    Friend WithEvents BtnRespaldar As System.Windows.Forms.Button
    Friend WithEvents ChkCorreoCompletar As System.Windows.Forms.CheckBox
    Friend WithEvents ChkCorreoError As System.Windows.Forms.CheckBox
    Friend WithEvents TxtRutaRespaldo As System.Windows.Forms.TextBox
    Friend WithEvents TxtCorreo As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TxtPasswordUsuarioBrabeTia As System.Windows.Forms.TextBox
    Friend WithEvents TxtUsuarioBrabeTia As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LblCorreo As System.Windows.Forms.Label
    Friend WithEvents DtSabado As System.Windows.Forms.DateTimePicker
    Friend WithEvents DtViernes As System.Windows.Forms.DateTimePicker
    Friend WithEvents DtJueves As System.Windows.Forms.DateTimePicker
    Friend WithEvents DtMiercoles As System.Windows.Forms.DateTimePicker
    Friend WithEvents DtMartes As System.Windows.Forms.DateTimePicker
    Friend WithEvents DtLunes As System.Windows.Forms.DateTimePicker
    Friend WithEvents DtDomingo As System.Windows.Forms.DateTimePicker
    Friend WithEvents LblRutaRespaldo As System.Windows.Forms.Label
    Friend WithEvents CmbSabado As System.Windows.Forms.ComboBox
    Friend WithEvents CmbViernes As System.Windows.Forms.ComboBox
    Friend WithEvents CmbJueves As System.Windows.Forms.ComboBox
    Friend WithEvents CmbMiercoles As System.Windows.Forms.ComboBox
    Friend WithEvents CmbMartes As System.Windows.Forms.ComboBox
    Friend WithEvents CmbLunes As System.Windows.Forms.ComboBox
    Friend WithEvents CmbDomingo As System.Windows.Forms.ComboBox
    Friend WithEvents LblSabado As System.Windows.Forms.Label
    Friend WithEvents LblViernes As System.Windows.Forms.Label
    Friend WithEvents LblJueves As System.Windows.Forms.Label
    Friend WithEvents LblMiercoles As System.Windows.Forms.Label
    Friend WithEvents LlMartes As System.Windows.Forms.Label
    Friend WithEvents LblLunes As System.Windows.Forms.Label
    Friend WithEvents LblDomingo As System.Windows.Forms.Label
    Friend WithEvents ChkBorrar As System.Windows.Forms.CheckBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtKbps As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Contratos As System.Windows.Forms.ComboBox
End Class
