' Utilerías de las pruebas: abren la ventana principal como la abre el programa
' (la instancia por default) y contestan los cuadros modales que se esperan.

Friend Module modUtileriasPrueba

    ''' <summary>Los mensajes que mostró la última apertura de la ventana principal.</summary>
    Public gLstMensajesInicio As List(Of String)

    ''' <summary>La instancia por default de la ventana principal, la que usan los módulos.</summary>
    Public ReadOnly Property FrmPrincipal As frmMenuPrincipal
        Get
            Return Global.Bravavia.My.MyProject.Forms.frmMenuPrincipal
        End Get
    End Property

    Public ReadOnly Property Configuracion As Global.Bravavia.My.MySettings
        Get
            Return Global.Bravavia.My.MySettings.Default
        End Get
    End Property

    ''' <summary>
    ''' Ejecuta pAccion contestando, en orden, cada MsgBox (un MsgBoxResult) y cada forma modal
    ''' (una Func(Of Form, Action) que regresa cómo contestarla si es la suya). Un MsgBox no
    ''' previsto se contesta con Cancel.
    ''' Regresa los mensajes de los MsgBox mostrados.
    ''' </summary>
    Public Function fnLstContestar(ByVal pAccion As Action, ByVal ParamArray pRespuestas() As Object) As List(Of String)
        Dim lLstMensajes As New List(Of String)
        Dim lLstRespuestas As New List(Of Object)(pRespuestas)
        ' Por handle: los diálogos comunes reusan su forma, pero cada vez que se muestran tienen otro.
        Dim lConjContestadas As New HashSet(Of IntPtr)
        Dim lTmrContestador As New Timer With {.Interval = 50}
        Dim lCampoTexto = GetType(Form).Assembly.GetType("System.Windows.Forms.MessageBox+MessageBoxForm").GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

        AddHandler lTmrContestador.Tick,
            Sub()
                For Each lForma As Form In Application.OpenForms.Cast(Of Form).ToList()
                    If Not lForma.Visible OrElse Not lForma.Modal OrElse lConjContestadas.Contains(lForma.Handle) Then Continue For
                    If lForma.GetType().Name = "MessageBoxForm" Then
                        lLstMensajes.Add(CStr(lCampoTexto.GetValue(lForma)))
                        lConjContestadas.Add(lForma.Handle)
                        If lLstRespuestas.Count > 0 AndAlso TypeOf lLstRespuestas(0) Is MsgBoxResult Then
                            lForma.DialogResult = CType(lLstRespuestas(0), DialogResult)
                            lLstRespuestas.RemoveAt(0)
                        Else
                            lForma.DialogResult = DialogResult.Cancel
                        End If
                    ElseIf lLstRespuestas.Count > 0 AndAlso TypeOf lLstRespuestas(0) Is Func(Of Form, Action) Then
                        ' La respuesta corre fuera del tick: puede abrir cuadros que este timer contesta.
                        Dim lAccion = CType(lLstRespuestas(0), Func(Of Form, Action))(lForma)
                        If lAccion IsNot Nothing Then
                            lLstRespuestas.RemoveAt(0)
                            lConjContestadas.Add(lForma.Handle)
                            lForma.BeginInvoke(lAccion)
                        End If
                    End If
                Next
            End Sub
        lTmrContestador.Start()
        Try
            pAccion()
        Finally
            lTmrContestador.Stop()
            lTmrContestador.Dispose()
        End Try
        Return lLstMensajes
    End Function

    ''' <summary>
    ''' Cierra la ventana principal que hubiera y abre la instancia por default de nuevo, como al
    ''' iniciar el programa, contestando el aviso de la versión pública.
    ''' </summary>
    Public Function fnFrmAbrePrincipal() As frmMenuPrincipal
        If FrmPrincipal.Visible Then FrmPrincipal.Close()
        Configuracion.CustomerURL = ""
        Configuracion.CustomerCheck = False
        Configuracion.LastRun = Nothing
        Configuracion.Key = ""
        Configuracion.Data = ""
        gLstMensajesInicio = fnLstContestar(Sub() FrmPrincipal.Show(), MsgBoxResult.Ok)
        Return FrmPrincipal
    End Function

    ''' <summary>Contesta el diálogo de carpetas de Mono con la carpeta pStrCarpeta.</summary>
    Public Function fnFuncEligeCarpeta(ByVal pStrCarpeta As String) As Func(Of Form, Action)
        Return Function(pForma As Form) If(pForma.GetType().Namespace <> "System.Windows.Forms", CType(Nothing, Action),
                                           Sub()
                                               FrmPrincipal.fbDirectorio.SelectedPath = pStrCarpeta
                                               pForma.DialogResult = DialogResult.OK
                                           End Sub)
    End Function

    ''' <summary>
    ''' Agrega una tarea desde la ventana como lo hace el usuario: Add Task, carpetas, programación
    ''' (pAccionProgramacion, si la hay) y Save. Regresa los mensajes que se mostraron.
    ''' </summary>
    Public Function fnLstAgregaTarea(ByVal pStrOrigen As String, ByVal pStrDestino As String, Optional ByVal pAccionProgramacion As Action(Of frmMenuPrincipal) = Nothing) As List(Of String)
        Dim lFrm = FrmPrincipal
        Return fnLstContestar(Sub()
                                  lFrm.btnAgregar.PerformClick()
                                  lFrm.txtDirectorioOrigen.Text = pStrOrigen
                                  lFrm.txtDirectorioDestino.Text = pStrDestino
                                  If pAccionProgramacion IsNot Nothing Then pAccionProgramacion(lFrm)
                                  lFrm.btnGrabar.PerformClick()
                              End Sub)
    End Function

    ''' <summary>Carpeta origen con a.txt y sub/b.txt, y una carpeta destino vacía.</summary>
    Public Sub CreaCarpetasDeCopia(ByRef pStrOrigen As String, ByRef pStrDestino As String)
        pStrOrigen = fnStrCarpetaTemporal()
        pStrDestino = fnStrCarpetaTemporal()
        File.WriteAllText(Path.Combine(pStrOrigen, "a.txt"), "A")
        Directory.CreateDirectory(Path.Combine(pStrOrigen, "sub"))
        File.WriteAllText(Path.Combine(pStrOrigen, "sub", "b.txt"), "B")
    End Sub

    ''' <summary>Largo actual del log del día, para leer después sólo lo que escriba la prueba.</summary>
    Public Function fnLngLargoLog() As Long
        Dim lStrLog As String = String.Format(AppDomain.CurrentDomain.BaseDirectory & "Bravavia_{0}.txt", Now.ToString("yyyyMMdd"))
        Return If(File.Exists(lStrLog), New FileInfo(lStrLog).Length, 0)
    End Function

    Public Function fnStrLogDesde(ByVal pLngPosicion As Long) As String
        Using lStream As New FileStream(gStrLogFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            lStream.Position = pLngPosicion
            Return New StreamReader(lStream).ReadToEnd()
        End Using
    End Function

    ''' <summary>Una tarea por intervalo, como la deja una importación en la lista.</summary>
    Public Function fnTypTareaDeIntervalo(ByVal pStrOrigen As String, ByVal pStrDestino As String, ByVal pIntHoras As Integer) As typTarea
        Dim lTypTarea As New typTarea
        lTypTarea.DirectorioOrigen = pStrOrigen
        lTypTarea.DirectorioDestino = pStrDestino
        lTypTarea.ProgramacionIntervalo = True
        lTypTarea.ProgramacionIntervaloHoras = pIntHoras
        lTypTarea.ProgramacionDia = "Every Day"
        lTypTarea.ProgramacionHora = Now
        lTypTarea.Activo = True
        Return lTypTarea
    End Function

    ''' <summary>
    ''' Ejecuta pAccion con mBolCargandoGrid encendido, como lo hace el programa al llenar la lista,
    ''' para que el panel no lea un renglón a medio llenar.
    ''' </summary>
    Public Sub EnCargaDeGrid(ByVal pAccion As Action)
        Dim lCampoCargando = GetType(frmMenuPrincipal).GetField("mBolCargandoGrid", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        lCampoCargando.SetValue(FrmPrincipal, True)
        pAccion()
        lCampoCargando.SetValue(FrmPrincipal, False)
    End Sub

    ''' <summary>Agrega un renglón como lo hace la importación.</summary>
    Public Sub AgregaRenglonComoImportacion(ByVal pTypTarea As typTarea)
        EnCargaDeGrid(Sub() fnTypAgregoRegistro(FrmPrincipal.dgvTareas, New typTarea, pTypTarea))
    End Sub

    ''' <summary>Espera pIntMilisegundos, o menos si pFuncListo se cumple antes, atendiendo los mensajes de la ventana.</summary>
    Public Sub Espera(ByVal pIntMilisegundos As Integer, Optional ByVal pFuncListo As Func(Of Boolean) = Nothing)
        Dim lDateLimite = Now.AddMilliseconds(pIntMilisegundos)
        While Now < lDateLimite AndAlso (pFuncListo Is Nothing OrElse Not pFuncListo())
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>Una respuesta para la forma modal de tipo T: pAccion la contesta.</summary>
    Public Function fnFuncContesta(Of T As Form)(ByVal pAccion As Action(Of T)) As Func(Of Form, Action)
        Return Function(pForma As Form) If(TypeOf pForma Is T, Sub() pAccion(CType(pForma, T)), CType(Nothing, Action))
    End Function

    ''' <summary>
    ''' Arranca el servidor de stubs/ServidorWeb sobre la carpeta de sitios pStrSitios (por omisión
    ''' la suya) y apunta el proxy de las peticiones web del programa a él.
    ''' </summary>
    Public Function fnPrcIniciaServidorWeb(Optional ByVal pStrSitios As String = Nothing) As Process
        Dim lStrServidor = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "..", "stubs", "ServidorWeb"))
        Dim lIntPuerto = fnIntPuertoLibre()
        Dim lInfo As New ProcessStartInfo("mono", String.Format("""{0}"" {1} ""{2}""", Path.Combine(lStrServidor, "bin", "Debug", "net48", "ServidorWeb.exe"), lIntPuerto, If(pStrSitios, Path.Combine(lStrServidor, "sitios")))) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Dim lProceso As New Process With {.StartInfo = lInfo}
        Dim lEscuchando As New Threading.ManualResetEvent(False)
        AddHandler lProceso.OutputDataReceived, Sub() lEscuchando.Set() ' "Listening on ..."
        lProceso.Start()
        lProceso.BeginOutputReadLine()
        lEscuchando.WaitOne(10000)
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:" & lIntPuerto)
        Return lProceso
    End Function

    ''' <summary>Un puerto de 127.0.0.1 en el que nadie escucha.</summary>
    Public Function fnIntPuertoLibre() As Integer
        Dim lListener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        lListener.Start()
        Dim lIntPuerto = CType(lListener.LocalEndpoint, Net.IPEndPoint).Port
        lListener.Stop()
        Return lIntPuerto
    End Function

    ''' <summary>Crea una carpeta temporal vacía para una prueba.</summary>
    Public Function fnStrCarpetaTemporal() As String
        Dim lStrCarpeta As String = Path.Combine(Path.GetTempPath(), "bravavia_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(lStrCarpeta)
        Return lStrCarpeta
    End Function

End Module

''' <summary>
''' Cierra la ventana principal al terminar cada prueba, para que su icono de bandeja no quede
''' vivo hasta el final del proceso.
''' </summary>
Public MustInherit Class clsPruebaConVentana
    Implements IDisposable

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        Dim lFrm As frmMenuPrincipal = Global.Bravavia.My.MyProject.Forms.m_frmMenuPrincipal
        If lFrm IsNot Nothing AndAlso Not lFrm.IsDisposed Then
            lFrm.nicIntellisync.Dispose()
            lFrm.Close()
        End If
    End Sub
End Class
