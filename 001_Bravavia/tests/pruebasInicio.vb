''' <summary>
''' Opens the main window from scratch and checks its startup state: one unlicensed notice, inactive
''' service, eight day choices, "Nunca" as last run, no tasks, no valid registration.
''' </summary>
Public Class pruebasInicio
    Inherits clsPruebaConVentana

    <Fact>
    Public Sub Inicio_AbreVentanaConAvisoDeVersionPublica()
        Dim lFrm = fnFrmAbrePrincipal()

        Assert.Contains("There is no license found", gLstMensajesInicio.Single())
        Assert.Equal("Syncronization Service Inactive", lFrm.lblEstatus.Text)
        Assert.Equal(8, lFrm.cbProgramacionDia.Items.Count)
        Assert.Equal("Nunca", lFrm.lblUltimaEjecucion.Text)
        Assert.Equal(0, lFrm.dgvTareas.RowCount)
        Assert.False(gTypDatoRegistro.RegistroValido)
    End Sub

End Class
