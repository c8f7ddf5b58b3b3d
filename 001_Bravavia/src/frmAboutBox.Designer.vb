<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAboutBox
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAboutBox))
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.btnSalir = New System.Windows.Forms.Button()
        Me.btnVerificarActualizacion = New System.Windows.Forms.Button()
        Me.lblArquitectura = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.picApplicationName = New System.Windows.Forms.PictureBox()
        Me.picDalvoTro = New System.Windows.Forms.PictureBox()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        CType(Me.picApplicationName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDalvoTro, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(198, 185)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(387, 18)
        Me.Label5.TabIndex = 97
        Me.Label5.Text = "Todos los Derechos Reservados"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(198, 167)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(387, 18)
        Me.Label4.TabIndex = 96
        Me.Label4.Text = "Copyright © 2015 por Carlos Ramírez Ortega"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblVersion
        '
        Me.lblVersion.Location = New System.Drawing.Point(198, 90)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(286, 20)
        Me.lblVersion.TabIndex = 93
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSalir
        '
        Me.btnSalir.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSalir.Location = New System.Drawing.Point(510, 210)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(75, 23)
        Me.btnSalir.TabIndex = 2
        Me.btnSalir.Text = "&Close"
        Me.btnSalir.UseVisualStyleBackColor = True
        '
        'btnVerificarActualizacion
        '
        Me.btnVerificarActualizacion.Location = New System.Drawing.Point(12, 210)
        Me.btnVerificarActualizacion.Name = "btnVerificarActualizacion"
        Me.btnVerificarActualizacion.Size = New System.Drawing.Size(180, 23)
        Me.btnVerificarActualizacion.TabIndex = 1
        Me.btnVerificarActualizacion.Text = "&Check for Updates"
        Me.btnVerificarActualizacion.UseVisualStyleBackColor = True
        '
        'lblArquitectura
        '
        Me.lblArquitectura.Location = New System.Drawing.Point(490, 90)
        Me.lblArquitectura.Name = "lblArquitectura"
        Me.lblArquitectura.Size = New System.Drawing.Size(95, 20)
        Me.lblArquitectura.TabIndex = 102
        Me.lblArquitectura.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(198, 214)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(306, 18)
        Me.Label1.TabIndex = 105
        Me.Label1.Text = "http://www.vendor-site.example"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picApplicationName
        '
        Me.picApplicationName.Image = My.Resources.Resources.Intellisync_Nombre
        Me.picApplicationName.Location = New System.Drawing.Point(198, 12)
        Me.picApplicationName.Name = "picApplicationName"
        Me.picApplicationName.Size = New System.Drawing.Size(387, 70)
        Me.picApplicationName.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picApplicationName.TabIndex = 108
        Me.picApplicationName.TabStop = False
        '
        'picDalvoTro
        '
        Me.picDalvoTro.Image = CType(resources.GetObject("picDalvoTro.Image"), System.Drawing.Image)
        Me.picDalvoTro.Location = New System.Drawing.Point(198, 117)
        Me.picDalvoTro.Name = "picDalvoTro"
        Me.picDalvoTro.Size = New System.Drawing.Size(387, 47)
        Me.picDalvoTro.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picDalvoTro.TabIndex = 107
        Me.picDalvoTro.TabStop = False
        '
        'picLogo
        '
        Me.picLogo.Image = My.Resources.Resources.Intellisync
        Me.picLogo.Location = New System.Drawing.Point(12, 12)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(180, 180)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picLogo.TabIndex = 106
        Me.picLogo.TabStop = False
        '
        'frmAboutBox
        '
        Me.AcceptButton = Me.btnVerificarActualizacion
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btnSalir
        Me.ClientSize = New System.Drawing.Size(597, 241)
        Me.ControlBox = False
        Me.Controls.Add(Me.picApplicationName)
        Me.Controls.Add(Me.picDalvoTro)
        Me.Controls.Add(Me.picLogo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblArquitectura)
        Me.Controls.Add(Me.btnVerificarActualizacion)
        Me.Controls.Add(Me.btnSalir)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblVersion)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAboutBox"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "About Intellisync"
        CType(Me.picApplicationName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDalvoTro, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    Friend WithEvents btnVerificarActualizacion As System.Windows.Forms.Button
    Friend WithEvents lblArquitectura As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents picDalvoTro As System.Windows.Forms.PictureBox
    Friend WithEvents picApplicationName As System.Windows.Forms.PictureBox

End Class
