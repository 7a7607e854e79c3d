' Stand-in for the Windows Service Control Manager, which this machine lacks. The services live in a
' data file: services.txt beside the program, or the file named by the SERVICES_FILE environment
' variable. GetServices reads it afresh at each call; Start and Stop rewrite a service's state in it.
Namespace System.ServiceProcess

Public Enum ServiceControllerStatus
    Stopped = 1
    StartPending = 2
    StopPending = 3
    Running = 4
    ContinuePending = 5
    PausePending = 6
    Paused = 7
End Enum

Public Class ServiceController

    Private mServiceName As String
    Private mDisplayName As String
    Private mStatus As ServiceControllerStatus
    Private mServiceType As String

    Public Shared Function GetServices() As ServiceController()
        Dim svcList As New List(Of ServiceController)
        Dim linha As String
        Dim campos() As String

        For Each linha In File.ReadAllLines(Arquivo())
            campos = linha.Split("|"c)
            If Not linha.StartsWith("#") AndAlso campos.Length = 4 Then
                svcList.Add(New ServiceController With {.mServiceName = campos(0), .mDisplayName = campos(1), _
                    .mStatus = [Enum].Parse(GetType(ServiceControllerStatus), campos(2)), .mServiceType = campos(3)})
            End If
        Next linha
        Return svcList.ToArray()
    End Function

    Private Shared Function Arquivo() As String
        Dim caminho As String = Environment.GetEnvironmentVariable("SERVICES_FILE")

        If String.IsNullOrEmpty(caminho) Then
            caminho = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "services.txt")
        End If
        Return caminho
    End Function

    Public ReadOnly Property ServiceName() As String
        Get
            Return mServiceName
        End Get
    End Property

    Public ReadOnly Property DisplayName() As String
        Get
            Return mDisplayName
        End Get
    End Property

    Public ReadOnly Property Status() As ServiceControllerStatus
        Get
            Return mStatus
        End Get
    End Property

    ''' <summary>
    ''' The real ServiceController.ServiceType returns a ServiceType enum value, not a String as in
    ''' this stub.
    ''' </summary>
    Public ReadOnly Property ServiceType() As String
        Get
            Return mServiceType
        End Get
    End Property

    ''' <summary>
    ''' In this stub the state becomes Running at once; the real Start only asks the Service Control
    ''' Manager to start the service and returns without waiting, so the service first passes
    ''' through StartPending.
    ''' </summary>
    Public Sub Start()
        If mStatus <> ServiceControllerStatus.Stopped Then
            Throw New InvalidOperationException("O serviço " & mServiceName & " não está parado.")
        End If
        GravaEstado(ServiceControllerStatus.Running)
    End Sub

    Public Sub [Stop]()
        If mStatus = ServiceControllerStatus.Stopped Then
            Throw New InvalidOperationException("O serviço " & mServiceName & " já está parado.")
        End If
        GravaEstado(ServiceControllerStatus.Stopped)
    End Sub

    Private Sub GravaEstado(ByVal estado As ServiceControllerStatus)
        Dim linhas() As String = File.ReadAllLines(Arquivo())
        Dim campos() As String
        Dim i As Integer

        For i = 0 To linhas.Length - 1
            If linhas(i).StartsWith(mServiceName & "|") Then
                campos = linhas(i).Split("|"c)
                campos(2) = estado.ToString
                linhas(i) = String.Join("|", campos)
            End If
        Next i
        File.WriteAllLines(Arquivo(), linhas)
        mStatus = estado
    End Sub

End Class
End Namespace
