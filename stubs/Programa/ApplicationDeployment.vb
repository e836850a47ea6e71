' Stand-in for ClickOnce's System.Deployment.Application.ApplicationDeployment (Mono's
' System.Deployment has no types): it answers as for a program not installed by ClickOnce.
Namespace Global.System.Deployment.Application

    Public Class ApplicationDeployment

        Public ReadOnly Property IsFirstRun As Boolean
            Get
                Return False
            End Get
        End Property

        Public Shared ReadOnly Property CurrentDeployment As ApplicationDeployment
            Get
                Throw New InvalidOperationException("Application identity is not set.")
            End Get
        End Property

    End Class

End Namespace
