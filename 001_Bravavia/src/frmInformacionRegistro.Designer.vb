<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInformacionRegistro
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInformacionRegistro))
        Me.tabInformacionDetalle = New System.Windows.Forms.TabPage()
        Me.txtvExpiracion = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtvVersion = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtvCreacion = New System.Windows.Forms.TextBox()
        Me.txtvLicencias = New System.Windows.Forms.TextBox()
        Me.txtvRFC = New System.Windows.Forms.TextBox()
        Me.txtvMovil = New System.Windows.Forms.TextBox()
        Me.txtvFax = New System.Windows.Forms.TextBox()
        Me.txtvTelefono = New System.Windows.Forms.TextBox()
        Me.txtvCP = New System.Windows.Forms.TextBox()
        Me.txtvEstado = New System.Windows.Forms.TextBox()
        Me.txtvCiudad = New System.Windows.Forms.TextBox()
        Me.txtvDireccion3 = New System.Windows.Forms.TextBox()
        Me.txtvDireccion2 = New System.Windows.Forms.TextBox()
        Me.txtvDireccion1 = New System.Windows.Forms.TextBox()
        Me.txtvCompania = New System.Windows.Forms.TextBox()
        Me.txtvNombre = New System.Windows.Forms.TextBox()
        Me.lblvCreacion = New System.Windows.Forms.Label()
        Me.lblvRFC = New System.Windows.Forms.Label()
        Me.lblvLicencias = New System.Windows.Forms.Label()
        Me.lblvMovil = New System.Windows.Forms.Label()
        Me.lblvFax = New System.Windows.Forms.Label()
        Me.lblvTelefono = New System.Windows.Forms.Label()
        Me.lblvCP = New System.Windows.Forms.Label()
        Me.lblvEstado = New System.Windows.Forms.Label()
        Me.lblvCiudad = New System.Windows.Forms.Label()
        Me.lblvDireccion = New System.Windows.Forms.Label()
        Me.lblvCompania = New System.Windows.Forms.Label()
        Me.lblvNombre = New System.Windows.Forms.Label()
        Me.tabInformacion = New System.Windows.Forms.TabControl()
        Me.btnImportarLicencia = New System.Windows.Forms.Button()
        Me.btnSalir = New System.Windows.Forms.Button()
        Me.tabInformacionDetalle.SuspendLayout()
        Me.tabInformacion.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabInformacionDetalle
        '
        Me.tabInformacionDetalle.BackColor = System.Drawing.SystemColors.Control
        Me.tabInformacionDetalle.Controls.Add(Me.txtvExpiracion)
        Me.tabInformacionDetalle.Controls.Add(Me.Label2)
        Me.tabInformacionDetalle.Controls.Add(Me.txtvVersion)
        Me.tabInformacionDetalle.Controls.Add(Me.Label1)
        Me.tabInformacionDetalle.Controls.Add(Me.txtvCreacion)
        Me.tabInformacionDetalle.Controls.Add(Me.txtvLicencias)
        Me.tabInformacionDetalle.Controls.Add(Me.txtvRFC)
        Me.tabInformacionDetalle.Controls.Add(Me.txtvMovil)
        Me.tabInformacionDetalle.Controls.Add(Me.txtvFax)
        Me.tabInformacionDetalle.Controls.Add(Me.txtvTelefono)
        Me.tabInformacionDetalle.Controls.Add(Me.txtvCP)
        Me.tabInformacionDetalle.Controls.Add(Me.txtvEstado)
        Me.tabInformacionDetalle.Controls.Add(Me.txtvCiudad)
        Me.tabInformacionDetalle.Controls.Add(Me.txtvDireccion3)
        Me.tabInformacionDetalle.Controls.Add(Me.txtvDireccion2)
        Me.tabInformacionDetalle.Controls.Add(Me.txtvDireccion1)
        Me.tabInformacionDetalle.Controls.Add(Me.txtvCompania)
        Me.tabInformacionDetalle.Controls.Add(Me.txtvNombre)
        Me.tabInformacionDetalle.Controls.Add(Me.lblvCreacion)
        Me.tabInformacionDetalle.Controls.Add(Me.lblvRFC)
        Me.tabInformacionDetalle.Controls.Add(Me.lblvLicencias)
        Me.tabInformacionDetalle.Controls.Add(Me.lblvMovil)
        Me.tabInformacionDetalle.Controls.Add(Me.lblvFax)
        Me.tabInformacionDetalle.Controls.Add(Me.lblvTelefono)
        Me.tabInformacionDetalle.Controls.Add(Me.lblvCP)
        Me.tabInformacionDetalle.Controls.Add(Me.lblvEstado)
        Me.tabInformacionDetalle.Controls.Add(Me.lblvCiudad)
        Me.tabInformacionDetalle.Controls.Add(Me.lblvDireccion)
        Me.tabInformacionDetalle.Controls.Add(Me.lblvCompania)
        Me.tabInformacionDetalle.Controls.Add(Me.lblvNombre)
        Me.tabInformacionDetalle.Location = New System.Drawing.Point(4, 22)
        Me.tabInformacionDetalle.Name = "tabInformacionDetalle"
        Me.tabInformacionDetalle.Padding = New System.Windows.Forms.Padding(3)
        Me.tabInformacionDetalle.Size = New System.Drawing.Size(540, 290)
        Me.tabInformacionDetalle.TabIndex = 0
        Me.tabInformacionDetalle.Text = "License Details"
        '
        'txtvExpiracion
        '
        Me.txtvExpiracion.Enabled = False
        Me.txtvExpiracion.Location = New System.Drawing.Point(395, 251)
        Me.txtvExpiracion.Name = "txtvExpiracion"
        Me.txtvExpiracion.Size = New System.Drawing.Size(132, 20)
        Me.txtvExpiracion.TabIndex = 133
        Me.txtvExpiracion.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(307, 254)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 132
        Me.Label2.Text = "Expiration Date:"
        '
        'txtvVersion
        '
        Me.txtvVersion.Enabled = False
        Me.txtvVersion.Location = New System.Drawing.Point(119, 251)
        Me.txtvVersion.Name = "txtvVersion"
        Me.txtvVersion.Size = New System.Drawing.Size(65, 20)
        Me.txtvVersion.TabIndex = 130
        Me.txtvVersion.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(28, 254)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 13)
        Me.Label1.TabIndex = 131
        Me.Label1.Text = "License Version:"
        '
        'txtvCreacion
        '
        Me.txtvCreacion.Enabled = False
        Me.txtvCreacion.Location = New System.Drawing.Point(395, 216)
        Me.txtvCreacion.Name = "txtvCreacion"
        Me.txtvCreacion.Size = New System.Drawing.Size(132, 20)
        Me.txtvCreacion.TabIndex = 129
        Me.txtvCreacion.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtvLicencias
        '
        Me.txtvLicencias.Enabled = False
        Me.txtvLicencias.Location = New System.Drawing.Point(256, 251)
        Me.txtvLicencias.Name = "txtvLicencias"
        Me.txtvLicencias.Size = New System.Drawing.Size(45, 20)
        Me.txtvLicencias.TabIndex = 118
        Me.txtvLicencias.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtvRFC
        '
        Me.txtvRFC.Enabled = False
        Me.txtvRFC.Location = New System.Drawing.Point(119, 216)
        Me.txtvRFC.Name = "txtvRFC"
        Me.txtvRFC.Size = New System.Drawing.Size(103, 20)
        Me.txtvRFC.TabIndex = 117
        '
        'txtvMovil
        '
        Me.txtvMovil.Enabled = False
        Me.txtvMovil.Location = New System.Drawing.Point(420, 190)
        Me.txtvMovil.Name = "txtvMovil"
        Me.txtvMovil.Size = New System.Drawing.Size(107, 20)
        Me.txtvMovil.TabIndex = 116
        '
        'txtvFax
        '
        Me.txtvFax.Enabled = False
        Me.txtvFax.Location = New System.Drawing.Point(261, 190)
        Me.txtvFax.Name = "txtvFax"
        Me.txtvFax.Size = New System.Drawing.Size(106, 20)
        Me.txtvFax.TabIndex = 113
        '
        'txtvTelefono
        '
        Me.txtvTelefono.Enabled = False
        Me.txtvTelefono.Location = New System.Drawing.Point(119, 190)
        Me.txtvTelefono.Name = "txtvTelefono"
        Me.txtvTelefono.Size = New System.Drawing.Size(103, 20)
        Me.txtvTelefono.TabIndex = 112
        '
        'txtvCP
        '
        Me.txtvCP.Enabled = False
        Me.txtvCP.Location = New System.Drawing.Point(467, 163)
        Me.txtvCP.Name = "txtvCP"
        Me.txtvCP.Size = New System.Drawing.Size(60, 20)
        Me.txtvCP.TabIndex = 111
        '
        'txtvEstado
        '
        Me.txtvEstado.Enabled = False
        Me.txtvEstado.Location = New System.Drawing.Point(302, 163)
        Me.txtvEstado.Name = "txtvEstado"
        Me.txtvEstado.Size = New System.Drawing.Size(125, 20)
        Me.txtvEstado.TabIndex = 110
        '
        'txtvCiudad
        '
        Me.txtvCiudad.Enabled = False
        Me.txtvCiudad.Location = New System.Drawing.Point(119, 164)
        Me.txtvCiudad.Name = "txtvCiudad"
        Me.txtvCiudad.Size = New System.Drawing.Size(127, 20)
        Me.txtvCiudad.TabIndex = 109
        '
        'txtvDireccion3
        '
        Me.txtvDireccion3.Enabled = False
        Me.txtvDireccion3.Location = New System.Drawing.Point(119, 129)
        Me.txtvDireccion3.Name = "txtvDireccion3"
        Me.txtvDireccion3.Size = New System.Drawing.Size(408, 20)
        Me.txtvDireccion3.TabIndex = 108
        '
        'txtvDireccion2
        '
        Me.txtvDireccion2.Enabled = False
        Me.txtvDireccion2.Location = New System.Drawing.Point(119, 103)
        Me.txtvDireccion2.Name = "txtvDireccion2"
        Me.txtvDireccion2.Size = New System.Drawing.Size(408, 20)
        Me.txtvDireccion2.TabIndex = 107
        '
        'txtvDireccion1
        '
        Me.txtvDireccion1.Enabled = False
        Me.txtvDireccion1.Location = New System.Drawing.Point(119, 77)
        Me.txtvDireccion1.Name = "txtvDireccion1"
        Me.txtvDireccion1.Size = New System.Drawing.Size(408, 20)
        Me.txtvDireccion1.TabIndex = 106
        '
        'txtvCompania
        '
        Me.txtvCompania.Enabled = False
        Me.txtvCompania.Location = New System.Drawing.Point(119, 42)
        Me.txtvCompania.Name = "txtvCompania"
        Me.txtvCompania.Size = New System.Drawing.Size(408, 20)
        Me.txtvCompania.TabIndex = 105
        '
        'txtvNombre
        '
        Me.txtvNombre.Enabled = False
        Me.txtvNombre.Location = New System.Drawing.Point(119, 15)
        Me.txtvNombre.Name = "txtvNombre"
        Me.txtvNombre.Size = New System.Drawing.Size(408, 20)
        Me.txtvNombre.TabIndex = 104
        '
        'lblvCreacion
        '
        Me.lblvCreacion.AutoSize = True
        Me.lblvCreacion.Location = New System.Drawing.Point(328, 219)
        Me.lblvCreacion.Name = "lblvCreacion"
        Me.lblvCreacion.Size = New System.Drawing.Size(61, 13)
        Me.lblvCreacion.TabIndex = 128
        Me.lblvCreacion.Text = "Issue Date:"
        '
        'lblvRFC
        '
        Me.lblvRFC.AutoSize = True
        Me.lblvRFC.Location = New System.Drawing.Point(71, 219)
        Me.lblvRFC.Name = "lblvRFC"
        Me.lblvRFC.Size = New System.Drawing.Size(42, 13)
        Me.lblvRFC.TabIndex = 127
        Me.lblvRFC.Text = "Tax ID:"
        '
        'lblvLicencias
        '
        Me.lblvLicencias.AutoSize = True
        Me.lblvLicencias.Location = New System.Drawing.Point(193, 254)
        Me.lblvLicencias.Name = "lblvLicencias"
        Me.lblvLicencias.Size = New System.Drawing.Size(57, 13)
        Me.lblvLicencias.TabIndex = 126
        Me.lblvLicencias.Text = "No. Users:"
        '
        'lblvMovil
        '
        Me.lblvMovil.AutoSize = True
        Me.lblvMovil.Location = New System.Drawing.Point(373, 193)
        Me.lblvMovil.Name = "lblvMovil"
        Me.lblvMovil.Size = New System.Drawing.Size(41, 13)
        Me.lblvMovil.TabIndex = 125
        Me.lblvMovil.Text = "Mobile:"
        '
        'lblvFax
        '
        Me.lblvFax.AutoSize = True
        Me.lblvFax.Location = New System.Drawing.Point(228, 193)
        Me.lblvFax.Name = "lblvFax"
        Me.lblvFax.Size = New System.Drawing.Size(27, 13)
        Me.lblvFax.TabIndex = 124
        Me.lblvFax.Text = "Fax:"
        '
        'lblvTelefono
        '
        Me.lblvTelefono.AutoSize = True
        Me.lblvTelefono.Location = New System.Drawing.Point(72, 193)
        Me.lblvTelefono.Name = "lblvTelefono"
        Me.lblvTelefono.Size = New System.Drawing.Size(41, 13)
        Me.lblvTelefono.TabIndex = 123
        Me.lblvTelefono.Text = "Phone:"
        '
        'lblvCP
        '
        Me.lblvCP.AutoSize = True
        Me.lblvCP.Location = New System.Drawing.Point(436, 167)
        Me.lblvCP.Name = "lblvCP"
        Me.lblvCP.Size = New System.Drawing.Size(25, 13)
        Me.lblvCP.TabIndex = 122
        Me.lblvCP.Text = "Zip:"
        '
        'lblvEstado
        '
        Me.lblvEstado.AutoSize = True
        Me.lblvEstado.Location = New System.Drawing.Point(261, 166)
        Me.lblvEstado.Name = "lblvEstado"
        Me.lblvEstado.Size = New System.Drawing.Size(35, 13)
        Me.lblvEstado.TabIndex = 121
        Me.lblvEstado.Text = "State:"
        '
        'lblvCiudad
        '
        Me.lblvCiudad.AutoSize = True
        Me.lblvCiudad.Location = New System.Drawing.Point(86, 167)
        Me.lblvCiudad.Name = "lblvCiudad"
        Me.lblvCiudad.Size = New System.Drawing.Size(27, 13)
        Me.lblvCiudad.TabIndex = 120
        Me.lblvCiudad.Text = "City:"
        '
        'lblvDireccion
        '
        Me.lblvDireccion.AutoSize = True
        Me.lblvDireccion.Location = New System.Drawing.Point(65, 80)
        Me.lblvDireccion.Name = "lblvDireccion"
        Me.lblvDireccion.Size = New System.Drawing.Size(48, 13)
        Me.lblvDireccion.TabIndex = 119
        Me.lblvDireccion.Text = "Address:"
        '
        'lblvCompania
        '
        Me.lblvCompania.AutoSize = True
        Me.lblvCompania.Location = New System.Drawing.Point(59, 45)
        Me.lblvCompania.Name = "lblvCompania"
        Me.lblvCompania.Size = New System.Drawing.Size(54, 13)
        Me.lblvCompania.TabIndex = 115
        Me.lblvCompania.Text = "Company:"
        '
        'lblvNombre
        '
        Me.lblvNombre.AutoSize = True
        Me.lblvNombre.Location = New System.Drawing.Point(75, 18)
        Me.lblvNombre.Name = "lblvNombre"
        Me.lblvNombre.Size = New System.Drawing.Size(38, 13)
        Me.lblvNombre.TabIndex = 114
        Me.lblvNombre.Text = "Name:"
        '
        'tabInformacion
        '
        Me.tabInformacion.Controls.Add(Me.tabInformacionDetalle)
        Me.tabInformacion.Location = New System.Drawing.Point(12, 12)
        Me.tabInformacion.Name = "tabInformacion"
        Me.tabInformacion.SelectedIndex = 0
        Me.tabInformacion.Size = New System.Drawing.Size(548, 316)
        Me.tabInformacion.TabIndex = 2
        Me.tabInformacion.TabStop = False
        '
        'btnImportarLicencia
        '
        Me.btnImportarLicencia.Location = New System.Drawing.Point(566, 34)
        Me.btnImportarLicencia.Name = "btnImportarLicencia"
        Me.btnImportarLicencia.Size = New System.Drawing.Size(75, 23)
        Me.btnImportarLicencia.TabIndex = 1
        Me.btnImportarLicencia.Text = "&Import"
        Me.btnImportarLicencia.UseVisualStyleBackColor = True
        '
        'btnSalir
        '
        Me.btnSalir.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSalir.Location = New System.Drawing.Point(566, 305)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(75, 23)
        Me.btnSalir.TabIndex = 3
        Me.btnSalir.Text = "&Close"
        Me.btnSalir.UseVisualStyleBackColor = True
        '
        'frmInformacionRegistro
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnSalir
        Me.ClientSize = New System.Drawing.Size(649, 339)
        Me.Controls.Add(Me.btnSalir)
        Me.Controls.Add(Me.btnImportarLicencia)
        Me.Controls.Add(Me.tabInformacion)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInformacionRegistro"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "License Information"
        Me.tabInformacionDetalle.ResumeLayout(False)
        Me.tabInformacionDetalle.PerformLayout()
        Me.tabInformacion.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabInformacionDetalle As System.Windows.Forms.TabPage
    Friend WithEvents txtvCreacion As System.Windows.Forms.TextBox
    Friend WithEvents txtvLicencias As System.Windows.Forms.TextBox
    Friend WithEvents txtvRFC As System.Windows.Forms.TextBox
    Friend WithEvents txtvMovil As System.Windows.Forms.TextBox
    Friend WithEvents txtvFax As System.Windows.Forms.TextBox
    Friend WithEvents txtvTelefono As System.Windows.Forms.TextBox
    Friend WithEvents txtvCP As System.Windows.Forms.TextBox
    Friend WithEvents txtvEstado As System.Windows.Forms.TextBox
    Friend WithEvents txtvCiudad As System.Windows.Forms.TextBox
    Friend WithEvents txtvDireccion3 As System.Windows.Forms.TextBox
    Friend WithEvents txtvDireccion2 As System.Windows.Forms.TextBox
    Friend WithEvents txtvDireccion1 As System.Windows.Forms.TextBox
    Friend WithEvents txtvCompania As System.Windows.Forms.TextBox
    Friend WithEvents txtvNombre As System.Windows.Forms.TextBox
    Friend WithEvents lblvCreacion As System.Windows.Forms.Label
    Friend WithEvents lblvRFC As System.Windows.Forms.Label
    Friend WithEvents lblvLicencias As System.Windows.Forms.Label
    Friend WithEvents lblvMovil As System.Windows.Forms.Label
    Friend WithEvents lblvFax As System.Windows.Forms.Label
    Friend WithEvents lblvTelefono As System.Windows.Forms.Label
    Friend WithEvents lblvCP As System.Windows.Forms.Label
    Friend WithEvents lblvEstado As System.Windows.Forms.Label
    Friend WithEvents lblvCiudad As System.Windows.Forms.Label
    Friend WithEvents lblvDireccion As System.Windows.Forms.Label
    Friend WithEvents lblvCompania As System.Windows.Forms.Label
    Friend WithEvents lblvNombre As System.Windows.Forms.Label
    Friend WithEvents tabInformacion As System.Windows.Forms.TabControl
    Friend WithEvents btnImportarLicencia As System.Windows.Forms.Button
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    Friend WithEvents txtvVersion As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtvExpiracion As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label

End Class
