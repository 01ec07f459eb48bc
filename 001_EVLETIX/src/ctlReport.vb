''' <summary>
''' A user control that edits the report settings of a project's data recorder. DR2Ctl must be
''' called first: it binds the recorder, fills the printer list and loads the stored values into the
''' controls. After that, each edit handler calls ctl2DR, which writes every control back to the
''' recorder and raises TextChanged. The logo comes from a file dialog and is rejected if it exceeds
''' the size limits.
''' </summary>
Public Class ctlReport

    Private mPrj As Project
    Private mDR As EVLETIX.DataRec.DataRecorder
    ''' <summary>
    ''' Stays False until DR2Ctl has filled the controls, so change events fired while loading do
    ''' not write half-loaded values back to the recorder.
    ''' </summary>
    Private mInitOK As Boolean = False

    Private mEP As New ErrorProvider(Me)

    'dimensioni massime logo nella colonna in alto a sinistra dei report in PDF
    Friend Const MAX_IMAGE_WIDTH As Integer = 200
    Friend Const MAX_IMAGE_HEIGHT As Integer = 200

    Private Sub ctl_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim bl = bp.Style.Blend
        bl.Style = Landador.Controlli.BlendStyle.Vertical
        bl.StartColor = GradientColor2
        bl.FinishColor = GradientColor1
    End Sub

    ''' <summary>
    ''' Adds each installed printer name to the combo before DR2Ctl sets the saved printer name as
    ''' its text.
    ''' </summary>
    Private Sub init()
        'stampanti installate
        For Each x As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
            Me.cmbStampante.Items.Add(x)
        Next
    End Sub

    Public Sub DR2Ctl(ByVal prj As Project)

        mPrj = prj
        mDR = prj.DR

        init()

        With mDR
            Me.cmbStampante.Text = .PrinterName
            Me.chkAllarmi.Checked = .IsReportAlarm
            Me.chkGrafico.Checked = .IsReportGraph
            Me.chkTabella.Checked = .IsReportTable
            Me.chkAutomaticReport.Checked = .IsAutomaticReport
            Me.txtNomeAzienda.Text = .CompanyName
            Me.pbLogo.Image = .CompanyLogo

            mInitOK = True
        End With
    End Sub

    ''' <summary>
    ''' Copies all controls back into the recorder, not only the one that changed, then raises
    ''' TextChanged so a container can react to the edit.
    ''' </summary>
    Private Sub ctl2DR(ByVal e As EventArgs)
        If Not mInitOK Then Exit Sub

        With mDR
            .PrinterName = Me.cmbStampante.Text
            .IsReportAlarm = Me.chkAllarmi.Checked
            .IsReportGraph = Me.chkGrafico.Checked
            .IsReportTable = Me.chkTabella.Checked
            .IsAutomaticReport = Me.chkAutomaticReport.Checked
            .CompanyName = Me.txtNomeAzienda.Text
            .CompanyLogo = CType(Me.pbLogo.Image, Bitmap)
        End With

        Me.OnTextChanged(e)

    End Sub



    Private Sub btnChiudi_Click(sender As Object, e As EventArgs) Handles btnChiudi.Click
        Me.Dispose()
    End Sub

    Private Sub modificato(sender As Object, e As EventArgs) Handles chkAllarmi.CheckedChanged, chkGrafico.CheckedChanged, _
            chkTabella.CheckedChanged, txtNomeAzienda.TextChanged, cmbStampante.SelectedIndexChanged, chkAutomaticReport.CheckedChanged

        ' Only RegExTextBox2 senders get error feedback; an invalid value is still written to the
        ' recorder by ctl2DR below.
        If TypeOf sender Is Landador.Controlli.RegExTextBox2 Then
            Dim rtb As Landador.Controlli.RegExTextBox2 = CType(sender, Landador.Controlli.RegExTextBox2)
            If rtb.IsValid = True Then
                mEP.SetError(rtb, String.Empty)
            Else
                mEP.SetError(rtb, rtb.GetErrorMessage)
            End If
        End If

        ctl2DR(e)
    End Sub

    Private Sub btnRemoveImg_Click(sender As Object, e As EventArgs) Handles btnRemoveImg.Click
        Me.pbLogo.Image = Nothing
        ctl2DR(e)
    End Sub

    Private Sub btnLogo_Click(sender As Object, e As EventArgs) Handles btnLogo.Click
        Dim dr As DialogResult = ofd.ShowDialog
        If dr = Windows.Forms.DialogResult.OK Then
            ' Any failure to open the file as a bitmap is swallowed, leaving the current logo
            ' unchanged.
            Try
                Dim bmp As New Bitmap(ofd.FileName)
                If bmp.Width > MAX_IMAGE_WIDTH OrElse bmp.Height > MAX_IMAGE_HEIGHT Then
                    MsgBox(Risorse.Testi.ctlReportImageTooBig, MsgBoxStyle.Information)
                    bmp.Dispose()
                Else
                    Me.pbLogo.Image = bmp
                    ctl2DR(e)
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' The element checkboxes are enabled only while automatic reporting is on; this handler runs
    ''' alongside modificato for the same event.
    ''' </summary>
    Private Sub chkAutomaticReport_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutomaticReport.CheckedChanged
        Me.gbElementi.Enabled = chkAutomaticReport.Checked
    End Sub

End Class
