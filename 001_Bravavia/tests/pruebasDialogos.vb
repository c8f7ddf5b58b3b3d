' Diálogos del menú Configuration: información del cliente, licencia, About y búsqueda de
' actualizaciones, contra el servidor web de stubs/.
Public Class pruebasDialogos
    Inherits clsPruebaConVentana

    ''' <summary>
    ''' The verification tests expect this URL to be accepted and the C-9999 one rejected, so the
    ''' result depends on what the web server started below answers for each.
    ''' </summary>
    Private Const mStrClienteConocido As String = "http://customers.example/id/C-1001"
    ''' <summary>
    ''' xUnit builds a new instance for every test, so each test reopens the main window with the
    ''' customer, key and last-run settings cleared; this initializer runs before the server one
    ''' below.
    ''' </summary>
    Private ReadOnly mFrm As frmMenuPrincipal = fnFrmAbrePrincipal()
    ''' <summary>
    ''' The list holds every server a test starts, so Dispose can kill them all; starting one also
    ''' points the program's default web proxy at it.
    ''' </summary>
    Private ReadOnly mLstServidores As New List(Of Process) From {fnPrcIniciaServidorWeb()}

    ''' <summary>
    ''' Kills all servers and clears the proxy, so later tests do not send requests to a dead port;
    ''' the base class then closes the window and its tray icon.
    ''' </summary>
    Public Overrides Sub Dispose()
        mLstServidores.ForEach(Sub(p) p.Kill())
        Net.WebRequest.DefaultWebProxy = Nothing
        MyBase.Dispose()
    End Sub

    ''' <summary>Abre Customer Information, escribe la URL y la bandera, y la verifica y/o la graba.</summary>
    Private Function fnLstInformacionCliente(ByVal pStrUrl As String, ByVal pBolVerificar As Boolean, ByVal pBolGrabar As Boolean) As List(Of String)
        ' Answers are consumed in order: the callback fills the Customer Information form, and the
        ' Ok answers the single box that verifying or saving shows. Because the callback runs
        ' through BeginInvoke, that box is answered by the same timer while the form is still
        ' open.
        Return fnLstContestar(Sub() mFrm.mnuInformacionCliente.PerformClick(),
                              fnFuncContesta(Of frmInformacionCliente)(Sub(f)
                                                                          f.txtCustomerURL.Text = pStrUrl
                                                                          f.chkCustomerCheck.Checked = True
                                                                          If pBolVerificar Then f.btnVerificaClienteID.PerformClick()
                                                                          ' Save is what writes the URL and flag to the
                                                                          ' settings; Cancel leaves them as they were.
                                                                          If pBolGrabar Then f.btnGrabar.PerformClick() Else f.btnCancelar.PerformClick()
                                                                      End Sub), MsgBoxResult.Ok)
    End Function

    <Fact>
    Public Sub InformacionCliente_VerificaYGrabaEnLaConfiguracion()
        Dim lLstMensajes = fnLstInformacionCliente(mStrClienteConocido, True, True)

        Assert.Equal("The customer ID was verified correctly.", lLstMensajes.Single())
        ' Reload rereads the stored settings, so the checks below see what was saved and not just
        ' values held in memory.
        Configuracion.Reload()
        Assert.Equal(mStrClienteConocido, Configuracion.CustomerURL)
        Assert.True(Configuracion.CustomerCheck)
        Dim lStrUrlMostrada As String = Nothing
        ' Reopening the dialog shows that it loads the saved URL back into its text box.
        fnLstContestar(Sub() mFrm.mnuInformacionCliente.PerformClick(),
                       fnFuncContesta(Of frmInformacionCliente)(Sub(f)
                                                                   lStrUrlMostrada = f.txtCustomerURL.Text
                                                                   f.btnCancelar.PerformClick()
                                                               End Sub))
        Assert.Equal(mStrClienteConocido, lStrUrlMostrada)
    End Sub

    <Fact>
    Public Sub InformacionCliente_IdDesconocidoOVacioNoSeVerifica_YConLaRevisionActivaNoSeEjecuta()
        Assert.Equal("The customer ID could not be verified.", fnLstInformacionCliente("http://customers.example/id/C-9999", True, False).Single())
        ' An empty URL fails the same way as an unknown ID.
        Assert.Equal("The customer ID could not be verified.", fnLstInformacionCliente("", True, False).Single())

        ' Saves the unknown ID without verifying, with the check flag on, so that running a task
        ' is refused.
        fnLstInformacionCliente("http://customers.example/id/C-9999", False, True)
        Dim lStrOrigen As String = "", lStrDestino As String = ""
        CreaCarpetasDeCopia(lStrOrigen, lStrDestino)
        fnLstAgregaTarea(lStrOrigen, lStrDestino)
        ' Single() below means only one box appears, the invalid-ID refusal; Yes answers it, and
        ' the copy never reaches the destination.
        Dim lLstMensajes = fnLstContestar(Sub() mFrm.btnEjecutarTarea.PerformClick(), MsgBoxResult.Yes)

        Assert.Contains("The customer ID is not valid", lLstMensajes.Single())
        Assert.False(File.Exists(Path.Combine(lStrDestino, "a.txt")))
    End Sub

    <Fact>
    Public Sub Licencia_SeMuestraVacia_YUnArchivoImportadoSinLlaveValidaSeRechaza()
        Dim lStrArchivo = Path.Combine(fnStrCarpetaTemporal(), "licencia.iak")
        ' The import keeps the first line as the key, as asserted below, while the rest is
        ' rejected as license data.
        File.WriteAllLines(lStrArchivo, {"0123456789ABCDEF", "00112233445566778899AABBCCDDEEFF"})
        Dim lStrNombre As String = Nothing, lStrCreacion As String = Nothing

        ' Order matters because the queue is strict: a box that arrives while a callback is at the
        ' head gets Cancel. The first Ok answers the no-license notice, the first callback the
        ' registration form, the second the file dialog, and the last Ok the rejection message.
        Dim lLstMensajes = fnLstContestar(Sub() mFrm.mnuLicencia.PerformClick(),
                                          MsgBoxResult.Ok,
                                          fnFuncContesta(Of frmInformacionRegistro)(Sub(f)
                                                                                       ' Import opens the file dialog modally; the timer
                                                                                       ' answers it meanwhile, and the lines below run only
                                                                                       ' after the import returns.
                                                                                       f.btnImportarLicencia.PerformClick()
                                                                                       lStrNombre = f.txtvNombre.Text
                                                                                       lStrCreacion = f.txtvCreacion.Text
                                                                                       f.btnSalir.PerformClick()
                                                                                   End Sub),
                                          New Func(Of Form, Action)(Function(pForma As Form) If(pForma.GetType().Namespace <> "System.Windows.Forms", CType(Nothing, Action),
                                                                                                 Sub()
                                                                                                     ' El diálogo de archivos de Mono: nombre escrito y botón Open.
                                                                                                     CType(GetType(FileDialog).GetField("fileNameComboBox", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(mFrm.dlgOpenFile), ComboBox).Text = lStrArchivo
                                                                                                     ' The callback skips every form outside
                                                                                                     ' System.Windows.Forms, so only the file dialog's
                                                                                                     ' form is answered; its Accept button makes it take
                                                                                                     ' the name typed into its file name box, as a user's
                                                                                                     ' click would.
                                                                                                     CType(pForma.AcceptButton, Button).PerformClick()
                                                                                                 End Sub)),
                                          MsgBoxResult.Ok)

        Assert.Contains("There is no license found", lLstMensajes(0))
        Assert.Equal("The license data is not valid. The license cannot be decrypte.", lLstMensajes(1))
        ' Exactly two boxes: the notice on opening and the rejection; none comes from a successful
        ' import.
        Assert.Equal(2, lLstMensajes.Count)
        ' The key is stored even though the data could not be used.
        Assert.Equal("0123456789ABCDEF", Configuracion.Key)
        Assert.False(gTypDatoRegistro.RegistroValido)
        ' With no valid registration the name and creation fields stay empty.
        Assert.Equal("", lStrNombre)
        Assert.Equal("", lStrCreacion)
    End Sub

    <Fact>
    Public Sub AboutBox_MuestraVersionFechaDeCompilacionYPlataforma()
        Dim lStrTitulo As String = Nothing, lStrVersion As String = Nothing, lStrPlataforma As String = Nothing

        fnLstContestar(Sub() mFrm.mnuAboutBox.PerformClick(),
                       fnFuncContesta(Of frmAboutBox)(Sub(f)
                                                         lStrTitulo = f.Text
                                                         lStrVersion = f.lblVersion.Text
                                                         lStrPlataforma = f.lblArquitectura.Text
                                                         f.btnSalir.PerformClick()
                                                     End Sub))

        Assert.Equal("Intellisync v." & Global.Bravavia.My.MyProject.Application.Info.Version.ToString(), lStrVersion)
        ' The title must end in a build stamp such as " - Build: 03/15/2024 @ 9:05:07".
        Assert.Matches(" - Build: \d\d/\d\d/\d{4} @ \d+:\d\d:\d\d$", lStrTitulo)
        ' IntPtr.Size is 8 in a 64-bit process and 4 in a 32-bit one.
        Assert.Equal(If(IntPtr.Size = 8, "Platform 64-bit", "Platform 32-bit"), lStrPlataforma)
    End Sub

    ''' <summary>
    ''' Written by the confirmation callback and read by the test afterwards; each test instance
    ''' starts with it empty.
    ''' </summary>
    Private mStrNotasMostradas As String = ""

    ''' <summary>Busca actualizaciones desde el About, contestando la confirmación con pBolDescargar.</summary>
    Private Function fnLstBuscaActualizaciones(ByVal pBolDescargar As Boolean) As List(Of String)
        ' Verify opens the confirmation modal, answered by the second callback; the Ok then
        ' answers the download result box. Exit runs only after all of that has returned.
        Return fnLstContestar(Sub() mFrm.mnuAboutBox.PerformClick(),
                              fnFuncContesta(Of frmAboutBox)(Sub(f)
                                                                f.btnVerificarActualizacion.PerformClick()
                                                                f.btnSalir.PerformClick()
                                                            End Sub),
                              fnFuncContesta(Of frmConfirmaActualizacion)(Sub(f)
                                                                             mStrNotasMostradas = f.txtReleaseNotes.Text
                                                                             If pBolDescargar Then f.btnDescargar.PerformClick() Else f.btnCancelar.PerformClick()
                                                                         End Sub),
                              MsgBoxResult.Ok)
    End Function

    <Fact>
    Public Sub Actualizacion_EncuentraLaVersionNuevaYDescargaElInstalador()
        ' The installer name depends on the process's bitness; deleting it first proves that this
        ' run downloaded it.
        Dim lStrInstalador = typApplicationUpdate.UpdateDirectory & If(IntPtr.Size = 4, typApplicationUpdate.Installator32, typApplicationUpdate.Installator64)
        If File.Exists(lStrInstalador) Then File.Delete(lStrInstalador)

        Dim lLstMensajes = fnLstBuscaActualizaciones(True)

        Assert.Equal("The new version was downloaded successfully to the: " & typApplicationUpdate.UpdateDirectory & " directory.", lLstMensajes.Single())
        Assert.Contains("release notes (stand-in web server)", mStrNotasMostradas)
        Assert.StartsWith("Placeholder for the", File.ReadAllText(lStrInstalador))
        Assert.False(File.Exists(typApplicationUpdate.UpdateDirectory & typApplicationUpdate.Version))
    End Sub

    <Fact>
    Public Sub Actualizacion_SinVersionNuevaOSinConexionSoloAvisa()
        ' Un servidor cuya versión no es mayor que la del programa.
        Dim lStrSitios = fnStrCarpetaTemporal()
        ' The site folder is laid out by host name and path, the same way the chunked server below
        ' reads its files.
        Dim lStrActualizaciones = Path.Combine(lStrSitios, "www.software-updates.example", "portal", "updates")
        Directory.CreateDirectory(lStrActualizaciones)
        Directory.CreateDirectory(Path.Combine(lStrSitios, "www.google.com"))
        ' This page is served so the connection check succeeds; with the proxy on a dead port, the
        ' same search reports no internet connection.
        File.WriteAllText(Path.Combine(lStrSitios, "www.google.com", "index.html"), "ok")
        File.WriteAllText(Path.Combine(lStrActualizaciones, "version.txt"), "0.9")
        File.WriteAllText(Path.Combine(lStrActualizaciones, "releasenotes.txt"), "notes")
        ' Starting this server repoints the proxy away from the first one; adding it to the list
        ' lets Dispose kill it.
        mLstServidores.Add(fnPrcIniciaServidorWeb(lStrSitios))
        Assert.Equal("There are not updates at this moment.", fnLstBuscaActualizaciones(True).Single())

        ' fnIntPuertoLibre releases the port after reading it, so nothing listens there and every
        ' request through this proxy fails to connect.
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:" & fnIntPuertoLibre())
        Assert.Equal("Cannot check for updates. There's not internet connection.", fnLstBuscaActualizaciones(True).Single())
    End Sub

    ''' <summary>
    ''' Un servidor como el de stubs/ que contesta sus sitios en partes (chunked), sin Content-Length, y
    ''' al que se apunta el proxy de las peticiones web del programa.
    ''' </summary>
    Private Function fnLstnIniciaServidorPorPartes() As Net.HttpListener
        ' The same site folder used by the stubs server, reached by going up from the test
        ' binaries' folder.
        Dim lStrSitios = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "..", "stubs", "ServidorWeb", "sitios"))
        Dim lIntPuerto = fnIntPuertoLibre()
        Dim lListener As New Net.HttpListener()
        lListener.Prefixes.Add("http://*:" & lIntPuerto & "/")
        lListener.Start()
        ' Declared first and assigned next, so the callback can re-register itself.
        Dim lAtiende As AsyncCallback = Nothing
        lAtiende = Sub(pResultado As IAsyncResult)
                       ' Stop completes the pending accept; returning here keeps EndGetContext
                       ' from being called on a closed listener.
                       If Not lListener.IsListening Then Return
                       Dim lContexto = lListener.EndGetContext(pResultado)
                       ' Waiting for the next request before this one is served lets requests
                       ' overlap.
                       lListener.BeginGetContext(lAtiende, Nothing)
                       Dim lUrl = lContexto.Request.Url
                       Dim lBytContenido = File.ReadAllBytes(Path.Combine(lStrSitios, lUrl.Host, Uri.UnescapeDataString(lUrl.AbsolutePath).TrimStart("/"c), If(lUrl.AbsolutePath.EndsWith("/"), "index.html", "")))
                       ' Chunked encoding sends the body with no Content-Length header, which is
                       ' the case this test covers.
                       lContexto.Response.SendChunked = True
                       lContexto.Response.OutputStream.Write(lBytContenido, 0, lBytContenido.Length)
                       lContexto.Response.Close()
                   End Sub
        lListener.BeginGetContext(lAtiende, Nothing)
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:" & lIntPuerto)
        Return lListener
    End Function

    <Fact>
    Public Sub Actualizacion_ServidorSinContentLengthDescargaIgual()
        Dim lListener = fnLstnIniciaServidorPorPartes()
        Try
            Dim lLstMensajes = fnLstBuscaActualizaciones(True)

            Assert.Equal("The new version was downloaded successfully to the: " & typApplicationUpdate.UpdateDirectory & " directory.", lLstMensajes.Single())
        Finally
            ' Stopping in Finally releases the port even when an assertion fails.
            lListener.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub Actualizacion_UnaDescargaFallidaSeAvisa_CierraSuDialogoYNoSeReportaComoActualizada()
        ' Un servidor sin version.txt: la descarga falla.
        Dim lStrSitios = fnStrCarpetaTemporal()
        ' Only the connectivity page exists, so requesting version.txt returns 404.
        Directory.CreateDirectory(Path.Combine(lStrSitios, "www.google.com"))
        File.WriteAllText(Path.Combine(lStrSitios, "www.google.com", "index.html"), "ok")
        mLstServidores.Add(fnPrcIniciaServidorWeb(lStrSitios))
        Dim lBolActualizado As Boolean = True

        ' Calls the update check directly, in normal display and download mode, keeping its
        ' Boolean result; the Ok answers the error box.
        Dim lLstMensajes = fnLstContestar(Sub() lBolActualizado = fnBolVerificaActualizacion(enumDisplayGUIMode.Normal, enumApplicationUpdateMode.DownloadUpdate), MsgBoxResult.Ok)

        Assert.Contains("(404) Not Found", lLstMensajes.Single())
        ' The download dialog must be closed after the failure, not left open.
        Assert.Empty(Application.OpenForms.OfType(Of frmDownloadFile)())
        Assert.False(lBolActualizado)
    End Sub

    <Fact>
    Public Sub VersionNumerica_ConservaSoloElPrimerPunto()
        Assert.Equal(1.234!, fnSglGetNumericVersionString("1.2.3.4"))
        Assert.Equal(10.01!, fnSglGetNumericVersionString("10.0.1"))
        Assert.Equal(9.1!, fnSglGetNumericVersionString("9.1.0.0"))
        ' This holds only while the program's own numeric version is below 9.1.
        Assert.True(fnSglGetNumericVersionString("9.1.0.0") > fnSglGetNumericVersionApplication())
    End Sub

End Class
