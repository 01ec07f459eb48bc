' Stand-in for the maker's framework: the about box and the splash window (Finestre.frmAbout, Finestre.frmSplash).

Namespace Landador.Finestre

    ''' <summary>About box: logo on the left; application, version, company, copyright, web and e-mail on the right.</summary>
    Public Class frmAbout
        Inherits Form

        Private ReadOnly picLogo As New PictureBox With {.Dock = DockStyle.Left, .Width = 160, .SizeMode = PictureBoxSizeMode.Zoom}
        Private ReadOnly lblApp As New Label With {.AutoSize = True, .Font = New Font(SystemFonts.DialogFont.FontFamily, 12, FontStyle.Bold)}
        Private ReadOnly lblVersion As New Label With {.AutoSize = True}
        Private ReadOnly lblCompany As New Label With {.AutoSize = True}
        Private ReadOnly lblCopyright As New Label With {.AutoSize = True}
        Private ReadOnly lnkWeb As New LinkLabel With {.AutoSize = True}
        Private ReadOnly lnkEmail As New LinkLabel With {.AutoSize = True}
        Private ReadOnly lblBy As New Label With {.AutoSize = True, .Text = "by Landador", .ForeColor = SystemColors.GrayText, .Visible = False}
        Private ReadOnly btnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}

        Public Sub New()
            Text = "About"
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(440, 240)
            Dim info As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .Padding = New Padding(12), .WrapContents = False}
            info.Controls.AddRange(New Control() {lblApp, lblVersion, lblCompany, lblCopyright, lnkWeb, lnkEmail, lblBy})
            Controls.Add(info)
            Controls.Add(picLogo)
            Controls.Add(btnOK)
            btnOK.Location = New Point(ClientSize.Width - btnOK.Width - 12, ClientSize.Height - btnOK.Height - 12)
            btnOK.BringToFront()
            AcceptButton = btnOK
            CancelButton = btnOK
            AddHandler lnkWeb.LinkClicked, Sub() open(lnkWeb.Text)
            AddHandler lnkEmail.LinkClicked, Sub() open("mailto:" & lnkEmail.Text)
        End Sub

        Private Shared Sub open(ByVal url As String)
            Try
                Process.Start(New ProcessStartInfo("xdg-open", """" & url & """") With {.UseShellExecute = False})
            Catch ex As Exception
                ' no browser or mail program on this machine
            End Try
        End Sub

        Public WriteOnly Property LogoImage As Image
            Set(ByVal value As Image)
                picLogo.Image = value
            End Set
        End Property

        Public WriteOnly Property BorderStyleImage As BorderStyle
            Set(ByVal value As BorderStyle)
                picLogo.BorderStyle = value
            End Set
        End Property

        Public WriteOnly Property ApplicationName As String
            Set(ByVal value As String)
                lblApp.Text = value
                Text = value
            End Set
        End Property

        Public WriteOnly Property Version As String
            Set(ByVal value As String)
                lblVersion.Text = value
            End Set
        End Property

        Public WriteOnly Property Company As String
            Set(ByVal value As String)
                lblCompany.Text = value
            End Set
        End Property

        Public WriteOnly Property Copyright As String
            Set(ByVal value As String)
                lblCopyright.Text = value
            End Set
        End Property

        Public WriteOnly Property Web As String
            Set(ByVal value As String)
                lnkWeb.Text = value
            End Set
        End Property

        Public WriteOnly Property Email As String
            Set(ByVal value As String)
                lnkEmail.Text = value
            End Set
        End Property

        ''' <summary>Shows the framework's "by Landador" line.</summary>
        Public WriteOnly Property ByLandador As Boolean
            Set(ByVal value As Boolean)
                lblBy.Visible = value
            End Set
        End Property

    End Class

    ''' <summary>A borderless window in the middle of the screen showing the splash image.</summary>
    Public Class frmSplash
        Inherits Form

        Public Sub New(ByVal image As Image, ByVal size As Size)
            FormBorderStyle = FormBorderStyle.None
            StartPosition = FormStartPosition.CenterScreen
            ShowInTaskbar = False
            ClientSize = size
            BackgroundImage = image
            BackgroundImageLayout = ImageLayout.Stretch
        End Sub

    End Class

End Namespace
