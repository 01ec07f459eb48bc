' Stand-in for the maker's framework: common texts (Testi.TestiComuni), Italian or English after the UI culture.
Imports System.Globalization

Namespace Landador.Testi

    Public Class TestiComuni

        Protected Sub New()
        End Sub

        Private Shared Function t(ByVal it As String, ByVal en As String) As String
            Return If(CultureInfo.CurrentUICulture.TwoLetterISOLanguageName = "it", it, en)
        End Function

        Public Shared ReadOnly Property Data As String
            Get
                Return t("Data", "Date")
            End Get
        End Property

        Public Shared ReadOnly Property Descrizione As String
            Get
                Return t("Descrizione", "Description")
            End Get
        End Property

        Public Shared ReadOnly Property Errore As String
            Get
                Return t("Errore", "Error")
            End Get
        End Property

        Public Shared ReadOnly Property Progetto As String
            Get
                Return t("Progetto", "Project")
            End Get
        End Property

        Public Shared ReadOnly Property ProgettoModificato As String
            Get
                Return t("Il progetto è stato modificato. Salvare le modifiche?", "The project has been modified. Save the changes?")
            End Get
        End Property

        Public Shared ReadOnly Property Versione As String
            Get
                Return t("Versione", "Version")
            End Get
        End Property

    End Class

End Namespace

Namespace Marcom.Testi

    Public Class TestiComuni
        Inherits Landador.Testi.TestiComuni

        Protected Sub New()
        End Sub
    End Class

End Namespace
