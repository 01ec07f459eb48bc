''' <summary>
''' Shows one channel's live reading as a tile. The tile shows the name, the unit and a background
''' in the channel's pen colour. Assigning Canale fills the static labels and colour once. After
''' that, the timer refreshes only the value label. A mouse-up on a child label stores a screen
''' point just below the tile. A double-click there opens a properties dialog at that point and, on
''' OK, re-applies the colour and raises TextChanged.
''' </summary>
Public Class NumericalDisplay2

    Private mCanale As Channel
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent
       
    End Sub

    Public Property Canale As Channel
        Get
            Return mCanale
        End Get
        Set(ByVal value As Channel)

            mCanale = value
            If mCanale Is Nothing Then
                Me.lblNome.Text = String.Empty
                Me.lblUdm.Text = String.Empty
                ' MyBase reads the base control's colour, not lblRett's, so the rectangle goes
                ' back to the tile's own background.
                Me.BackColor = MyBase.BackColor
            Else
                Me.lblNome.Text = mCanale.ChannelRow.TagOrName
                Me.BackColor = mCanale.PenColor

                ' A channel with no unit link shows an empty unit label.
                If mCanale.ChannelRow.IsIDUdMNull Then
                    Me.lblUdm.Text = String.Empty

                Else
                    Me.lblUdm.Text = mCanale.ChannelRow.UdMRow.Name
                End If
            End If
        End Set
    End Property

    Private Sub tmr_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr.Tick
        If mCanale IsNot Nothing Then

            Try
                ' A reading that is not valid shows "????". Any exception leaves the previous text
                ' in place.
                If mCanale.Valido Then
                    Select Case mCanale.DataType
                        Case EVLETIX.Modbus.TipoDiDati.BOOL

                            If mCanale.Value Then
                                Me.lblValore.Text = "ON"
                            Else
                                Me.lblValore.Text = "OFF"
                            End If
                        Case Else

                            ' For example, ScaledValue 3.14159 with Decimals 2 gives "3.14".
                            Me.lblValore.Text = FormatNumber(mCanale.ScaledValue, mCanale.Decimals)
                    End Select

                Else
                    Me.lblValore.Text = "????"
                End If
            Catch ex As Exception

            End Try
        End If

    End Sub


    Private Sub NumericalDisplay_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The tile is kept exactly the size of lblRett.
        Me.Width = lblRett.Width
        Me.Height = lblRett.Height
    End Sub

    Private mPosizioneEditor As Point
    Private Sub DoppioClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Using f As New frmEditProperties(mCanale)

            ' If no mouse-up has come first, the point is (0,0). The X is clamped so the dialog
            ' ends 5 px inside the screen width.
            If mPosizioneEditor.X + f.Width > My.Computer.Screen.Bounds.Width Then
                mPosizioneEditor.X = My.Computer.Screen.Bounds.Width - f.Width - 5
            End If
            f.Location = mPosizioneEditor
            If f.ShowDialog = DialogResult.OK Then
                Me.BackColor = mCanale.PenColor
                Me.OnTextChanged(System.EventArgs.Empty)
            End If
        End Using
    End Sub

    Private Sub NumericalDisplay_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        mPosizioneEditor = Me.PointToScreen(New Point(0, Me.Height + 5))
    End Sub

    Private Sub NumericalDisplay_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Only direct children are wired, not the tile itself.
        For Each c As Control In Me.Controls
            AddHandler c.MouseUp, AddressOf NumericalDisplay_MouseUp
            AddHandler c.DoubleClick, AddressOf DoppioClick
        Next

    End Sub


    Public Overrides Property BackColor As System.Drawing.Color
        Set(ByVal value As Color)
            ' The colour lives on lblRett, so both the getter and the setter go through it.
            lblRett.BackColor = value
        End Set
        Get
            Return lblRett.BackColor
        End Get
    End Property

End Class
