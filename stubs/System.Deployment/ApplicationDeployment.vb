' Stand-in for System.Deployment.Application.ApplicationDeployment (ClickOnce), which cannot be had
' here. This program is never installed by ClickOnce on this machine, so it is never network deployed.
Namespace Application

    Public NotInheritable Class ApplicationDeployment

        Private Sub New()
        End Sub

        Public Shared ReadOnly Property IsNetworkDeployed As Boolean
            Get
                Return False
            End Get
        End Property

        Public Shared ReadOnly Property CurrentDeployment As ApplicationDeployment
            Get
                Throw New InvalidOperationException("Application is not network deployed.")
            End Get
        End Property

        Public ReadOnly Property CurrentVersion As Version
            Get
                Return Nothing
            End Get
        End Property

    End Class

End Namespace
