Namespace Moduli

''' <summary>
''' Un modulo I/O del dispositivo: indirizzo Modbus, variabili e bit.
''' </summary>
Public Class Modulo
    Public Property Indirizzo As Integer
    Public Property NomeTipo As String = String.Empty
    ''' <summary> Posizione nella collezione TWS.Moduli. </summary>
    Public Property Index As Integer
    ''' <summary> Numero massimo di registri letti in un blocco. </summary>
    Public Property BloccoMax As Integer = 16
    ''' <summary> Word scambiate nei valori a 32 bit. </summary>
    Public Property Inverted As Boolean
    Public Property Variables As New Variabili.Variables
    Public Property Bits As New Variabili.VariablesBit

    ''' <summary>
    ''' Scalatura della variabile di indice index: esito False quando il modulo non la fornisce.
    ''' </summary>
    Public Sub GetScalatura(ByVal index As Integer, ByRef esito As Boolean, ByRef min As Double, ByRef max As Double)
        esito = False
        If index >= 0 AndAlso index < Variables.Count AndAlso Variables(index).HasScala Then
            esito = True
            min = Variables(index).ScalaMin
            max = Variables(index).ScalaMax
        End If
    End Sub

    Public Overrides Function ToString() As String
        Return Indirizzo.ToString & " - " & NomeTipo
    End Function
End Class

End Namespace
