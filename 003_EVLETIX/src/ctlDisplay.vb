' Shows a grid of numerical displays for the channels of the page picked in the combo box, and
' forwards any display's TextChanged as this control's own TextChanged. Init binds the combo to
' the project's pages and fills the grid once. From then on, each selection change runs
' cmbPagine_SelectedValueChanged. That handler sorts the page's channels, reuses, creates or
' removes display controls to match them, and lays them out. The chosen page is kept both in the
' project's SelectedPage and in mPaginaSelezionta.
Imports EVLETIX.DataRec
Imports EVLETIX.DataRec.DataRecDS

Public Class ctlDisplay

    Private mTables As DataRecDS
    Private mProgetto As Project
    Private mPaginaSelezionta As PagesRow

    ''' <summary>
    ''' Width, height and spacing of each display in pixels, used both when a display is created and
    ''' when the grid is laid out.
    ''' </summary>
    Private Const LARG As Integer = 244
    Private Const ALT As Integer = 80
    Private Const MARGINE As Integer = 8


    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub Init(ByVal prj As Project)

        mProgetto = prj
        mTables = mProgetto.DR.Tabelle

        ' With no pages the combo is disabled, and the handler below clears the selection.
        Dim ciSonoPagine As Boolean = (mTables.Pages.Count > 0)

        cmbPagine.Enabled = ciSonoPagine

        With cmbPagine
            .DisplayMember = "Name"
            .ValueMember = "IDPage"
            .DataSource = mTables.Pages
            .SelectedValue = mProgetto.SelectedPage
        End With

        ' Fills the displays once for the initial page. The handler is attached only after this,
        ' so the binding and selection set above do not run it.
        cmbPagine_SelectedValueChanged(Nothing, Nothing)

        AddHandler cmbPagine.SelectedValueChanged, AddressOf cmbPagine_SelectedValueChanged
    End Sub

    ''' <summary>
    ''' Any display's TextChanged is raised again as this control's TextChanged.
    ''' </summary>
    Public Sub Modificato(sender As Object, e As EventArgs)
        Me.OnTextChanged(e)
    End Sub

    Private Sub ctl_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        With bp.Style.Blend
            .Style = Marcom.Controlli.BlendStyle.FromCenterHorizontal
            .StartColor = GradientColor2
            .FinishColor = GradientColor1
        End With

    End Sub

    Private Sub btnChiudi_Click(sender As Object, e As EventArgs) Handles btnChiudi.Click

        '-- chiudo la form stessa
        MyBase.Dispose()

    End Sub

    Private Sub cmbPagine_SelectedValueChanged(sender As Object, e As EventArgs)

        If cmbPagine.SelectedValue Is Nothing Then

            ' With no valid value, the first page is chosen if there is one; otherwise the project
            ' has no selected page and nothing is shown.
            If cmbPagine.Items.Count > 0 Then
                cmbPagine.SelectedIndex = 0
            Else
                mProgetto.SelectedPage = 0
                mPaginaSelezionta = Nothing
                Exit Sub
            End If

        End If

        ' If the value cannot be converted or its page cannot be found, the selection is cleared
        ' and the displays are left as they were.
        Try
            mProgetto.SelectedPage = CInt(cmbPagine.SelectedValue)
            mPaginaSelezionta = mTables.Pages.FindByIDPage(mProgetto.SelectedPage)
        Catch ex As Exception
            mProgetto.SelectedPage = 0
            mPaginaSelezionta = Nothing
            Exit Sub
        End Try

        ' Analogic pages show only non-digital channels; other page types show only digital ones
        ' (see the check below).
        Dim p_Analogici As Boolean = (mPaginaSelezionta.Type = DisplayType.Analogic)

        Dim r() As ChannelPageRow = mTables.Pages.FindByIDPage(mProgetto.SelectedPage).GetChannelPageRows
        Dim ord(r.Length - 1) As Integer
        Dim i As Integer = 0
        For Each riga As ChannelPageRow In r
            ord(i) = riga.Ordine
            i += 1
        Next
        ' Sorts the rows by their Ordine keys; for example, keys 3,1,2 put the rows in the order
        ' 1,2,3.
        Array.Sort(ord, r)

        i = 0
        For Each riga As ChannelPageRow In r

            Dim p_Ok As Boolean = (modMainDR.ChannelIsDigital(riga.ChannelsRow) <> p_Analogici)

            If p_Ok Then

                Dim cp As NumericalDisplay

                ' Existing displays are reused by position, and new ones are created only when
                ' more channels pass the filter than displays exist.
                If i >= dispContainer.Controls.Count Then
                    cp = New NumericalDisplay()
                    cp.BackColor = Global.System.Drawing.Color.FromArgb(224, 224, 224)
                    cp.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                    cp.Size = New Size(LARG, ALT)
                    cp.Name = "disp" & i

                    dispContainer.Controls.Add(cp)

                    AddHandler cp.TextChanged, AddressOf Modificato

                Else
                    cp = CType(dispContainer.Controls.Item(i), NumericalDisplay)
                End If

                With cp
                    .Canale = modMainDR.Progetto.Canali(riga.IDChannel.ToString)
                End With

                i += 1

            End If

        Next

        ' The loop bounds are fixed at entry, so the surplus is removed from the end; for example,
        ' 5 displays with i = 3 removes two. The handler is detached before each dispose.
        For n As Integer = i To dispContainer.Controls.Count - 1
            Dim ctl As NumericalDisplay = CType(dispContainer.Controls(dispContainer.Controls.Count - 1), NumericalDisplay)
            RemoveHandler ctl.TextChanged, AddressOf Modificato
            dispContainer.Controls.Remove(ctl)
            ctl.Dispose()
        Next

        PosizionaDisplay()

    End Sub

    Private Sub PosizionaDisplay()
        Posiziona(dispContainer, MARGINE, LARG, ALT, True)
    End Sub

    ''' <summary>
    ''' Re-laying out on resize keeps the grid fitted to the container's width.
    ''' </summary>
    Private Sub dispContainer_Resize(sender As Object, e As EventArgs) Handles dispContainer.Resize
        PosizionaDisplay()
    End Sub

End Class
