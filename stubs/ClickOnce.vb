' Stand-in for ClickOnce (System.Deployment.Application), which Mono lacks: only what
' ExplorerStyleViewer.InstallUpdateSyncWithInfo names. This program is not deployed by ClickOnce
' here, so IsNetworkDeployed answers False and the update check returns at once.
Namespace Global.System.Deployment.Application

    Public Class ApplicationDeployment
        Public Shared ReadOnly Property IsNetworkDeployed As Boolean = False
        Public Shared ReadOnly Property CurrentDeployment As ApplicationDeployment

        Public Function CheckForDetailedUpdate() As UpdateCheckInfo
            Throw New InvalidOperationException("Not deployed by ClickOnce.")
        End Function

        Public Sub Update()
            Throw New InvalidOperationException("Not deployed by ClickOnce.")
        End Sub
    End Class

    Public Class UpdateCheckInfo
        Public UpdateAvailable As Boolean
        Public IsUpdateRequired As Boolean
        Public AvailableVersion As Version
        Public MinimumRequiredVersion As Version
    End Class

    Public Class DeploymentDownloadException
        Inherits Exception
    End Class

End Namespace
