''' <summary>
''' Shows the program's registration details by copying fields of the global gTypInformacionRegistro
''' into read-only text boxes, or blanking them when no license is in effect. On load, the result of
''' fnBolCargaLicencia picks between filling and clearing the boxes. The import button runs
''' fnBolImportacionLicencia, reloads the license, and then uses gTypDatoRegistro.RegistroValido to
''' decide what to show. The display methods only read the globals, so they show whatever the latest
''' license load left there.
''' </summary>
Public Class frmInformacionRegistro

    ''' <summary>
    ''' Disposing here means a closed instance cannot be shown again, so each opening needs a new
    ''' form.
    ''' </summary>
    Private Sub frmInformacionRegistro_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Me.Dispose()
    End Sub

    Private Sub frmInformacionRegistro_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If fnBolCargaLicencia() Then
            Call fnBolCargaInformacionRegistro()
        Else
            Call fnBolBorraInformacionRegistro()
        End If
    End Sub

    ''' <summary>
    ''' The dates use the "G" format, which is the current culture's short date with long time. The
    ''' function always returns True.
    ''' </summary>
    Function fnBolCargaInformacionRegistro() As Boolean

        txtvNombre.Text = gTypInformacionRegistro.Nombre
        txtvCompania.Text = gTypInformacionRegistro.Empresa
        txtvDireccion1.Text = gTypInformacionRegistro.Direccion1
        txtvDireccion2.Text = gTypInformacionRegistro.Direccion2
        txtvDireccion3.Text = gTypInformacionRegistro.Direccion3
        txtvCiudad.Text = gTypInformacionRegistro.Ciudad
        txtvEstado.Text = gTypInformacionRegistro.Estado
        txtvCP.Text = gTypInformacionRegistro.CodigoPostal
        txtvTelefono.Text = gTypInformacionRegistro.Telefono
        txtvFax.Text = gTypInformacionRegistro.Fax
        txtvMovil.Text = gTypInformacionRegistro.Movil
        txtvRFC.Text = gTypInformacionRegistro.RFC
        txtvVersion.Text = gTypInformacionRegistro.Version
        txtvLicencias.Text = gTypInformacionRegistro.Licencias
        txtvCreacion.Text = gTypInformacionRegistro.Creacion.ToString("G")
        txtvExpiracion.Text = gTypInformacionRegistro.Expiracion.ToString("G")

        Return True

    End Function

    Function fnBolBorraInformacionRegistro() As Boolean

        txtvNombre.Text = ""
        txtvCompania.Text = ""
        txtvDireccion1.Text = ""
        txtvDireccion2.Text = ""
        txtvDireccion3.Text = ""
        txtvCiudad.Text = ""
        txtvEstado.Text = ""
        txtvCP.Text = ""
        txtvTelefono.Text = ""
        txtvFax.Text = ""
        txtvMovil.Text = ""
        txtvRFC.Text = ""
        txtvLicencias.Text = ""
        txtvCreacion.Text = ""

        Return True

    End Function

    Private Sub btnImportarLicencia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportarLicencia.Click
        Dim bolResultado As Boolean = False

        bolResultado = fnBolImportacionLicencia()

        If bolResultado Then

            ' The return value is ignored here, and validity is read from the global flag instead.
            ' If the import fails, the boxes keep their current contents.
            fnBolCargaLicencia()

            If Not gTypDatoRegistro.RegistroValido Then
                Call fnBolBorraInformacionRegistro()
            Else
                Call fnBolCargaInformacionRegistro()
                MsgBox("The license was loaded correctly.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Intellisync")
            End If

        End If

    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        ' Close raises FormClosing, which disposes the form.
        Me.Close()
    End Sub

End Class
