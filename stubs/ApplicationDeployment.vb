' Stand-in for ClickOnce's System.Deployment.Application.ApplicationDeployment, which Mono lacks.
' The program is never network-deployed here.
Namespace Global.System.Deployment.Application

    Public Class ApplicationDeployment
        Public Shared ReadOnly Property IsNetworkDeployed() As Boolean
            Get
                Return False
            End Get
        End Property

        Public Shared ReadOnly Property CurrentDeployment() As ApplicationDeployment
            Get
                ' ClickOnce throws InvalidDeploymentException here instead, not
                ' InvalidOperationException.
                Throw New InvalidOperationException("L'applicazione non è stata distribuita in rete.")
            End Get
        End Property

        Public ReadOnly Property IsFirstRun() As Boolean
            Get
                Return False
            End Get
        End Property
    End Class

End Namespace
