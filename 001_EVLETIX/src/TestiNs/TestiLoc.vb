Imports System.Resources

Namespace TestiNs

''' <summary>
''' Testi localizzati per finestra (TestiLoc.resx, incorporato come EVLETIX.TestiNs.TestiLoc);
''' la chiave è &lt;finestra&gt;_&lt;testo&gt;.
''' </summary>
Public Class TestiLoc

    ''' <summary>
    ''' Shared by the nested classes, which reach it as the outer class's Shared member.
    ''' </summary>
    Private Shared mResourceManager As ResourceManager

    Public Shared ReadOnly Property ResourceManager As ResourceManager
        Get
            ' Created on first access from the TestiLoc resources embedded in this assembly.
            If mResourceManager Is Nothing Then mResourceManager = New ResourceManager("EVLETIX.TestiNs.TestiLoc", GetType(TestiLoc).Assembly)
            Return mResourceManager
        End Get
    End Property

    ''' <summary>
    ''' Groups the frmMain texts, whose keys start with frmMain_.
    ''' </summary>
    Public Class frmMain
        ''' <summary>
        ''' Il file {0} non esiste.
        ''' </summary>
        Public Shared ReadOnly Property FileNonEsiste As String
            Get
                ' No culture is passed, so the lookup follows the current UI culture and ignores
                ' Testi.Culture.
                Return ResourceManager.GetString("frmMain_FileNonEsiste")
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Column-heading texts; each property reads the key with the IntestazioniTabelle_ prefix.
    ''' </summary>
    Public Class IntestazioniTabelle
        Public Shared ReadOnly Property Nome As String
            Get
                Return ResourceManager.GetString("IntestazioniTabelle_Nome")
            End Get
        End Property
        Public Shared ReadOnly Property Descrizione As String
            Get
                Return ResourceManager.GetString("IntestazioniTabelle_Descrizione")
            End Get
        End Property
        Public Shared ReadOnly Property TipoDato As String
            Get
                Return ResourceManager.GetString("IntestazioniTabelle_TipoDato")
            End Get
        End Property
    End Class

End Class

End Namespace
