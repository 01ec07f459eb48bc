' Shows a dialog for picking one variable from one module of the TWS object passed to the
' constructor. On load, the list box is filled with one entry per module, in the order of
' mTWS.Moduli. Each time a module is selected, the typed dataset table is rebuilt from that
' module's enabled, named variables and bits, and the grid displays it. The mouse and key handlers
' keep at most one grid row selected and enable OK to match. After the dialog returns OK, the
' caller reads the chosen item through the read-only properties, which resolve the selected row
' back to the dataset.
Option Strict On
Option Explicit On 
Option Infer Off

Namespace Finestre
Public Class frmSceltaVarDR_IO
    Private mTWS As TWS

    Public Sub New(ByVal tws As TWS)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' frm_Load iterates mTWS, so it must already be set when the form loads.
        mTWS = tws
    End Sub

    Private Sub frm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.Icon = Res.CommonRes.IconEVLETIX

        With grd
            .Columns("Nome").Caption = TestiNs.TestiLoc.IntestazioniTabelle.Nome
            .Columns("Descrizione").Caption = TestiNs.TestiLoc.IntestazioniTabelle.Descrizione
            .Columns("TipoDato").Caption = TestiNs.TestiLoc.IntestazioniTabelle.TipoDato
        End With

        ' Gestione Casette DR IO
        Dim modulo As Moduli.Modulo
        For Each modulo In mTWS.Moduli
            ' PadLeft(2) right-aligns the address, so address 5 shows as " 5 - " followed by the
            ' type name. List positions match mTWS.Moduli positions, and the later handlers rely
            ' on this when indexing modules by SelectedIndex.
            Me.lbModuli.Items.Add(modulo.Indirizzo.ToString.PadLeft(2) & " - " & modulo.NomeTipo)
        Next
        If Me.lbModuli.Items.Count > 0 Then
            ' Setting the index raises SelectedIndexChanged, which fills the grid for the first
            ' module.
            Me.lbModuli.SelectedIndex = 0
        End If

        ' Per la modifica delle finestre con C1.Win.C1Command.2
        Me.Width = Me.Width - 1
        Me.Height = Me.Height + 1
    End Sub

#Region " Gestione Casette IO "
    Private Sub lbModuli_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lbModuli.SelectedIndexChanged
        ' Clearing first ensures that no rows from the previously selected module remain.
        Me.DsVar.Clear()
        If Me.lbModuli.SelectedItems.Count > 0 Then
            ' Analogiche
            With mTWS.Moduli(Me.lbModuli.SelectedIndex).Variables
                For Each var As EVLETIX.Variabili.Variable In mTWS.Moduli(Me.lbModuli.SelectedIndex).Variables
                    With var
                        ' Analog rows store the variable's own Index, not its position in
                        ' Variables, and IndiceVariabile returns that stored value.
                        If .Nome <> String.Empty AndAlso .Enabled Then Me.DsVar.SceltaVar.AddSceltaVarRow(False, .Indirizzo, .ID, .TipoDato.ToString, .Nome, .Descrizione, .UdM, .Index)
                    End With
                Next
            End With

            ' Booleane
            With mTWS.Moduli(Me.lbModuli.SelectedIndex).Bits

                For i As Integer = 0 To .Count - 1
                    With .Item(i)
                        If .Nome <> String.Empty AndAlso .Enabled Then
                            ' For bit rows, the stored index is the position i in Bits, which the
                            ' Bit property uses to look the bit up again.
                            Me.DsVar.SceltaVar.AddSceltaVarRow(True, .Indirizzo, .ID, "Boolean", .Nome, .Descrizione, "", i)
                        End If
                    End With
                Next
            End With

        End If

        ' The refill may leave no row selected, so the OK button state is recomputed here.
        Me.btnOK.Enabled = Me.grd.SelectedRows.Count > 0
    End Sub
#End Region

    Private Sub selezioneVariabile(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click, _
                                                 grd.DoubleClick
        If Me.grd.SelectedRows.Count > 0 Then
            DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    ''' <summary>
    ''' Returns -1 when no grid row is selected, even if a module is selected.
    ''' </summary>
    Public ReadOnly Property IndiceModulo() As Integer
        Get
            If Me.grd.SelectedRows.Count > 0 Then
                Return Me.lbModuli.SelectedIndex
            End If
            Return -1
        End Get
    End Property

    Public ReadOnly Property IndiceVariabile() As Integer
        Get
            If Me.grd.SelectedRows.Count > 0 Then
                ' The selected grid row is looked up in the list the grid is bound to, so any
                ' sorting applied by the grid is taken into account.
                Dim drv As DS.DsVariabili.SceltaVarRow = rigaSelezionata()
                Return drv.Index
            End If
            Return -1
        End Get
    End Property

    Public ReadOnly Property Bit() As Integer
        Get
            If Me.grd.SelectedRows.Count > 0 Then
                Dim drv As DS.DsVariabili.SceltaVarRow = rigaSelezionata()
                If drv.Enabled Then
                    ' This reads from whichever module is currently selected, using the position
                    ' stored when the row was added.
                    Return mTWS.Moduli(Me.lbModuli.SelectedIndex).Bits().Item(drv.Index).Bit
                End If
            End If
            Return -1
        End Get
    End Property

    Public ReadOnly Property NomeVariabile() As String
        Get
            If Me.grd.SelectedRows.Count > 0 Then
                Dim drv As DS.DsVariabili.SceltaVarRow = rigaSelezionata()
                Return drv.Nome
            End If
            Return String.Empty
        End Get
    End Property

    Private Function rigaSelezionata() As DS.DsVariabili.SceltaVarRow
        Dim cm As System.Windows.Forms.CurrencyManager = CType(Me.BindingContext(Me.grd.DataSource, Me.grd.DataMember), System.Windows.Forms.CurrencyManager)
        Dim rv As System.Data.DataRowView = CType(cm.List(Me.grd.SelectedRows(0)), System.Data.DataRowView)
        Return CType(rv.Row, DS.DsVariabili.SceltaVarRow)
    End Function

#Region " GRD SELECT ONE ROW "
    ''' <summary>
    ''' Clearing and then adding only the row under the pointer keeps the selection to a single row.
    ''' A click outside any cell leaves nothing selected and disables OK.
    ''' </summary>
    Private Sub grd_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grd.MouseUp
        Dim row, col As Integer

        With Me.grd
            .SelectedRows.Clear()
            If .CellContaining(e.X, e.Y, row, col) Then
                .SelectedRows.Add(row)
            End If
            Me.btnOK.Enabled = .SelectedRows.Count > 0
        End With
    End Sub

    Private Sub grd_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyUp
        With Me.grd
            .SelectedRows.Clear()
            ' A negative current row means the grid has no current row, so the selection stays
            ' empty.
            If .Row >= 0 Then
                .SelectedRows.Add(.Row)
            End If
            Me.btnOK.Enabled = .SelectedRows.Count > 0
        End With
    End Sub
#End Region

End Class
End Namespace
