' Stands in for ClickOnce (System.Deployment.Application of .NET Framework), which Mono does not
' have (its System.Deployment.dll holds none of these types). The program here is never installed
' through ClickOnce, so it is not network-deployed, and there is no deployment to ask for updates.
' Only the members the program uses.
Namespace System.Deployment.Application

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
                Throw New InvalidOperationException("Application identity is not set: the application is not network-deployed.")
            End Get
        End Property

        Public Function CheckForDetailedUpdate() As UpdateCheckInfo
            Throw New InvalidOperationException("The application is not network-deployed.")
        End Function

        Public Function Update() As Boolean
            Throw New InvalidOperationException("The application is not network-deployed.")
        End Function
    End Class

    Public NotInheritable Class UpdateCheckInfo
        Private Sub New()
        End Sub

        Public ReadOnly Property UpdateAvailable As Boolean
        Public ReadOnly Property IsUpdateRequired As Boolean
        Public ReadOnly Property MinimumRequiredVersion As Version
    End Class

    Public Class DeploymentDownloadException
        Inherits Exception

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class
End Namespace
