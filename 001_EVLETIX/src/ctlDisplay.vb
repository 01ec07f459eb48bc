' A user control that shows one numeric display for each channel of the page picked in a combo
' box, keeping the project's selected page in step with that choice. Init binds the combo to the
' Pages table and restores the saved page, then builds the displays once. Only after that does it
' attach the selection handler. Each later selection reuses, creates or removes display controls
' to match the page's channels, then lays them out again. A text change in any display is raised
' again as this control's own TextChanged.
Imports EVLETIX.DataRec
Imports EVLETIX.DataRec.DataRecDS
Imports Landador.Controlli
Imports Landador.Utility

Public Class ctlDisplay
    ''' <summary> Il gestore dei dati. </summary>
    Private mTables As DataRecDS
    ''' <summary> Il gestore del progetto. </summary>
    Private mProgetto As Project
    Private mPaginaSelezionta As PagesRow

    ''' <summary>
    ''' Width and height of each display and the margin between displays, used both when creating
    ''' them and when laying them out.
    ''' </summary>
    Private Const LARG As Integer = 244, ALT As Integer = 80, MARGINE As Integer = 8

    Public Sub Init(ByVal prj As Project)
        mProgetto = prj
        mTables = mProgetto.DR.Tabelle

        Dim enab As Boolean = (mTables.Pages.Count > 0)
        cmbPagine.Enabled = enab
        With cmbPagine
            .DisplayMember = "Name"
            .ValueMember = "IDPage"
            .DataSource = mTables.Pages
            .SelectedValue = mProgetto.SelectedPage
        End With
        ' The handler is called by hand before AddHandler, so the events raised while binding and
        ' setting SelectedValue do not rebuild the displays more than once.
        cmbPagine_SelectedValueChanged(Nothing, Nothing)
        AddHandler cmbPagine.SelectedValueChanged, AddressOf cmbPagine_SelectedValueChanged
    End Sub

    Public Sub Modificato(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Re-raises a display's change as this control's TextChanged, so the container is told of
        ' changes without knowing the inner displays.
        Me.OnTextChanged(e)
    End Sub

    Private Sub ctl_Load(ByVal sender As System.Object, ByVal e As EventArgs) Handles Me.Load
        With bp.Style.Blend
            .Style = BlendStyle.Horizontal
            .StartColor = modMainDR.GradientColor2
            .FinishColor = modMainDR.GradientColor1
        End With

    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        MyBase.Dispose()
    End Sub

    Private Sub cmbPagine_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' With no valid selection, the first page is chosen if one exists; with no pages, the
        ' project's selection is reset and the displays are left as they are.
        If cmbPagine.SelectedValue Is Nothing Then
            If cmbPagine.Items.Count > 0 Then
                cmbPagine.SelectedIndex = 0
            Else
                mProgetto.SelectedPage = 0
                mPaginaSelezionta = Nothing
                Exit Sub
            End If
        End If
        ' A failed conversion or lookup clears the selection and leaves the existing displays
        ' untouched.
        Try
            mProgetto.SelectedPage = CInt(cmbPagine.SelectedValue)
            mPaginaSelezionta = mTables.Pages.FindByIDPage(mProgetto.SelectedPage)
        Catch ex As Exception
            mProgetto.SelectedPage = 0
            mPaginaSelezionta = Nothing
            Exit Sub
        End Try
        ' Pages of type 0 show only digital channels; any other type shows only non-digital ones.
        Dim ChDigitali As Boolean = (mPaginaSelezionta.Type = 0)

        Dim chRigs() As ChannelPageRow, c, d As Integer
        chRigs = mTables.Pages.FindByIDPage(mProgetto.SelectedPage).GetChannelPageRows
        Dim ord(chRigs.Length - 1) As Integer
        For c = 0 To chRigs.Length - 1
            ord(c) = chRigs(c).Ordine
        Next
        ' Array.Sort reorders chRigs in step with the keys, so rows with Ordine 3, 1, 2 end up in
        ' the order second, third, first.
        Array.Sort(ord, chRigs)
        Dim dis As NumericalDisplay
        d = 0
        For c = 0 To chRigs.Length - 1
            If modMainDR.ChannelIsDigital(chRigs(c).ChannelsRow) = ChDigitali Then
                ' d counts the displays used so far: with 2 existing controls and 5 matching
                ' channels, 2 are reused and 3 are created.
                If d >= dispContainer.Controls.Count Then
                    dis = New NumericalDisplay
                    dis.BackColor = Color.FromArgb(224, 224, 224)
                    dis.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                    dis.Size = New Size(LARG, ALT)
                    dis.Name = "disp" & d
                    dispContainer.Controls.Add(dis)
                    AddHandler dis.TextChanged, AddressOf Modificato
                Else
                    dis = CType(dispContainer.Controls(d), NumericalDisplay)
                End If
                dis.Canale = modMainDR.Progetto.Canali(chRigs(c).IDChannel.ToString)
                d += 1
            End If
        Next

        ' The bound is read once, and the last control is always taken, so with 5 controls and d =
        ' 2 the three trailing ones are removed without indexes shifting.
        For c = d To dispContainer.Controls.Count - 1
            dis = CType(dispContainer.Controls(dispContainer.Controls.Count - 1), NumericalDisplay)
            ' The handler is unhooked before Dispose so a removed display keeps no link back to
            ' this control.
            RemoveHandler dis.TextChanged, AddressOf Modificato
            dispContainer.Controls.Remove(dis)
            dis.Dispose()
        Next
        PosizionaDisplay()
    End Sub

    Private Sub PosizionaDisplay()
        modMainDR.Posiziona(dispContainer, MARGINE, LARG, ALT, True)
    End Sub

    Private Sub dispContainer_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles dispContainer.Resize
        PosizionaDisplay()
    End Sub
End Class
