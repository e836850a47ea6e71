<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPrincipal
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPrincipal))
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnConexion = New System.Windows.Forms.Button()
        Me.btnConfigRespaldos = New System.Windows.Forms.Button()
        Me.btnListarRespaldos = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TxtMensajeStrip = New System.Windows.Forms.TextBox()
        Me.TxtMensaje = New System.Windows.Forms.TextBox()
        Me.PanelContenido = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TimerRespaldar = New System.Windows.Forms.Timer(Me.components)
        Me.TimerPendientes = New System.Windows.Forms.Timer(Me.components)
        Me.ComboLng = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(49, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.FlowLayoutPanel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FlowLayoutPanel1.Controls.Add(Me.btnConexion)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnConfigRespaldos)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnListarRespaldos)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel1)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(1, 1)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(220, 570)
        Me.FlowLayoutPanel1.TabIndex = 2
        '
        'btnConexion
        '
        Me.btnConexion.BackColor = System.Drawing.Color.Transparent
        Me.btnConexion.FlatAppearance.BorderSize = 0
        Me.btnConexion.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnConexion.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConexion.ForeColor = System.Drawing.Color.White
        Me.btnConexion.Image = CType(resources.GetObject("btnConexion.Image"), System.Drawing.Image)
        Me.btnConexion.Location = New System.Drawing.Point(0, 0)
        Me.btnConexion.Margin = New System.Windows.Forms.Padding(0)
        Me.btnConexion.Name = "btnConexion"
        Me.btnConexion.Size = New System.Drawing.Size(218, 130)
        Me.btnConexion.TabIndex = 0
        Me.btnConexion.Text = "Conexión"
        Me.btnConexion.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnConexion.UseVisualStyleBackColor = False
        '
        'btnConfigRespaldos
        '
        Me.btnConfigRespaldos.BackColor = System.Drawing.Color.Transparent
        Me.btnConfigRespaldos.FlatAppearance.BorderSize = 0
        Me.btnConfigRespaldos.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnConfigRespaldos.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConfigRespaldos.ForeColor = System.Drawing.Color.White
        Me.btnConfigRespaldos.Image = CType(resources.GetObject("btnConfigRespaldos.Image"), System.Drawing.Image)
        Me.btnConfigRespaldos.Location = New System.Drawing.Point(0, 130)
        Me.btnConfigRespaldos.Margin = New System.Windows.Forms.Padding(0)
        Me.btnConfigRespaldos.Name = "btnConfigRespaldos"
        Me.btnConfigRespaldos.Size = New System.Drawing.Size(218, 130)
        Me.btnConfigRespaldos.TabIndex = 1
        Me.btnConfigRespaldos.Text = "Configurar"
        Me.btnConfigRespaldos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnConfigRespaldos.UseVisualStyleBackColor = False
        '
        'btnListarRespaldos
        '
        Me.btnListarRespaldos.BackColor = System.Drawing.Color.Transparent
        Me.btnListarRespaldos.FlatAppearance.BorderSize = 0
        Me.btnListarRespaldos.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnListarRespaldos.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnListarRespaldos.ForeColor = System.Drawing.Color.White
        Me.btnListarRespaldos.Image = CType(resources.GetObject("btnListarRespaldos.Image"), System.Drawing.Image)
        Me.btnListarRespaldos.Location = New System.Drawing.Point(0, 260)
        Me.btnListarRespaldos.Margin = New System.Windows.Forms.Padding(0)
        Me.btnListarRespaldos.Name = "btnListarRespaldos"
        Me.btnListarRespaldos.Size = New System.Drawing.Size(218, 130)
        Me.btnListarRespaldos.TabIndex = 2
        Me.btnListarRespaldos.Text = "Respaldos"
        Me.btnListarRespaldos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnListarRespaldos.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.ComboLng)
        Me.Panel1.Controls.Add(Me.TxtMensajeStrip)
        Me.Panel1.Controls.Add(Me.TxtMensaje)
        Me.Panel1.Location = New System.Drawing.Point(0, 390)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(218, 170)
        Me.Panel1.TabIndex = 3
        '
        'TxtMensajeStrip
        '
        Me.TxtMensajeStrip.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(49, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.TxtMensajeStrip.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtMensajeStrip.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMensajeStrip.ForeColor = System.Drawing.Color.White
        Me.TxtMensajeStrip.Location = New System.Drawing.Point(3, 12)
        Me.TxtMensajeStrip.Multiline = True
        Me.TxtMensajeStrip.Name = "TxtMensajeStrip"
        Me.TxtMensajeStrip.Size = New System.Drawing.Size(209, 46)
        Me.TxtMensajeStrip.TabIndex = 7
        '
        'TxtMensaje
        '
        Me.TxtMensaje.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(49, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.TxtMensaje.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtMensaje.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMensaje.ForeColor = System.Drawing.Color.White
        Me.TxtMensaje.Location = New System.Drawing.Point(0, 55)
        Me.TxtMensaje.Multiline = True
        Me.TxtMensaje.Name = "TxtMensaje"
        Me.TxtMensaje.Size = New System.Drawing.Size(209, 76)
        Me.TxtMensaje.TabIndex = 6
        Me.TxtMensaje.Text = "Estado: En espera"
        '
        'PanelContenido
        '
        Me.PanelContenido.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(49, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.PanelContenido.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelContenido.Location = New System.Drawing.Point(221, 1)
        Me.PanelContenido.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelContenido.Name = "PanelContenido"
        Me.PanelContenido.Size = New System.Drawing.Size(686, 570)
        Me.PanelContenido.TabIndex = 1
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 24.33921!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 75.66079!))
        Me.TableLayoutPanel1.Controls.Add(Me.PanelContenido, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 0.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(908, 572)
        Me.TableLayoutPanel1.TabIndex = 3
        '
        'TimerRespaldar
        '
        Me.TimerRespaldar.Enabled = True
        Me.TimerRespaldar.Interval = 60000
        '
        'TimerPendientes
        '
        Me.TimerPendientes.Enabled = True
        Me.TimerPendientes.Interval = 120000
        '
        'ComboLng
        '
        Me.ComboLng.FormattingEnabled = True
        Me.ComboLng.Items.AddRange(New Object() {"Español", "Ingles"})
        Me.ComboLng.Location = New System.Drawing.Point(87, 135)
        Me.ComboLng.Name = "ComboLng"
        Me.ComboLng.Size = New System.Drawing.Size(121, 21)
        Me.ComboLng.TabIndex = 8
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.Control
        Me.Label1.Location = New System.Drawing.Point(10, 137)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 19)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Lenguaje"
        '
        'FrmPrincipal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(908, 572)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmPrincipal"
        Me.Text = "GarroVan v3.0.0"
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnConexion As System.Windows.Forms.Button
    Friend WithEvents btnConfigRespaldos As System.Windows.Forms.Button
    Friend WithEvents PanelContenido As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnListarRespaldos As System.Windows.Forms.Button
    Friend WithEvents TimerRespaldar As System.Windows.Forms.Timer
    Friend WithEvents TimerPendientes As System.Windows.Forms.Timer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TxtMensajeStrip As System.Windows.Forms.TextBox
    Friend WithEvents TxtMensaje As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboLng As System.Windows.Forms.ComboBox
End Class
