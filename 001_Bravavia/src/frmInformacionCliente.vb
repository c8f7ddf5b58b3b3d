''' <summary>
''' Shows and edits the customer URL and check flag kept in the globals gStrClientURL and
''' gBolClientCheck. Load copies the globals into the controls. Save writes them back to the
''' globals, persists them to My.Settings and closes. Cancel closes without touching them, and the
''' verify button tests the current text.
''' </summary>
Public Class frmInformacionCliente

    Private Sub frmInformacionCliente_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    Private Sub frmInformacionCliente_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        txtCustomerURL.Text = gStrClientURL
        chkCustomerCheck.Checked = gBolClientCheck


    End Sub

    Private Sub btnCancelar_Click(sender As System.Object, e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

    Private Sub btnGrabar_Click(sender As System.Object, e As System.EventArgs) Handles btnGrabar.Click
        ' The globals are updated first, so code reading them sees the new values at once.
        gStrClientURL = txtCustomerURL.Text
        gBolClientCheck = chkCustomerCheck.Checked

        'Guardar cambios
        My.Settings.CustomerURL = gStrClientURL
        My.Settings.CustomerCheck = gBolClientCheck
        ' Without Save, the changed settings would last only for this run.
        My.Settings.Save()

        Me.Close()
    End Sub

    Private Sub btnVerificaClienteID_Click(sender As System.Object, e As System.EventArgs) Handles btnVerificaClienteID.Click
        ' This checks the unsaved textbox text, so a URL can be tested before pressing save.
        If fnBolValidoClienteID(txtCustomerURL.Text, enumDisplayGUIMode.Normal) = True Then
            MsgBox("The customer ID was verified correctly.", MsgBoxStyle.Information, Me.Text)
        Else
            MsgBox("The customer ID could not be verified.", MsgBoxStyle.Critical, Me.Text)
        End If

    End Sub
End Class
