' Lists the Windows services in a list view and lets the user start or stop the selected one. Form
' load and the refresh button fill the list through LeSvcs. Clicking a row enables the start or
' stop button based on the row's status text. The buttons pass the row's service-name column to
' IniciaServico or PararServico, which act on the service and then rebuild the list. The column
' order is fixed: the item text is the display name, subitem 1 the service name, subitem 2 the
' status and subitem 3 the type.
Imports System.ServiceProcess

Namespace ServiceController
Public Class frmMain

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        LeSvcs()

    End Sub

    ''' <summary>
    ''' Rebuilds the list from a fresh GetServices snapshot, and clearing it first keeps a refresh
    ''' from duplicating rows. An exception while reading a service's properties ends the loop,
    ''' keeps the rows already added and shows a message with the exception source.
    ''' </summary>
    Public Sub LeSvcs()
        Dim item As ListViewItem
        Dim svc As ServiceProcess.ServiceController
        Dim svcList() As ServiceProcess.ServiceController
        Dim exc As Exception

        svcList = ServiceProcess.ServiceController.GetServices()
        lvwServices.Items.Clear()

        Try
            For Each svc In svcList
                item = lvwServices.Items.Add(svc.DisplayName)
                item.SubItems.Add(svc.ServiceName)
                item.SubItems.Add(svc.Status.ToString)
                item.SubItems.Add(svc.ServiceType.ToString)
            Next svc
        Catch exc
            MessageBox.Show("Não foi possivel iniciar o serviço. Reinicie o seu computador", "Erro Fatal: " & _
                        exc.Source)
        End Try

    End Sub

    Private Sub lvwServices_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwServices.Click

        If lvwServices.SelectedItems.Count > 0 AndAlso Not lvwServices.SelectedItems(0).Text = "" Then

            ' Compares against the enum name of the service's status, so "Running" enables only
            ' stop and "Stopped" only start. Pending or paused states disable both buttons.
            Select Case lvwServices.SelectedItems(0).SubItems(2).Text
                Case "Stopped"
                    cmdParar.Enabled = False
                    cmdIniciar.Enabled = True
                Case "Running"
                    cmdParar.Enabled = True
                    cmdIniciar.Enabled = False
                Case Else
                    cmdParar.Enabled = False
                    cmdIniciar.Enabled = False
            End Select
        End If

    End Sub

    Private Sub cmdParar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdParar.Click

        If lvwServices.SelectedItems.Count > 0 AndAlso Not lvwServices.SelectedItems(0).Text = "" Then
            ' Passes the service name rather than the display name, because PararServico matches
            ' on ServiceName.
            PararServico(lvwServices.SelectedItems(0).SubItems(1).Text)
        End If

    End Sub

    ''' <summary>
    ''' Takes a new snapshot and finds the service whose ServiceName equals the argument, ignoring
    ''' case. It sends Stop and reloads the list. Stop returns without waiting, so the reloaded row
    ''' may show a pending status. If no name matches, nothing happens.
    ''' </summary>
    Sub PararServico(ByVal nomeServico As String)

        Dim svc As ServiceProcess.ServiceController
        Dim svcList() As ServiceProcess.ServiceController
        Dim exc As Exception

        svcList = ServiceProcess.ServiceController.GetServices()

        Try
            For Each svc In svcList
                If UCase(svc.ServiceName) = UCase(nomeServico) Then
                    svc.Stop()
                    LeSvcs()
                    Exit For
                End If
            Next svc
        Catch exc
            MessageBox.Show("Não é possivel parar o serviço. Veririque se o mesmo esta habilitado", "Erro Fatal : " & _
                           exc.Source)
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same lookup as PararServico but sends Start. Any failure raised by Start ends up in
    ''' the message box.
    ''' </summary>
    Sub IniciaServico(ByVal nomeServico As String)

        Dim svc As ServiceProcess.ServiceController
        Dim svcList() As ServiceProcess.ServiceController
        Dim exc As Exception

        svcList = ServiceProcess.ServiceController.GetServices()

        Try
            For Each svc In svcList
                If UCase(svc.ServiceName) = UCase(nomeServico) Then
                    svc.Start()
                    LeSvcs()
                    Exit For
                End If
            Next svc
        Catch exc
            MessageBox.Show("O serviço não pode ser iniciado.. Verifique se esta realmente parado.", "Erro Fatal: " _
                            & exc.Source)
        End Try

    End Sub

    Private Sub cmdIniciar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdIniciar.Click

        If lvwServices.SelectedItems.Count > 0 AndAlso Not lvwServices.SelectedItems(0).Text = "" Then
            IniciaServico(lvwServices.SelectedItems(0).SubItems(1).Text)
        End If

    End Sub

    ''' <summary>
    ''' End terminates the process at once, without raising the form's closing events.
    ''' </summary>
    Private Sub cmdSair_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSair.Click

        End

    End Sub

    Private Sub cmdAtualiza_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAtualiza.Click

        LeSvcs()

    End Sub

    ''' <summary>
    ''' Opens a mail link through explorer, and any failure to launch it is silently ignored.
    ''' </summary>
    Private Sub lnk_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnk.LinkClicked

        Try
            Shell("explorer mailto:contato@exemplo.example", AppWinStyle.MinimizedFocus)
        Catch
        End Try

    End Sub

End Class
End Namespace
