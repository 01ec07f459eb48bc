' Event data carrying a single StatoEnum state value, fixed at construction.
Imports Landador

Public Class StateChangedEventArgs
    Inherits EventArgs
    Private mStato As StatoEnum

    Public Sub New(s As StatoEnum)
        Me.mStato = s
    End Sub

    Public ReadOnly Property Stato As StatoEnum
        Get
            Return mStato
        End Get
    End Property

End Class
