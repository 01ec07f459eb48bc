Imports System.Resources

Namespace Risorse

''' <summary>
''' Immagini del DataRecorder (AppRes.resx, incorporato come EVLETIX.Risorse.AppRes).
''' </summary>
Public Class AppRes

    Private Shared mResourceManager As ResourceManager

    Public Shared ReadOnly Property ResourceManager As ResourceManager
        Get
            ' Created on first access and cached for later calls; the name must match the embedded
            ' resource's manifest name.
            If mResourceManager Is Nothing Then mResourceManager = New ResourceManager("EVLETIX.Risorse.AppRes", GetType(AppRes).Assembly)
            Return mResourceManager
        End Get
    End Property

    Public Shared ReadOnly Property Splash As Image
        Get
            ' GetObject returns Nothing for an unknown name, and the cast passes that Nothing
            ' through.
            Return CType(ResourceManager.GetObject("Splash"), Image)
        End Get
    End Property

End Class

End Namespace
