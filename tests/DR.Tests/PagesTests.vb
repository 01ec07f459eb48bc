Imports System.IO
Imports EVLETIX
Imports Xunit

''' <summary>
''' Le pagine che modificano il progetto, usate dalla finestra principale come farebbe l'utente:
''' impostazioni generali, canali (acquisiti, calcolati, aggiunti dai moduli), gruppi e unità.
''' </summary>
Public Class PagesTests

    ''' <summary>
    ''' Searches the whole subtree of c (searchAllChildren is True) and takes the first match. If no
    ''' control has that name, the empty result makes (0) throw IndexOutOfRangeException, so a
    ''' renamed control fails the test at this point.
    ''' </summary>
    Private Shared Function Trova(Of T As Control)(ByVal c As Control, ByVal nome As String) As T
        Return CType(c.Controls.Find(nome, True)(0), T)
    End Function

    ''' <summary>Avvia il programma e apre una copia del progetto d'esempio.</summary>
    Private Shared Function ApriEsempio() As frmMain
        ' Points the per-user configuration folder at a new unique folder under the temp
        ' directory. Each test then starts with settings, such as recent files, that no earlier
        ' run has written.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Path.GetTempPath(), "DR.Tests", System.Guid.NewGuid.ToString("N")))
        Dim file As String = ProgettoTests.CopiaEsempio()
        modMainDR.Init()
        ' Set after Init so the copy is the only recent file. The first entry of the recent-files
        ' menu then opens it the way a user would.
        modMainDR.Setting.FileRecenti = New List(Of String) From {file}
        Dim f As frmMain = modMainDR.FormMain
        f.Show()
        Application.DoEvents()
        ' The DoEvents calls let the shown form, and then the opened project, handle their pending
        ' messages before the caller looks for controls.
        Menu(f, "msFileRecenti").DropDownItems(0).PerformClick()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Resolves a menu item by name at any depth below the main MenuStrip, which is named "ms".
    ''' </summary>
    Private Shared Function Menu(ByVal f As frmMain, ByVal nome As String) As ToolStripMenuItem
        Return Voce(Trova(Of MenuStrip)(f, "ms").Items, nome)
    End Function

    ''' <summary>
    ''' Searches depth-first, checking each item before its own drop-down, and returns Nothing when
    ''' no item matches. A caller that then calls PerformClick fails with a NullReferenceException.
    ''' </summary>
    Private Shared Function Voce(ByVal voci As ToolStripItemCollection, ByVal nome As String) As ToolStripMenuItem
        ' OfType keeps only menu items, so separators and other strip items, which have no
        ' DropDownItems, are skipped.
        For Each v As ToolStripMenuItem In voci.OfType(Of ToolStripMenuItem)()
            If v.Name = nome Then Return v
            Dim r = Voce(v.DropDownItems, nome)
            If r IsNot Nothing Then Return r
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Clicks the menu entry that swaps the page shown in pnlMain. DoEvents lets the page be
    ''' created before First takes the first control of type T, and First throws if there is none.
    ''' </summary>
    Private Shared Function Pagina(Of T As Control)(ByVal f As frmMain, ByVal voce As String) As T
        Menu(f, voce).PerformClick()
        Application.DoEvents()
        Return Trova(Of Control)(f, "pnlMain").Controls.OfType(Of T)().First()
    End Function

    <Fact>
    Public Sub ImpostazioniGeneraliModificanoIlProgetto()
        Dim f As frmMain = ApriEsempio()
        Try
            ' Opening a project already shows the general page, so it is read from pnlMain without
            ' clicking a menu.
            Dim g As ctlGenerale = Trova(Of Control)(f, "pnlMain").Controls.OfType(Of ctlGenerale)().First()
            Assert.Equal("Esempio", Trova(Of TextBox)(g, "txtNomeFileRec").Text)
            Assert.Equal("127.0.0.1", Trova(Of TextBox)(g, "txtIndirizzoIP").Text)
            ' A project that has just been opened starts unmodified, so the True checked below
            ' comes from the three edits.
            Assert.False(f.Modificato)

            Trova(Of TextBox)(g, "txtNomeFileRec").Text = "Prova"
            ' Switching to RTU is expected to disable the IP address field and enable the serial
            ' port combo, as asserted after the edits.
            Trova(Of ComboBox)(g, "cmbProtocollo").SelectedItem = Modbus.Protocollo.ModbusRTU
            Trova(Of ComboBox)(g, "cmbSalvataggio").SelectedItem = 60
            Assert.True(f.Modificato)
            Assert.False(Trova(Of TextBox)(g, "txtIndirizzoIP").Enabled)
            Assert.True(Trova(Of ComboBox)(g, "cmbPortaSeriale").Enabled)

            ' The file is read again from disk, which checks that the edits reached the saved
            ' project and not only the copy in memory.
            Menu(f, "msFileSalva").PerformClick()
            Dim dr As DataRec.DataRecorder = DataRec.DataRecorder.Restore(modMainDR.Progetto.DR.File)
            Assert.Equal("Prova", dr.NomeFileRec)
            Assert.Equal(Modbus.Protocollo.ModbusRTU, dr.Protocollo)
            Assert.Equal(60, dr.TempoSalvataggio)
        Finally
            ChiudiFinestraPrincipale(f)
        End Try
    End Sub

    <Fact>
    Public Sub CanaliAggiuntiDaiModuliEntranoNelProgetto()
        Dim f As frmMain = ApriEsempio()
        Try
            ' Each Ui.Modal call below is made before the click that opens the dialog, because
            ' that click does not return while the dialog is shown. The lambda is what drives the
            ' dialog.
            Dim c As ctlCanali = Pagina(Of ctlCanali)(f, "msVisualizzaCanali")

            ' Canale nuovo: l'editor apre da solo il selettore sopra di sé; si sceglie Portata del secondo modulo.
            Ui.Modal(Sub(editor)
                         Dim s = Application.OpenForms.OfType(Of Finestre.frmSceltaVarDR_IO)().FirstOrDefault()
                         ' If the selector did not open, the editor is closed so the test does not
                         ' stay blocked on the modal, and the assertions after the click fail
                         ' instead.
                         If s Is Nothing Then editor.Close() : Return
                         ' Index 1 is the second module in the list.
                         Trova(Of ListBox)(s, "lbModuli").SelectedIndex = 1
                         Dim grd = Trova(Of Control)(s, "grd")
                         ' The grid control is expected to wrap exactly one DataGridView, so
                         ' Single throws if there are none or more than one.
                         Dim righe = grd.Controls.OfType(Of DataGridView)().Single()
                         ' Ordinata per nome, Portata passa al terzo posto (dove la tabella ha Stato).
                         righe.Sort(righe.Columns("Nome"), System.ComponentModel.ListSortDirection.Ascending)
                         ' Rows(2) is the third row after the sort. The first visible cell is used
                         ' because a hidden cell cannot become the current cell.
                         righe.CurrentCell = righe.Rows(2).Cells.Cast(Of DataGridViewCell)().First(Function(x) x.Visible)
                         ' OnKeyUp is protected, so it is called through reflection on the
                         ' wrapping control (not on the DataGridView) to raise its KeyUp with the
                         ' Down key, as a key press would.
                         GetType(Control).GetMethod("OnKeyUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grd, {New KeyEventArgs(Keys.Down)})
                         Trova(Of Button)(s, "btnOK").PerformClick()
                         Ui.Modal(Sub(e)
                                      Dim ok = Trova(Of Button)(e, "btnOK")
                                      ' If Ui.Pump reports that OK never became enabled, the
                                      ' editor is closed instead of confirmed, so the test cannot
                                      ' hang on it.
                                      If Ui.Pump(Function() ok.Enabled) Then ok.PerformClick() Else e.Close()
                                  End Sub)
                     End Sub)
            Trova(Of Button)(c, "btnNuovo").PerformClick()
            ' The new channel is checked in the project tables (slave 2, address 11, output
            ' register) and in the project's runtime channel list.
            Dim portata = modMainDR.Progetto.DR.Tabelle.Channels.FindChannelByName("Portata")
            Assert.Equal(2S, portata.SlaveNumber)
            Assert.Equal(11S, portata.Address)
            Assert.Equal(CInt(Modbus.TipoVariabiliModbus.modbusOutputRegister), portata.IDRegisterType)
            Assert.NotNull(modMainDR.Progetto.Canali.GetChannelFromName("Portata"))

            Ui.Modal(Sub(a)
                         ' ClearSelected comes before SelectedIndex so that only the second module
                         ' stays selected, even if the list allows more than one selection.
                         Dim lb = Trova(Of ListBox)(a, "lbModuli")
                         lb.ClearSelected()
                         lb.SelectedIndex = 1
                         Trova(Of Button)(a, "btnOK").PerformClick()
                     End Sub)
            Trova(Of Button)(c, "btnAggiungiModuli").PerformClick()
            Assert.True(f.Modificato)

            Dim tab As DataRec.DataRecDS = modMainDR.Progetto.DR.Tabelle
            Dim pressione = tab.Channels.FindChannelByName("Pressione")
            Assert.Equal(2S, pressione.SlaveNumber)
            Assert.Equal(10S, pressione.Address)
            Assert.Equal(30000.0, pressione.FSIng)
            ' An analog register channel has Bit -1. Guasto below has Bit 1, meaning one bit of
            ' register 12.
            Assert.Equal(CShort(-1), pressione.Bit)
            Dim guasto = tab.Channels.FindChannelByName("Guasto")
            Assert.Equal(1S, guasto.Bit)
            Assert.Equal(12S, guasto.Address)
            ' Nine is the channel count after both the single channel and the module's channels
            ' have been added.
            Assert.Equal(9, tab.Channels.Count)
            Assert.NotNull(modMainDR.Progetto.Canali.GetChannelFromName("Guasto"))

            ' Saved and reopened from disk, so the nine channels must also be in the file.
            Menu(f, "msFileSalva").PerformClick()
            Dim dr As DataRec.DataRecorder = DataRec.DataRecorder.Restore(modMainDR.Progetto.DR.File)
            Assert.Equal(9, dr.Tabelle.Channels.Count)
        Finally
            ChiudiFinestraPrincipale(f)
        End Try
    End Sub

    <Fact>
    Public Sub IlDisplayMostraICanaliDellaPagina()
        Dim f As frmMain = ApriEsempio()
        Try
            Dim d As ctlDisplay = Pagina(Of ctlDisplay)(f, "msVisualizzaDisplay")
            Dim riquadri = Trova(Of Control)(d, "dispContainer").Controls.OfType(Of NumericalDisplay)()
            ' Display tiles follow the order of the channels on the page that is shown.
            Assert.Equal({"Temperatura", "Livello"}, riquadri.Select(Function(n) n.Canale.ChannelRow.Name))
            ' Di ritorno da una pagina digitale con allarme, il riquadro analogico mostra le sue quattro spie.
            Dim t = modMainDR.Progetto.DR.Tabelle
            ' A digital page holding an alarm-enabled Pompa is built directly in the tables, so
            ' the combo below has a second page to switch to.
            Dim pompa = t.Channels.FindChannelByName("Pompa")
            pompa.AlarmEnabled = True
            Dim r = t.ChannelPage.NewChannelPageRow
            r.ChannelsRow = pompa
            r.PagesRow = t.Pages.AddPagesRow("Digitale", 0, False, False, False)
            r.Ordine = 1
            t.ChannelPage.AddChannelPageRow(r)
            Trova(Of ComboBox)(d, "cmbPagine").SelectedValue = r.PagesRow.IDPage
            ' Selecting the new page and then page 1 again rebuilds the tiles. riquadri is a
            ' deferred query, so riquadri(0) reads the container as it is after these switches.
            Trova(Of ComboBox)(d, "cmbPagine").SelectedValue = 1
            Assert.Equal({True, True, True, True}, {"lblHighHigh", "lblHigh", "lblLow", "lblLowLow"}.Select(Function(n) Trova(Of Label)(riquadri(0), n).Visible))
        Finally
            ChiudiFinestraPrincipale(f)
        End Try
    End Sub

    <Fact>
    Public Sub UnGruppoDiCalibrazioneRiordinaISuoiCanali()
        Dim f As frmMain = ApriEsempio()
        Try
            ' btnAdd creates a new calibration group. Select(1, 1) puts the selection on its row,
            ' the first row under the grid's header row.
            Dim c As ctlCalibrazione = Pagina(Of ctlCalibrazione)(f, "msVisualizzaCalibrazione")
            Trova(Of Button)(c, "btnAdd").PerformClick()
            Trova(Of C1.Win.C1FlexGrid.C1FlexGrid)(c, "grd").Select(1, 1)
            Dim fuori = Trova(Of ListView)(c, "lvCanaliNonSelezionati")
            For Each i As ListViewItem In fuori.Items
                i.Selected = True
            Next
            ' Every channel not yet in the group is selected, then moved into it with btnSX.
            Trova(Of Button)(c, "btnSX").PerformClick()
            Dim dentro = Trova(Of ListView)(c, "lvCanaliSelezionati")
            ' A function rather than a stored array, so each call reads the list view again after
            ' a move.
            Dim righe = Function() dentro.Items.Cast(Of ListViewItem)().Select(Function(i) CType(i.Tag, DataRec.DataRecDS.ChannelCalibRow)).ToArray()
            Dim prima = righe().Select(Function(r) r.ChannelsRow.Name).ToArray()
            dentro.Items(0).Selected = True
            Trova(Of Button)(c, "btnGiu").PerformClick()
            ' The group holds two channels. Moving the first one down swaps them, so for [A, B]
            ' the result is [B, A], which is prima reversed. Ordine is renumbered 1 and 2 to match
            ' the new positions.
            Assert.Equal(prima.Reverse(), righe().Select(Function(r) r.ChannelsRow.Name))
            Assert.Equal({1, 2}, righe().Select(Function(r) r.Ordine))
        Finally
            ChiudiFinestraPrincipale(f)
        End Try
    End Sub

    ''' <summary>La pagina dei canali con Temperatura scelta, che Modifica apre nel suo editor.</summary>
    Private Shared Function CanaliSuTemperatura(ByVal f As frmMain) As ctlCanali
        Dim c As ctlCanali = Pagina(Of ctlCanali)(f, "msVisualizzaCanali")
        Dim grd = Trova(Of DataGridView)(c, "grd")
        ' The row is matched through its bound ChannelsRow name and not through its position, so
        ' the sort order of the grid does not matter.
        Dim riga = grd.Rows.Cast(Of DataGridViewRow)().First(Function(r) CType(CType(r.DataBoundItem, DataRowView).Row, DataRec.DataRecDS.ChannelsRow).Name = "Temperatura")
        ' Only a visible cell can become the current cell, and that sets the selection that
        ' Modifica uses.
        grd.CurrentCell = riga.Cells.Cast(Of DataGridViewCell)().First(Function(x) x.Visible)
        Return c
    End Function

    <Fact>
    Public Sub UnCanaleDelProgettoSiModificaERestaSulSuoRegistro()
        Dim f As frmMain = ApriEsempio()
        Try
            Dim c As ctlCanali = CanaliSuTemperatura(f)
            ' The editor is confirmed without any change, once its OK button becomes enabled.
            Ui.Modal(Sub(e)
                         Dim ok = Trova(Of Button)(e, "btnOK")
                         If Ui.Pump(Function() ok.Enabled) Then ok.PerformClick() Else e.Close()
                     End Sub)
            Trova(Of Button)(c, "btnModifica").PerformClick()
            Dim t = modMainDR.Progetto.DR.Tabelle.Channels.FindChannelByName("Temperatura")
            ' After the editor saves, Temperatura must still be a whole register (Bit -1) at
            ' address 0.
            Assert.Equal(CShort(-1), t.Bit)
            Assert.Equal(0S, t.Address)
        Finally
            ChiudiFinestraPrincipale(f)
        End Try
    End Sub

    <Fact>
    Public Sub IlTastierinoScriveLaSogliaNelCanale()
        Dim f As frmMain = ApriEsempio()
        Try
            Dim c As ctlCanali = CanaliSuTemperatura(f)
            ' Il pulsante a discesa della soglia Alto apre il tastierino; C, 6, 5, OK.
            Dim campo As Object = Nothing, errore As Exception = Nothing
            Ui.Modal(Sub(e)
                         Try
                             Dim alto = Trova(Of C1.Win.C1Input.C1NumericEdit)(e, "txtHigh")
                             ' The drop-down button is the numeric edit's only child Button, and
                             ' clicking it opens the keypad.
                             alto.Controls.OfType(Of Button)().Single().PerformClick()
                             Dim k = Application.OpenForms.OfType(Of Finestre.KeyPadDropDown)().Single()
                             ' C clears the keypad, 6 and 5 enter 65, and OK writes the value back
                             ' into the field.
                             For Each t In {"C", "6", "5", "OK"}
                                 k.Controls.OfType(Of Button)().First(Function(b) b.Text = t).PerformClick()
                             Next
                             ' Read before the editor's OK, while the field still exists.
                             campo = alto.Value
                             Trova(Of Button)(e, "btnOK").PerformClick()
                         Catch ex As Exception
                             ' The exception is kept instead of being thrown inside the dialog, so
                             ' Assert.Null reports it once the click returns.
                             errore = ex
                         Finally
                             ' Any keypad and the editor are closed even after a failure, so a
                             ' modal left open cannot block btnModifica's click. ToList copies
                             ' OpenForms first because closing forms changes that collection.
                             For Each k In Application.OpenForms.OfType(Of Finestre.KeyPadDropDown)().ToList()
                                 k.Close()
                             Next
                             If e.Visible Then e.Close()
                         End Try
                     End Sub)
            Trova(Of Button)(c, "btnModifica").PerformClick()
            Assert.Null(errore)
            Assert.Equal(65.0, campo)
            Assert.Equal(65.0, modMainDR.Progetto.DR.Tabelle.Channels.FindChannelByName("Temperatura").High)
        Finally
            ChiudiFinestraPrincipale(f)
        End Try
    End Sub

    <Fact>
    Public Sub CanaleCalcolatoConTSat()
        Dim f As frmMain = ApriEsempio()
        Try
            Dim c As ctlCanali = Pagina(Of ctlCanali)(f, "msVisualizzaCanali")
            Ui.Modal(Sub(e)
                         Trova(Of TextBox)(e, "txtNome").Text = "Ebollizione"
                         ' The expression assumes TSat returns kelvin, so subtracting 273.15 turns
                         ' the saturation temperature of water at 101325 Pa, about 373.12 K, into
                         ' about 99.97, which is inside the 99.9 to 100.1 range asserted below.
                         Trova(Of TextBox)(e, "txtEspressione").Text = "TSat(101325, ""Water"") - 273.15"
                         Trova(Of Button)(e, "btnOK").PerformClick()
                     End Sub)
            Trova(Of Button)(c, "btnNuovoCalcolato").PerformClick()

            Assert.True(modMainDR.Progetto.DR.Tabelle.Channels.FindChannelByName("Ebollizione").ISFormula)
            ' Il progetto legge il canale come a ogni campionamento: a 101325 Pa l'acqua bolle a 100 °C.
            Dim ebollizione As Channel = modMainDR.Progetto.Canali.GetChannelFromName("Ebollizione")
            ' Evaluates the formula once, as a sampling step would, before Valido and ScaledValue
            ' are read.
            ebollizione.UpdateValue()
            Assert.True(ebollizione.Valido)
            Assert.InRange(ebollizione.ScaledValue, 99.9, 100.1)

            ' Il canale nuovo è tra quelli che il gruppo analogico può accogliere.
            Dim p As ctlPagine = Pagina(Of ctlPagine)(f, "msVisualizzaGruppiCanali")
            Dim lv = Trova(Of ListView)(p, "lvCanaliNonSelezionati")
            ' Being listed among the unselected channels means the group page can accept the new
            ' computed channel.
            Assert.Contains(lv.Items.Cast(Of ListViewItem)(), Function(i) i.Text = "Ebollizione")
        Finally
            ChiudiFinestraPrincipale(f)
        End Try
    End Sub

    <Fact>
    Public Sub PaginaEUnitaAggiunteRestanoNelProgetto()
        Dim f As frmMain = ApriEsempio()
        Try
            Dim p As ctlPagine = Pagina(Of ctlPagine)(f, "msVisualizzaGruppiCanali")
            ' The sample project has one page, so adding one brings the count to 2, and the new
            ' page is Pages(1).
            Trova(Of Button)(p, "btnAddPagina").PerformClick()
            Dim tab As DataRec.DataRecDS = modMainDR.Progetto.DR.Tabelle
            Assert.Equal(2, tab.Pages.Count)
            ' La colonna Tipo mostra il nome del tipo della pagina (1 = analogica).
            Dim pagine = Trova(Of Control)(p, "grdPagine").Controls.OfType(Of DataGridView)().First(Function(d) d.ColumnHeadersVisible)
            ' Row 1 is the new page. Column 2 shows the page type through its formatted name, not
            ' its number.
            Assert.Equal("Analogica", pagine.Rows(1).Cells(2).FormattedValue)
            Dim lv = Trova(Of ListView)(p, "lvCanaliNonSelezionati")
            ' Moving one channel into the new page creates exactly one ChannelPage row for it.
            lv.Items(0).Selected = True
            Trova(Of Button)(p, "btnSX").PerformClick()
            Assert.Single(tab.Pages(1).GetChannelPageRows())

            ' Unità nuova scritta nella riga vuota in fondo alla griglia (nome, poi descrizione).
            Dim u As ctlUdm = Pagina(Of ctlUdm)(f, "msUdm")
            ' The count before the addition. The new unit is expected at this index, at the end of
            ' the table.
            Dim unita As Integer = tab.UdM.Rows.Count
            Dim grd = Trova(Of Control)(u, "grd")
            Dim nuova = grd.Controls.OfType(Of DataGridView)().First(Function(d) Not d.ColumnHeadersVisible)
            Dim righe = grd.Controls.OfType(Of DataGridView)().First(Function(d) d.ColumnHeadersVisible)
            nuova.Focus()
            ' Column 2 of the entry grid holds the name. Focus comes first so the grid can begin
            ' editing the cell.
            nuova.CurrentCell = nuova.Rows(0).Cells(2)
            nuova.BeginEdit(True)
            ' Text goes through the editing control and EndEdit, the same path a typed value
            ' takes.
            nuova.EditingControl.Text = "bar"
            nuova.EndEdit()
            ' DoEvents lets the committed row appear as the last row of the list grid before its
            ' description, column 3, is edited there.
            Application.DoEvents()
            righe.CurrentCell = righe.Rows(righe.RowCount - 1).Cells(3)
            righe.BeginEdit(True)
            righe.EditingControl.Text = "Bar unit"
            righe.EndEdit()
            Application.DoEvents()
            Assert.Equal(unita + 1, tab.UdM.Rows.Count)
            Dim bar As DataRow = tab.UdM.Rows(unita)
            Assert.Equal("bar", bar("Name"))
            Assert.Equal("Bar unit", bar("Description"))
            Assert.Equal("bar", righe.Rows(righe.RowCount - 1).Cells(2).FormattedValue)
            Assert.True(f.Modificato)

            ' Saved and reopened, so the page, its single channel link and the new unit must all
            ' be in the file.
            Menu(f, "msFileSalva").PerformClick()
            Dim dr As DataRec.DataRecorder = DataRec.DataRecorder.Restore(modMainDR.Progetto.DR.File)
            Assert.Equal(2, dr.Tabelle.Pages.Count)
            Assert.Single(dr.Tabelle.Pages(1).GetChannelPageRows())
            Assert.Single(dr.Tabelle.UdM.Rows.Cast(Of DataRow)(), Function(r) "bar".Equals(r("Name")) AndAlso "Bar unit".Equals(r("Description")))
        Finally
            ChiudiFinestraPrincipale(f)
        End Try
    End Sub

    <Fact>
    Public Sub CanaliMaiCalibratiSiEsportanoESiReimportano()
        Dim f As frmMain = ApriEsempio()
        ' A unique .calib file under the temp directory, used first for export and then for
        ' import.
        Dim file As String = Path.Combine(Path.GetTempPath(), "DR.Tests", System.Guid.NewGuid.ToString("N") & ".calib")
        ' Nella finestra di scelta del file si scrive il nome e si conferma. La finestra parte dall'ultima cartella
        ' usata su questa macchina, che può non esserci più (Mono allora rifiuta il nome): prima si va nella
        ' cartella personale, dal pulsante sul lato.
        Dim scegli As Action(Of Form) = Sub(d)
                                            ' Declared as Nothing first so the lambda can call
                                            ' itself. It returns each child followed by all of
                                            ' that child's descendants, depth-first.
                                            Dim tutti As Func(Of Control, IEnumerable(Of Control)) = Nothing
                                            tutti = Function(c) c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(tutti(x)))
                                            ' OnClick is protected, so it is invoked through
                                            ' reflection to press the side button labeled
                                            ' Personal.
                                            GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tutti(d).First(Function(x) x.Text = "Personal"), {EventArgs.Empty})
                                            ' The editable combo, the only one with DropDown
                                            ' style, holds the file name.
                                            d.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                                            ' AcceptButton is the dialog's confirm button.
                                            CType(d.AcceptButton, Button).PerformClick()
                                        End Sub
        Try
            Dim p As ctlCanaliCalibrati = Pagina(Of ctlCanaliCalibrati)(f, "msVisualizzaCanaliCalibrati")
            Dim vista = Trova(Of Control)(p, "grd").Controls.OfType(Of DataGridView)().First(Function(d) d.ColumnHeadersVisible)
            ' Solo i canali analogici, ognuno ancora senza data di calibrazione.
            Assert.Equal({"Temperatura", "Livello"}, vista.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(2).FormattedValue)))
            ' Column 6 holds the calibration date, which is empty for both channels.
            Assert.All(vista.Rows.Cast(Of DataGridViewRow)(), Sub(r) Assert.Equal("", r.Cells(6).FormattedValue))

            ' Column 1 is the check box that selects Temperatura for export.
            vista.Rows(0).Cells(1).Value = True
            Ui.Modal(scegli)
            Trova(Of Button)(p, "btnCalibExport").PerformClick()
            Dim t As Calib.Tag = Calib.FileTags.Restore(file).GetTagFromName("Temperatura")
            ' A channel that was never calibrated is exported with M equal to 1.0.
            Assert.Equal(1.0, t.M)

            Dim temp = modMainDR.Progetto.DR.Tabelle.Channels.FindChannelByName("Temperatura")
            ' The values in memory are changed so that the import visibly restores M 1.0 and Q 0.0
            ' from the file.
            temp.CalibM = 2.5
            temp.CalibQ = -1.0
            Ui.Modal(Sub(d)
                         scegli(d)
                         Ui.Modal(Sub(i)
                                      ' Declared as Object so that SetData, which puts Temperatura
                                      ' in row 1, column 1, is resolved by late binding.
                                      Dim grd As Object = Trova(Of Control)(i, "grd")
                                      grd.SetData(1, 1, "Temperatura")
                                      Trova(Of Button)(i, "btnOK").PerformClick()
                                  End Sub)
                     End Sub)
            Trova(Of Button)(p, "btnCalibImport").PerformClick()
            Assert.Equal(1.0, temp.CalibM)
            Assert.Equal(0.0, temp.CalibQ)
            ' The import also copies the calibration date from the file, so the date cell is no
            ' longer empty.
            Assert.Equal(t.Data, temp.DataCalibrazione)
            Assert.NotEqual("", vista.Rows(0).Cells(6).FormattedValue)
        Finally
            ChiudiFinestraPrincipale(f)
        End Try
    End Sub

End Class
