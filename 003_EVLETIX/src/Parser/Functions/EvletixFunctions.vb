Imports System.Runtime.InteropServices
Imports CoolProp

Namespace Parser.Functions

    ''' <summary>
    ''' Classe con le funzioni utiizzabili nelle formule custom del parser.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class EvletixFunctions

        ''' <summary>
        ''' One shared instance is exposed through Default.
        ''' </summary>
        Private Shared mDefault As New EvletixFunctions

        ''' <summary>
        ''' Calcola la temperatura di saturazione (in K) 
        ''' utilizzando la libreria CoolProp.
        ''' </summary>
        ''' <param name="v">Pressione in Pa</param>
        ''' <param name="fluidName">Nome del gas</param>
        ''' <returns></returns>
        Public Function TSat(v As Double, fluidName As String) As Double
            ' Quality 0 selects saturated liquid; the result is in K for a pressure in Pa.
            Return CoolProp.CoolProp.PropsSI("T", "P", v, "Q", 0, fluidName)
        End Function

        Public Shared ReadOnly Property [Default]() As EvletixFunctions
            Get
                Return mDefault
            End Get
        End Property

    End Class

End Namespace
