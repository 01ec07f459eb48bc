Imports Landador.Controlli
Imports EVLETIX.DataRec

''' <summary>
''' Elenco dei canali del progetto. Da qui si aggiungono e modificano i canali acquisiti
''' (frmEditCanale) e calcolati (frmEditCanaleCalcolato), si aggiungono i canali dai moduli del
''' dispositivo (frmAddChannels) e si eliminano. Ogni modifica è segnalata con TextChanged.
''' </summary>
Public Class ctlCanali
    ''' <summary>
    ''' The channel dataset is shared with the edit dialogs. The grid is bound straight to its
    ''' Channels table, so rows the dialogs add or remove appear without a manual refresh.
    ''' </summary>
    Private mTables As DataRecDS
    Private mTWS As TWS
    ''' <summary>
    ''' Declared WithEvents so that StateChanged re-evaluates the buttons. Setting this field to
    ''' Nothing also detaches that handler.
    ''' </summary>
    Private WithEvents mPrj As Project

    ''' <summary>
    ''' Only the first call, while mTables is still Nothing, reads the global project, the device
    ''' configuration and the grid binding. Later calls only refresh the buttons. modMainDR.Progetto
    ''' must already be set.
    ''' </summary>
    Public Sub Init(ByVal tables As DataRecDS)
        If mTables Is Nothing Then
            mPrj = modMainDR.Progetto
            mTables = tables
            ' La configurazione del dispositivo sta nella cartella del progetto.
            mTWS = TWS.Restore(IO.Path.GetDirectoryName(mPrj.DR.File))
            grd.AutoGenerateColumns = False
            grd.DataSource = mTables.Channels
        End If
        enableButtons()
    End Sub

    Private Sub enableButtons()
        ' Channels can be edited only while the project is disconnected. With no project, every
        ' button is off.
        Dim ed As Boolean = (mPrj IsNot Nothing AndAlso mPrj.Stato = StatoEnum.Disconnesso)
        btnNuovo.Enabled = ed
        btnNuovoCalcolato.Enabled = ed
        ' Adding channels from modules also needs at least one module in the device configuration.
        ' mTWS is only assigned inside Init, so Init must run before this line is reached.
        btnAggiungiModuli.Enabled = ed AndAlso mTWS.Moduli.Count > 0
        btnModifica.Enabled = ed
        btnElimina.Enabled = ed
    End Sub

    Private Sub mPrj_StateChanged(ByVal sender As Object, ByVal e As StateChangedEventArgs) Handles mPrj.StateChanged
        enableButtons()
    End Sub

    Private Function rigaSelezionata() As DataRecDS.ChannelsRow
        ' Returns Nothing when the grid has no current row or that row has no bound data, so
        ' callers can just exit.
        If grd.CurrentRow Is Nothing OrElse grd.CurrentRow.DataBoundItem Is Nothing Then Return Nothing
        Return CType(CType(grd.CurrentRow.DataBoundItem, DataRowView).Row, DataRecDS.ChannelsRow)
    End Function

    Private Sub btnNuovo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNuovo.Click
        Using f As New Finestre.frmEditCanale(mTables, mTWS, Nothing)
            ' Only a dialog closed with OK raises TextChanged, which this control uses as its
            ' modification notice.
            If f.ShowDialog() = DialogResult.OK Then MyBase.OnTextChanged(EventArgs.Empty)
        End Using
    End Sub

    Private Sub btnNuovoCalcolato_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNuovoCalcolato.Click
        Using f As New Finestre.frmEditCanaleCalcolato(mTables, mTWS, Nothing)
            If f.ShowDialog() = DialogResult.OK Then MyBase.OnTextChanged(EventArgs.Empty)
        End Using
    End Sub

    Private Sub btnModifica_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnModifica.Click, grd.CellDoubleClick
        Dim r As DataRecDS.ChannelsRow = rigaSelezionata()
        ' The grid double-click runs this handler too, so checking btnModifica.Enabled stops edits
        ' while the project is connected.
        If r Is Nothing OrElse Not btnModifica.Enabled Then Exit Sub
        Dim f As Form
        ' A formula channel opens the calculated-channel editor. Any other channel opens the
        ' acquired-channel editor.
        If r.ISFormula Then
            f = New Finestre.frmEditCanaleCalcolato(mTables, mTWS, r)
        Else
            f = New Finestre.frmEditCanale(mTables, mTWS, r)
        End If
        Using f
            If f.ShowDialog() = DialogResult.OK Then MyBase.OnTextChanged(EventArgs.Empty)
        End Using
    End Sub

    ''' <summary>
    ''' frmAddChannels aggiunge le righe senza passare dal progetto: le righe nuove sono
    ''' registrate qui con Progetto.AddChannel.
    ''' </summary>
    Private Sub btnAggiungiModuli_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAggiungiModuli.Click
        ' Snapshot of the rows before the dialog opens. After OK, any row missing from this list
        ' is new and gets its own Channel in the project. Contains is a linear search, so the
        ' check grows with rows × rows.
        Dim prima As New List(Of DataRecDS.ChannelsRow)
        For Each r As DataRecDS.ChannelsRow In mTables.Channels
            prima.Add(r)
        Next
        Using f As New Finestre.frmAddChannels(mTables, mTWS)
            If f.ShowDialog() = DialogResult.OK Then
                For Each r As DataRecDS.ChannelsRow In mTables.Channels
                    If Not prima.Contains(r) Then mPrj.AddChannel(r)
                Next
                ' TextChanged is raised only when the dialog reports at least one variable added
                ' or updated. For example, 0 added and 0 updated raises nothing even after OK.
                If f.NumVarAdded + f.NumVarUpdated > 0 Then MyBase.OnTextChanged(EventArgs.Empty)
            End If
        End Using
    End Sub

    Private Sub btnElimina_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnElimina.Click
        Dim r As DataRecDS.ChannelsRow = rigaSelezionata()
        If r Is Nothing Then Exit Sub
        ' The confirmation text is read from this control's resources, with {0} replaced by the
        ' channel name.
        Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(ctlCanali))
        If MsgBox(String.Format(resources.GetString("EliminaCanale"), r.Name), MsgBoxStyle.YesNo Or MsgBoxStyle.Question) <> MsgBoxResult.Yes Then Exit Sub
        ' The project's channel is removed by the ID string while the row is still in the table
        ' and its IDChannel can still be read. Only then is the row itself removed.
        mPrj.Canali.Remove(r.IDChannel.ToString)
        mTables.Channels.RemoveChannelsRow(r)
        MyBase.OnTextChanged(EventArgs.Empty)
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnChiudi.Click
        ' Setting the WithEvents field to Nothing detaches StateChanged before disposal, so the
        ' project no longer calls into the disposed control.
        mPrj = Nothing
        Me.Dispose()
    End Sub

    Private Sub ctl_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Gradient background of the button panel, drawn horizontally.
        With bp.Style.Blend
            .Style = BlendStyle.Horizontal
            .StartColor = GradientColor2
            .FinishColor = GradientColor1
        End With
    End Sub
End Class
