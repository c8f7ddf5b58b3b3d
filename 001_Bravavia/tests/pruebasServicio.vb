' Servicio automático de sincronización, archivo de log y bandeja del sistema.
Public Class pruebasServicio
    Inherits clsPruebaConVentana

    Private ReadOnly mFrm As frmMenuPrincipal = fnFrmAbrePrincipal()

    ''' <summary>
    ''' Agrega al grid la tarea pTypTarea sobre carpetas nuevas y regresa su destino.
    ''' </summary>
    Private Function fnStrAgregaTareaServicio(ByVal pTypTarea As typTarea) As String
        Dim lStrOrigen As String = "", lStrDestino As String = ""
        CreaCarpetasDeCopia(lStrOrigen, lStrDestino)
        pTypTarea.DirectorioOrigen = lStrOrigen
        pTypTarea.DirectorioDestino = lStrDestino
        AgregaRenglonComoImportacion(pTypTarea)
        Return lStrDestino
    End Function

    ''' <summary>Ejecuta el servicio sobre el grid, como lo hace cada tick, con pDateUltimaEjecucion.</summary>
    Private Function fnIntEjecutaServicio(ByVal pDateUltimaEjecucion As Date) As Integer
        fnBolAbreLog()
        Try
            Return fnBolIniciaServicioAutomatico(fnDtConvertDataGridViewToDataTable(mFrm.dgvTareas, "tblTareas"), pDateUltimaEjecucion, mFrm.pBarProgressBar)
        Finally
            fnBolCierraLog()
        End Try
    End Function

    Private Function fnTypTareaDiaHora(ByVal pStrDia As String, ByVal pDateHora As Date) As typTarea
        Dim lTypTarea = fnTypTareaDeIntervalo("", "", 1)
        lTypTarea.Seleccion = True
        lTypTarea.ProgramacionIntervalo = False
        lTypTarea.ProgramacionFechaHora = True
        lTypTarea.ProgramacionDia = pStrDia
        lTypTarea.ProgramacionHora = pDateHora
        Return lTypTarea
    End Function

    <Fact>
    Public Sub Servicio_CadaTickCopiaLaTareaPendienteYGuardaLaUltimaEjecucion()
        Dim lStrOrigen As String = "", lStrDestino As String = ""
        CreaCarpetasDeCopia(lStrOrigen, lStrDestino)
        fnLstAgregaTarea(lStrOrigen, lStrDestino)
        mFrm.btnSeleccionarTodo.PerformClick()
        mFrm.btnIniciarServicio.PerformClick()
        Assert.Equal("Syncronization Service Active", mFrm.lblEstatus.Text)
        Assert.False(mFrm.btnAgregar.Enabled)
        Assert.Equal(60000, mFrm.tmrIntellisyncGUI.Interval)

        ' El primer tick llega un intervalo después de Start; aquí se acorta a unos milisegundos.
        mFrm.tmrIntellisyncGUI.Interval = 50
        Espera(20000, Function() mFrm.lblUltimaEjecucion.Text <> "Nunca")
        mFrm.btnDetenerServicio.PerformClick()

        Assert.Equal("B", File.ReadAllText(Path.Combine(lStrDestino, "sub", "b.txt")))
        Assert.True(Math.Abs((Configuracion.LastRun - Now).TotalMinutes) < 1)
        Assert.Equal(Configuracion.LastRun.ToString("MM/dd/yyyy h:mm tt"), mFrm.lblUltimaEjecucion.Text)
        Assert.Equal("Syncronization Service Inactive", mFrm.lblEstatus.Text)
        Assert.False(mFrm.tmrIntellisyncGUI.Enabled)
    End Sub

    <Fact>
    Public Sub Servicio_IntervaloVencidoSeCopia_NoVencidoNo_SinSeleccionOInactivaNo()
        Dim lTypTarea = fnTypTareaDeIntervalo("", "", 2)
        lTypTarea.Seleccion = True
        Dim lStrDestino = fnStrAgregaTareaServicio(lTypTarea)

        Assert.Equal(0, fnIntEjecutaServicio(Now.AddHours(-1)))
        Assert.False(File.Exists(Path.Combine(lStrDestino, "a.txt")))

        Assert.Equal(4, fnIntEjecutaServicio(Now.AddHours(-3)))
        Assert.True(File.Exists(Path.Combine(lStrDestino, "a.txt")))

        mFrm.dgvTareas.Item("Seleccion", 0).Value = False
        File.Delete(Path.Combine(lStrDestino, "a.txt"))
        Assert.Equal(0, fnIntEjecutaServicio(Now.AddHours(-3)))

        mFrm.dgvTareas.Item("Seleccion", 0).Value = True
        mFrm.dgvTareas.Item("Activo", 0).Value = False
        Assert.Equal(0, fnIntEjecutaServicio(Now.AddHours(-3)))
        Assert.False(File.Exists(Path.Combine(lStrDestino, "a.txt")))
    End Sub

    <Fact>
    Public Sub Servicio_DiaYHora_HoyVencidaSeCopia_OtroDiaOHoraFuturaNo()
        ' Las horas de la prueba (un minuto antes, dos después) no deben cruzar la medianoche.
        While Now.TimeOfDay < TimeSpan.FromMinutes(3) OrElse Now.TimeOfDay > TimeSpan.FromMinutes(1437)
            Threading.Thread.Sleep(1000)
        End While
        Dim lStrHoy = fnStrDiaSemana(Now)
        Dim lStrManana = fnStrDiaSemana(Now.AddDays(1))
        fnStrAgregaTareaServicio(fnTypTareaDiaHora(lStrHoy, Now.AddMinutes(-1)))
        fnStrAgregaTareaServicio(fnTypTareaDiaHora("Every Day", Now.AddMinutes(-1)))
        fnStrAgregaTareaServicio(fnTypTareaDiaHora(lStrManana, Now.AddMinutes(-1)))
        fnStrAgregaTareaServicio(fnTypTareaDiaHora(lStrHoy, Now.AddMinutes(2)))

        ' Sólo las dos primeras: el día de hoy y cada día, a una hora entre la última ejecución y ahora.
        Assert.Equal(8, fnIntEjecutaServicio(Now.AddHours(-1)))
        Dim lLstCopiadas = Enumerable.Range(0, 4).Select(Function(i) File.Exists(Path.Combine(mFrm.dgvTareas.Item("Destino", i).Value, "a.txt"))).ToList()
        Assert.Equal({True, True, False, False}, lLstCopiadas)

        ' Ya ejecutadas después de esa hora, no se repiten.
        Assert.Equal(0, fnIntEjecutaServicio(Now))
    End Sub

    <Fact>
    Public Sub LogFile_AbreElArchivoQueEscribenLasEjecuciones()
        Dim lStrOrigen As String = "", lStrDestino As String = ""
        CreaCarpetasDeCopia(lStrOrigen, lStrDestino)
        fnLstAgregaTarea(lStrOrigen, lStrDestino)
        fnLstContestar(Sub() mFrm.btnEjecutarTarea.PerformClick(), MsgBoxResult.Yes)
        Dim lExcepcion As Exception = Nothing

        Dim lLstMensajes = fnLstContestar(Sub() lExcepcion = Record.Exception(Sub() mFrm.btnLog.PerformClick()))

        Assert.True(File.Exists(gStrLogFile))
        Assert.DoesNotContain("There is not log file for today.", lLstMensajes)
        ' Mono 6.8 no entrega a xdg-open un archivo que no es ejecutable: su Process.Start falla ahí.
        Assert.True(lExcepcion Is Nothing OrElse TypeOf lExcepcion Is ComponentModel.Win32Exception)
    End Sub

    ''' <summary>Pide a xdotool las ventanas visibles de la pantalla con el título de la principal.</summary>
    Private Function fnStrVentanasVisibles() As String
        Dim lInfo As New ProcessStartInfo("xdotool", "search --onlyvisible --name ^Intellisync$") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using lProceso = Process.Start(lInfo)
            Return lProceso.StandardOutput.ReadToEnd().Trim()
        End Using
    End Function

    <Fact>
    Public Sub Bandeja_MinimizarOcultaLaVentana_DobleClicLaRestaura()
        ' Minimiza como el usuario, por el gestor de ventanas (icewm).
        Process.Start("xdotool", "search --onlyvisible --name ^Intellisync$ windowminimize").WaitForExit()
        Espera(1000)
        Assert.False(mFrm.Visible)
        Assert.True(mFrm.nicIntellisync.Visible)
        Assert.Equal("", fnStrVentanasVisibles())

        GetType(NotifyIcon).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(mFrm.nicIntellisync, {EventArgs.Empty})
        Espera(500)

        ' Mono no vuelve a poner Visible en True para una ventana que el gestor minimizó; la
        ' pantalla sí la muestra de nuevo.
        Assert.NotEqual("", fnStrVentanasVisibles())
        Assert.Equal(FormWindowState.Normal, mFrm.WindowState)
        Assert.False(mFrm.nicIntellisync.Visible)
    End Sub

End Class
