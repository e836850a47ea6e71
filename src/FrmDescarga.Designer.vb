<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDescarga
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
        Me.BtnDescargar = New System.Windows.Forms.Button()
        Me.BtnListar = New System.Windows.Forms.Button()
        Me.TreeListaDescarga = New System.Windows.Forms.TreeView()
        Me.BtnDes = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SuspendLayout()
        '
        'BtnDescargar
        '
        Me.BtnDescargar.BackColor = System.Drawing.SystemColors.Control
        Me.BtnDescargar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnDescargar.Location = New System.Drawing.Point(257, 385)
        Me.BtnDescargar.Name = "BtnDescargar"
        Me.BtnDescargar.Size = New System.Drawing.Size(125, 39)
        Me.BtnDescargar.TabIndex = 11
        Me.BtnDescargar.Text = "Restaurar"
        Me.BtnDescargar.UseVisualStyleBackColor = False
        '
        'BtnListar
        '
        Me.BtnListar.BackColor = System.Drawing.SystemColors.Control
        Me.BtnListar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnListar.Location = New System.Drawing.Point(101, 38)
        Me.BtnListar.Name = "BtnListar"
        Me.BtnListar.Size = New System.Drawing.Size(207, 52)
        Me.BtnListar.TabIndex = 10
        Me.BtnListar.Text = "Respaldos almacenados"
        Me.BtnListar.UseVisualStyleBackColor = False
        '
        'TreeListaDescarga
        '
        Me.TreeListaDescarga.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TreeListaDescarga.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreeListaDescarga.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TreeListaDescarga.Location = New System.Drawing.Point(101, 106)
        Me.TreeListaDescarga.Name = "TreeListaDescarga"
        Me.TreeListaDescarga.Size = New System.Drawing.Size(410, 270)
        Me.TreeListaDescarga.TabIndex = 9
        '
        'BtnDes
        '
        Me.BtnDes.BackColor = System.Drawing.SystemColors.Control
        Me.BtnDes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnDes.Location = New System.Drawing.Point(386, 385)
        Me.BtnDes.Name = "BtnDes"
        Me.BtnDes.Size = New System.Drawing.Size(125, 39)
        Me.BtnDes.TabIndex = 12
        Me.BtnDes.Text = "Desencriptar"
        Me.BtnDes.UseVisualStyleBackColor = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'FrmDescarga
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(49, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(580, 441)
        Me.Controls.Add(Me.BtnDes)
        Me.Controls.Add(Me.BtnDescargar)
        Me.Controls.Add(Me.BtnListar)
        Me.Controls.Add(Me.TreeListaDescarga)
        Me.Name = "FrmDescarga"
        Me.Text = "Lista de respaldos en GarroVan"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BtnDescargar As System.Windows.Forms.Button
    Friend WithEvents BtnListar As System.Windows.Forms.Button
    Friend WithEvents TreeListaDescarga As System.Windows.Forms.TreeView
    Friend WithEvents BtnDes As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
