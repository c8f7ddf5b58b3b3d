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
    ''' (una Func(Of Form, Boolean) que la contesta). Un cuadro no previsto se contesta con Cancel.
    ''' Regresa los mensajes de los MsgBox mostrados.
    ''' </summary>
    Public Function fnLstContestar(ByVal pAccion As Action, ByVal ParamArray pRespuestas() As Object) As List(Of String)
        Dim lLstMensajes As New List(Of String)
        Dim lColaRespuestas As New Queue(Of Object)(pRespuestas)
        Dim lTmrContestador As New Timer With {.Interval = 50}
        Dim lCampoTexto = GetType(Form).Assembly.GetType("System.Windows.Forms.MessageBox+MessageBoxForm").GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

        AddHandler lTmrContestador.Tick,
            Sub()
                For Each lForma As Form In Application.OpenForms.Cast(Of Form).ToList()
                    If Not lForma.Visible OrElse Not lForma.Modal Then Continue For
                    If lForma.GetType().Name = "MessageBoxForm" Then
                        lLstMensajes.Add(CStr(lCampoTexto.GetValue(lForma)))
                        If lColaRespuestas.Count > 0 AndAlso TypeOf lColaRespuestas.Peek() Is MsgBoxResult Then
                            lForma.DialogResult = CType(lColaRespuestas.Dequeue(), DialogResult)
                        Else
                            lForma.DialogResult = DialogResult.Cancel
                        End If
                    ElseIf lColaRespuestas.Count > 0 AndAlso TypeOf lColaRespuestas.Peek() Is Func(Of Form, Boolean) Then
                        If CType(lColaRespuestas.Peek(), Func(Of Form, Boolean))(lForma) Then lColaRespuestas.Dequeue()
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
        gLstMensajesInicio = fnLstContestar(Sub() FrmPrincipal.Show(), MsgBoxResult.Ok)
        Return FrmPrincipal
    End Function

    ''' <summary>Contesta el diálogo de carpetas de Mono con la carpeta pStrCarpeta.</summary>
    Public Function fnFuncEligeCarpeta(ByVal pStrCarpeta As String) As Func(Of Form, Boolean)
        Return Function(pForma As Form)
                   FrmPrincipal.fbDirectorio.SelectedPath = pStrCarpeta
                   pForma.DialogResult = DialogResult.OK
                   Return True
               End Function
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
    ''' Agrega un renglón como lo hace la importación: con mBolCargandoGrid encendido, para que el
    ''' panel no lea el renglón a medio llenar.
    ''' </summary>
    Public Sub AgregaRenglonComoImportacion(ByVal pTypTarea As typTarea)
        Dim lCampoCargando = GetType(frmMenuPrincipal).GetField("mBolCargandoGrid", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        lCampoCargando.SetValue(FrmPrincipal, True)
        fnTypAgregoRegistro(FrmPrincipal.dgvTareas, New typTarea, pTypTarea)
        lCampoCargando.SetValue(FrmPrincipal, False)
    End Sub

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

    Public Sub Dispose() Implements IDisposable.Dispose
        Dim lFrm As frmMenuPrincipal = Global.Bravavia.My.MyProject.Forms.m_frmMenuPrincipal
        If lFrm IsNot Nothing AndAlso Not lFrm.IsDisposed Then
            lFrm.nicIntellisync.Dispose()
            lFrm.Close()
        End If
    End Sub
End Class
