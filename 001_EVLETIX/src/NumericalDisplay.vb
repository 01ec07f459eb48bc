''' <summary>
''' A display tile that shows one Channel's name, unit, current value and alarm levels. Assigning
''' Canale sets the static labels and decides whether the alarm panel appears. Each timer tick then
''' rewrites the value text and recolours the alarm labels from the channel's state. Load attaches
''' MouseUp and DoubleClick handlers to the child controls: MouseUp records a screen point just
''' below the tile, and a double-click opens the property editor at that point. Resize keeps the
''' control the same size as lblRett.
''' </summary>
Public Class NumericalDisplay
    ''' <summary>
    ''' Shared by the setter, the timer and the double-click handler. While it is Nothing, the tick
    ''' does nothing and the editor never opens.
    ''' </summary>
    Private mCanale As Channel

    Public Property Canale() As Channel
        Get
            Return mCanale
        End Get
        Set(ByVal value As Channel)
            mCanale = value
            ' The panel is hidden first and shown again only for alarm-enabled channels, so
            ' switching to a channel without alarms, or to Nothing, leaves it hidden.
            pnlAllarmi.Visible = False

            If mCanale Is Nothing Then
                lblNome.Text = String.Empty
                lblUdm.Text = String.Empty
            Else
                lblNome.Text = mCanale.ChannelRow.TagOrName

                If mCanale.ChannelRow.IsIDUdMNull Then
                    lblUdm.Text = String.Empty
                Else
                    lblUdm.Text = mCanale.ChannelRow.UdMRow.Name
                End If

                If mCanale.ChannelRow.AlarmEnabled = True Then
                    pnlAllarmi.Visible = True
                    lblHighHigh.Visible = True

                    ' Digital channels use lblHighHigh alone, with empty text, as a single on/off
                    ' alarm lamp. Analog channels show all four levels.
                    If mCanale.IsDigital = True Then
                        lblHigh.Visible = False
                        lblLow.Visible = False
                        lblLowLow.Visible = False
                        lblHighHigh.Text = String.Empty
                    Else
                        lblHigh.Visible = True
                        lblLow.Visible = True
                        lblLowLow.Visible = True
                        lblHighHigh.Text = "HH"
                    End If

                    ' When the alarm panel is visible, the value label is 27 px narrower than the
                    ' 236 px it gets otherwise.
                    lblValore.Width = 209

                Else
                    lblValore.Width = (236)
                End If
            End If
        End Set
    End Property

    Private Sub tmr_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr.Tick
        Dim cColoreOff As Color = Color.LightGreen
        Dim cColoreOn As Color = Color.Red

        'Visualizzazione
        If Not mCanale Is Nothing Then
            Try
                ' An invalid reading shows "????" for both digital and analog channels, but the
                ' alarm colours are still updated below.
                If mCanale.Valido Then
                    If mCanale.IsDigital Then
                        If mCanale.Value Then
                            lblValore.Text = "ON"
                        Else
                            lblValore.Text = "OFF"
                        End If
                    Else
                        ' FormatNumber rounds to Decimals digits, for example ScaledValue 3.14159
                        ' with Decimals 2 becomes "3.14".
                        lblValore.Text = FormatNumber(mCanale.ScaledValue, mCanale.Decimals)
                    End If
                Else
                    lblValore.Text = "????"
                End If

                'Gestione Allarmi
                If mCanale.ChannelRow.AlarmEnabled Then
                    If mCanale.IsDigital = True Then
                        If mCanale.AlarmState Then
                            lblHighHigh.BackColor = cColoreOn
                        Else
                            lblHighHigh.BackColor = cColoreOff
                        End If

                    Else
                        ' The levels are cumulative: HH lights both HH and H, and LL lights both L
                        ' and LL. An AlarmType not listed here leaves the previous colours in
                        ' place.
                        Select Case mCanale.AlarmType

                            Case DataRec.AlarmTypes.H
                                lblHighHigh.BackColor = cColoreOff
                                lblHigh.BackColor = cColoreOn
                                lblLow.BackColor = cColoreOff
                                lblLowLow.BackColor = cColoreOff

                            Case DataRec.AlarmTypes.HH
                                lblHighHigh.BackColor = cColoreOn
                                lblHigh.BackColor = cColoreOn
                                lblLow.BackColor = cColoreOff
                                lblLowLow.BackColor = cColoreOff

                            Case DataRec.AlarmTypes.L
                                lblHighHigh.BackColor = cColoreOff
                                lblHigh.BackColor = cColoreOff
                                lblLow.BackColor = cColoreOn
                                lblLowLow.BackColor = cColoreOff

                            Case DataRec.AlarmTypes.LL
                                lblHighHigh.BackColor = cColoreOff
                                lblHigh.BackColor = cColoreOff
                                lblLow.BackColor = cColoreOn
                                lblLowLow.BackColor = cColoreOn

                            Case DataRec.AlarmTypes.None
                                lblHighHigh.BackColor = cColoreOff
                                lblHigh.BackColor = cColoreOff
                                lblLow.BackColor = cColoreOff
                                lblLowLow.BackColor = cColoreOff

                        End Select
                    End If
                End If

            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub NumericalDisplay_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Every resize forces the control back to lblRett's size, so the tile's dimensions come
        ' from that label.
        Me.Width = lblRett.Width
        Me.Height = lblRett.Height
    End Sub

    Private Sub DoppioClick(sender As Object, e As EventArgs)
        ' Channels whose DataType is Boolean never open the editor.
        If mCanale IsNot Nothing AndAlso Not mCanale.DataType = EVLETIX.DataRec.ChannelFormats.Boolean Then
            Dim f As frmEditProperties
            f = New frmEditProperties(mCanale)

            'Correzione controllo spazio 
            If mPosizioneEditor.X + f.Width > My.Computer.Screen.Bounds.Width Then
                ' Keeps the editor 5 px inside the primary screen's right edge. For example, with
                ' a 1920 px screen, a 400 px form and X at 1700, X becomes 1515.
                mPosizioneEditor.X = My.Computer.Screen.Bounds.Width - f.Width - 5
            End If

            ' If the point was moved left above, the editor sits near the tile but stays fully on
            ' the primary screen horizontally.
            f.Location = mPosizioneEditor

            If f.ShowDialog = DialogResult.OK Then
                ' TextChanged is raised only when the editor closes with OK, so listeners are
                ' notified only after an accepted edit.
                OnTextChanged(EventArgs.Empty)
            End If
        End If
    End Sub

    ''' <summary>
    ''' A screen coordinate written by MouseUp and read by DoppioClick. It stays at (0,0) until some
    ''' child control receives a MouseUp.
    ''' </summary>
    Private mPosizioneEditor As Point

    ''' <summary>
    ''' The first click's MouseUp fires before DoubleClick, so mPosizioneEditor already holds the
    ''' point 5 px below the tile's bottom-left when the editor opens.
    ''' </summary>
    Private Sub NumericalDisplay_MouseUp(sender As Object, e As MouseEventArgs)
        'ControlPoint...
        mPosizioneEditor = Me.PointToScreen(New Point(0, Me.Height + 5))
    End Sub

    Private Sub NumericalDisplay_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Only the direct children in Controls get the handlers. The control's own surface and
        ' controls nested inside containers such as pnlAllarmi do not respond to a double-click.
        For Each c As Windows.Forms.Control In Controls
            AddHandler c.MouseUp, AddressOf NumericalDisplay_MouseUp
            AddHandler c.DoubleClick, AddressOf DoppioClick
        Next
    End Sub
End Class
