' Shows the project's units of measure in an editable grid bound to the UdM table. Name and
' Description can be edited only while the project exists and is not recording, and this is
' checked again on each project state change. Any row change or deletion in the table is raised as
' this control's TextChanged.
Imports EVLETIX.DataRec
Imports EVLETIX.DataRec.DataRecDS

Public Class ctlUdm

    Private mTables As DataRecDS
    Private WithEvents mPrj As Project
    Private WithEvents mUdMDataTable As UdMDataTable

#Region " Enumerator "

    ''' <summary>
    ''' Grid column indexes. Selector takes column 0, so IDUdm, Name and Description are columns 1,
    ''' 2 and 3.
    ''' </summary>
    Private Enum columnName
        [Selector] = 0

        'UdMTable
        IDUdm
        Name
        Description

    End Enum

#End Region

#Region " Costructor "

    Public Sub Init(ByVal tables As DataRecDS)

        ' Binding happens only on the first call; later calls only refresh the edit permissions.
        If mTables Is Nothing Then

            mPrj = modMainDR.Progetto
            mTables = tables
            With grd
                .SetDataBinding(mTables, "UdM", True)

                mUdMDataTable = mTables.UdM

                ' Row 0 is the header, so a count above 1 means there is at least one unit to
                ' select.
                If .Rows.Count > 1 Then .Select(1, 1)

            End With

        End If

        enableButtons()

    End Sub

#End Region

    Private Sub enableButtons()

        ' Before the handle exists this does nothing, so ctl_Load calls it again.
        If Not Me.IsHandleCreated Then Exit Sub

        Dim modif As Boolean = mPrj IsNot Nothing AndAlso Not mPrj.Recording
        grd.Cols(columnName.Name).AllowEditing = modif
        grd.Cols(columnName.Description).AllowEditing = modif

    End Sub

    Private Sub mPrj_StateChanged(sender As Object, e As StateChangedEventArgs) Handles mPrj.StateChanged
        enableButtons()
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click

        mPrj = Nothing
        mUdMDataTable = Nothing
        MyBase.Dispose()

    End Sub

#Region " Form 'ctlUdm' "

    Private Sub ctl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        With bp.Style.Blend
            .Style = Marcom.Controlli.BlendStyle.FromCenterHorizontal
            .StartColor = GradientColor2
            .FinishColor = GradientColor1
        End With

        With grd
            .Styles("Fixed").BackColor = GradientColor1
        End With

        setHeaderText()

        enableButtons()

    End Sub

    Private Sub setHeaderText()

        With grd
            .Cols(columnName.Name).Caption = Risorse.Testi.Name
            .Cols(columnName.Description).Caption = Marcom.Testi.TestiComuni.Descrizione
        End With

    End Sub

#End Region

    Private Sub mUdMDataTable_RowChanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles mUdMDataTable.RowChanged, mUdMDataTable.RowDeleted

        OnTextChanged(EventArgs.Empty)

    End Sub

End Class
