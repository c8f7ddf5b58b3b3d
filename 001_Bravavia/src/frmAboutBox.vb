Option Explicit On
Option Strict On


Imports Microsoft.VisualBasic
Imports System.NET.Dns
Imports System.NET.NetworkInformation
Imports Microsoft.Win32

Public Class frmAboutBox

    Private Sub frmAboutBox_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The instance is disposed on closing, so each showing needs a new frmAboutBox.
        Me.Dispose()
    End Sub

    Private Sub frmAboutBox_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        'Agrega la fecha en el titulo de Aplicación 
        Me.Text = Me.Text & " - Build: " & fnStrGetModifiedFileDate(Application.ExecutablePath)

        'Agrega la Versión de Intellisync
        lblVersion.Text = (String.Format("Intellisync v.{0}", My.Application.Info.Version.ToString))

        ' IntPtr.Size reports the bitness of this process, not of Windows, so a 32-bit process on
        ' 64-bit Windows shows 32-bit. Any other size leaves the label empty.
        If IntPtr.Size = 4 Then                                      'Indica que es un sistema de 32 bits
            lblArquitectura.Text = typRuntimeParameters.Arquitectura32bits
        ElseIf IntPtr.Size = 8 Then                                  'Indica que es un sistema de 64 bits
            lblArquitectura.Text = typRuntimeParameters.Arquitectura64bits
        End If

    End Sub

    Private Sub btnSalir_Click(sender As System.Object, e As System.EventArgs) Handles btnSalir.Click
        Me.Close()
    End Sub

    Private Sub btnVerificarActualizacion_Click(sender As System.Object, e As System.EventArgs) Handles btnVerificarActualizacion.Click
        fnBolVerificaActualizacion(enumDisplayGUIMode.Normal, enumApplicationUpdateMode.DownloadUpdate)
    End Sub

    ''' <summary>
    ''' Mode 1 is modal and 2 modeless; any other value shows nothing. Other pIntHabilitaForma
    ''' values leave the buttons as they are. Always returns True.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal pIntShowMode As Integer, ByVal pIntHabilitaForma As Integer) As Boolean

        If pIntHabilitaForma = 1 Then                       'Muestra Ventana Completa
            btnVerificarActualizacion.Visible = True
            btnSalir.Visible = True
        ElseIf pIntHabilitaForma = 2 Then                   'Sólo Muestra Ventana Normal
            btnVerificarActualizacion.Visible = False
            btnSalir.Visible = False

        End If

        If pIntShowMode = enumFormShow.Modeless Then        'Muestra Ventana No Exclusiva
            Me.Show()
        ElseIf pIntShowMode = enumFormShow.Modal Then       'Muestra Ventana Exclusiva de otros programas
            ShowDialog()
        End If
        Return True
    End Function

End Class
