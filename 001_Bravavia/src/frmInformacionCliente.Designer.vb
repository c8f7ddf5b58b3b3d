<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInformacionCliente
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInformacionCliente))
        Me.btnGrabar = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCustomerURL = New System.Windows.Forms.TextBox()
        Me.chkCustomerCheck = New System.Windows.Forms.CheckBox()
        Me.tabInformacionCliente = New System.Windows.Forms.TabControl()
        Me.pageInformacionCliente = New System.Windows.Forms.TabPage()
        Me.btnVerificaClienteID = New System.Windows.Forms.Button()
        Me.tabInformacionCliente.SuspendLayout()
        Me.pageInformacionCliente.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnGrabar
        '
        Me.btnGrabar.Location = New System.Drawing.Point(789, 34)
        Me.btnGrabar.Name = "btnGrabar"
        Me.btnGrabar.Size = New System.Drawing.Size(75, 23)
        Me.btnGrabar.TabIndex = 100
        Me.btnGrabar.Text = "&Save"
        Me.btnGrabar.UseVisualStyleBackColor = True
        '
        'btnCancelar
        '
        Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancelar.Location = New System.Drawing.Point(789, 63)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(75, 23)
        Me.btnCancelar.TabIndex = 101
        Me.btnCancelar.Text = "&Cancel"
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Customer &URL:"
        '
        'txtCustomerURL
        '
        Me.txtCustomerURL.Location = New System.Drawing.Point(100, 16)
        Me.txtCustomerURL.MaxLength = 500
        Me.txtCustomerURL.Name = "txtCustomerURL"
        Me.txtCustomerURL.Size = New System.Drawing.Size(652, 20)
        Me.txtCustomerURL.TabIndex = 2
        '
        'chkCustomerCheck
        '
        Me.chkCustomerCheck.AutoSize = True
        Me.chkCustomerCheck.Location = New System.Drawing.Point(100, 44)
        Me.chkCustomerCheck.Name = "chkCustomerCheck"
        Me.chkCustomerCheck.Size = New System.Drawing.Size(144, 17)
        Me.chkCustomerCheck.TabIndex = 3
        Me.chkCustomerCheck.Text = "Check Customer &License"
        Me.chkCustomerCheck.UseVisualStyleBackColor = True
        '
        'tabInformacionCliente
        '
        Me.tabInformacionCliente.Controls.Add(Me.pageInformacionCliente)
        Me.tabInformacionCliente.Location = New System.Drawing.Point(12, 12)
        Me.tabInformacionCliente.Name = "tabInformacionCliente"
        Me.tabInformacionCliente.SelectedIndex = 0
        Me.tabInformacionCliente.Size = New System.Drawing.Size(771, 97)
        Me.tabInformacionCliente.TabIndex = 1
        '
        'pageInformacionCliente
        '
        Me.pageInformacionCliente.BackColor = System.Drawing.SystemColors.Control
        Me.pageInformacionCliente.Controls.Add(Me.btnVerificaClienteID)
        Me.pageInformacionCliente.Controls.Add(Me.txtCustomerURL)
        Me.pageInformacionCliente.Controls.Add(Me.chkCustomerCheck)
        Me.pageInformacionCliente.Controls.Add(Me.Label1)
        Me.pageInformacionCliente.Location = New System.Drawing.Point(4, 22)
        Me.pageInformacionCliente.Name = "pageInformacionCliente"
        Me.pageInformacionCliente.Padding = New System.Windows.Forms.Padding(3)
        Me.pageInformacionCliente.Size = New System.Drawing.Size(763, 71)
        Me.pageInformacionCliente.TabIndex = 0
        Me.pageInformacionCliente.Text = "Customer Details"
        '
        'btnVerificaClienteID
        '
        Me.btnVerificaClienteID.Location = New System.Drawing.Point(677, 42)
        Me.btnVerificaClienteID.Name = "btnVerificaClienteID"
        Me.btnVerificaClienteID.Size = New System.Drawing.Size(75, 23)
        Me.btnVerificaClienteID.TabIndex = 4
        Me.btnVerificaClienteID.Text = "&Test"
        Me.btnVerificaClienteID.UseVisualStyleBackColor = True
        '
        'frmInformacionCliente
        '
        Me.AcceptButton = Me.btnGrabar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancelar
        Me.ClientSize = New System.Drawing.Size(872, 120)
        Me.Controls.Add(Me.tabInformacionCliente)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.btnGrabar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInformacionCliente"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Customer Information"
        Me.tabInformacionCliente.ResumeLayout(False)
        Me.pageInformacionCliente.ResumeLayout(False)
        Me.pageInformacionCliente.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnGrabar As System.Windows.Forms.Button
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCustomerURL As System.Windows.Forms.TextBox
    Friend WithEvents chkCustomerCheck As System.Windows.Forms.CheckBox
    Friend WithEvents tabInformacionCliente As System.Windows.Forms.TabControl
    Friend WithEvents pageInformacionCliente As System.Windows.Forms.TabPage
    Friend WithEvents btnVerificaClienteID As System.Windows.Forms.Button
End Class
