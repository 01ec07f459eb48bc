''' <summary>
''' Typed DataSet of the viewer's fixed lists, loaded by Config.Tabelle from the embedded
''' CostantiIT.xml or CostantiEN.xml. Every table has the value in column 0 and the text shown in
''' column 1: Scale in days, Frequenze* in hours, Intervalli in seconds (5 is the free span),
''' TipiNormalizzazione in TipoNormalizzazione order.
''' </summary>
<System.ComponentModel.DesignerCategory("Code")>
Public Class Costanti
    Inherits DataSet

    Public Sub New()
        MyBase.New("Costanti")
        For Each nome As String In {"Scale", "FrequenzeGiornaliere", "FrequenzeSettimanali", "FrequenzeMensili",
                                    "FrequenzeTrimestrali", "FrequenzeAnnuali", "Intervalli", "TipiNormalizzazione"}
            Dim t As New DataTable(nome)
            t.Columns.Add("Valore", GetType(Integer))
            t.Columns.Add("Descrizione", GetType(String))
            Tables.Add(t)
        Next
    End Sub

    Public ReadOnly Property Scale As DataTable
        Get
            Return Tables("Scale")
        End Get
    End Property

    Public ReadOnly Property FrequenzeGiornaliere As DataTable
        Get
            Return Tables("FrequenzeGiornaliere")
        End Get
    End Property

    Public ReadOnly Property FrequenzeSettimanali As DataTable
        Get
            Return Tables("FrequenzeSettimanali")
        End Get
    End Property

    Public ReadOnly Property FrequenzeMensili As DataTable
        Get
            Return Tables("FrequenzeMensili")
        End Get
    End Property

    Public ReadOnly Property FrequenzeTrimestrali As DataTable
        Get
            Return Tables("FrequenzeTrimestrali")
        End Get
    End Property

    Public ReadOnly Property FrequenzeAnnuali As DataTable
        Get
            Return Tables("FrequenzeAnnuali")
        End Get
    End Property

    Public ReadOnly Property Intervalli As DataTable
        Get
            Return Tables("Intervalli")
        End Get
    End Property

    Public ReadOnly Property TipiNormalizzazione As DataTable
        Get
            Return Tables("TipiNormalizzazione")
        End Get
    End Property

End Class
