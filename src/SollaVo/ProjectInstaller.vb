Imports System.ComponentModel
Imports System.Configuration.Install

''' <summary>
''' Installs the service "SollaVo" under LocalSystem with automatic start.
''' </summary>
Public Class ProjectInstaller

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
    End Sub

End Class
