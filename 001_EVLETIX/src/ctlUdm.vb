' A grid editor for the UdM table that lets Name and Description be edited only while the project
' is not recording. Init binds the grid once and hooks the table, so that any row change or
' deletion is raised again as this control's TextChanged. The editing state is set again on each
' project state change and on Load. This is needed because enableButtons does nothing until the
' window handle exists.
Imports C1.Win.C1FlexGrid
Imports Landador.Utility
Imports Landador.Controlli
Imports EVLETIX.DataRec

Public Class ctlUdm
    ''' <summary>
    ''' Grid column indexes; column 0 is the row selector, so data starts at column 1.
    ''' </summary>
    Private Enum columnName
        Selector = 0
        IDUdm = 1
        Name = 2
        Description = 3
    End Enum

    ''' <summary> Il gestore dei dati. </summary>
    Private mTables As DataRecDS
    Private WithEvents mPrj As Project

    Public Sub Init(ByVal tables As DataRecDS)
        ' Only the first call binds; later calls just refresh the editing state.
        If mTables Is Nothing Then
            mPrj = modMainDR.Progetto
            mTables = tables
            With grd
                .SetDataBinding(mTables, "UdM", True)
                ' Assigning the WithEvents field is what hooks the RowChanged and RowDeleted
                ' handler.
                mUdMDataTable = mTables.UdM
                'Seleziono la prima riga
                If .Rows.Count > 1 Then
                    'se il datbinding non carica nessun dato va in errore
                    .Select(1, 1)
                End If
            End With
        End If
        enableButtons()
    End Sub
#Region " Abilitazione pulsanti "
    Private WithEvents mUdMDataTable As DataRecDS.UdMDataTable

    Private Sub enableButtons()
        ' Before the handle exists nothing is applied; Load sets the state once it exists.
        If Me.IsHandleCreated Then
            ' Editing is off when there is no project or while it is recording.
            Dim ed As Boolean = (mPrj IsNot Nothing AndAlso Not mPrj.Recording)
            grd.Cols(columnName.Name).AllowEditing = ed
            grd.Cols(columnName.Description).AllowEditing = ed
        End If
    End Sub
#End Region

#Region "Handling degli eventi DataRec"
    Private Sub mPrj_StateChanged(ByVal sender As System.Object, ByVal e As StateChangedEventArgs) Handles mPrj.StateChanged
        enableButtons()
    End Sub
#End Region

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        ' Clearing the WithEvents fields detaches their handlers before the control is disposed.
        mPrj = Nothing
        mUdMDataTable = Nothing
        MyBase.Dispose()
    End Sub

    Private Sub ctl_Load(ByVal sender As System.Object, ByVal e As EventArgs) Handles Me.Load
        With bp.Style.Blend
            .Style = BlendStyle.Horizontal
            .StartColor = modMainDR.GradientColor2
            .FinishColor = modMainDR.GradientColor1
        End With
        With grd
            .Styles("Fixed").BackColor = modMainDR.GradientColor1
        End With
        setHeaderText()
        enableButtons()
    End Sub

    Private Sub setHeaderText()
        With grd
            .Cols(columnName.Name).Caption = Risorse.Testi.Name
            .Cols(columnName.Description).Caption = Landador.Testi.TestiComuni.Descrizione
        End With
    End Sub

    ''' <summary>
    ''' Both changes and deletions of UdM rows are reported as a modification through TextChanged.
    ''' </summary>
    Private Sub mUdMDataTable_RowChanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles mUdMDataTable.RowChanged, mUdMDataTable.RowDeleted
        Me.OnTextChanged(EventArgs.Empty)
    End Sub


End Class
