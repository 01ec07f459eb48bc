' Wraps a row of navigation and dialog buttons in one control. Each button's Click is re-raised as
' a matching public event, so the host form handles navigation and OK/Cancel/Apply/Help through
' this control alone. The properties pass straight through to the inner label and buttons, and
' tooltips are set when the control loads.
Imports System.ComponentModel

Namespace Dratefen.Controlli
Public Class NavigationBar
    Public Event ButtonFirstClick As EventHandler
    Public Event ButtonPreviousClick As EventHandler
    Public Event ButtonNextClick As EventHandler
    Public Event ButtonLastClick As EventHandler
    Public Event ButtonHelpClick As EventHandler
    Public Event ButtonCancelClick As EventHandler
    Public Event ButtonApplyClick As EventHandler
    Public Event ButtonOkClick As EventHandler

    ''' <summary>
    ''' Handlers pass along the original sender, so subscribers receive the inner button as sender,
    ''' not this control.
    ''' </summary>
    Private Sub btnFirst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFirst.Click
        RaiseEvent ButtonFirstClick(sender, e)
    End Sub
    Private Sub btnPrev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        RaiseEvent ButtonPreviousClick(sender, e)
    End Sub
    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        RaiseEvent ButtonNextClick(sender, e)
    End Sub
    Private Sub btnLast_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLast.Click
        RaiseEvent ButtonLastClick(sender, e)
    End Sub
    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        RaiseEvent ButtonHelpClick(sender, e)
    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        RaiseEvent ButtonCancelClick(sender, e)
    End Sub
    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApply.Click
        RaiseEvent ButtonApplyClick(sender, e)
    End Sub
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        RaiseEvent ButtonOkClick(sender, e)
    End Sub

    ''' <summary>
    ''' Holds no state of its own; reads and writes the label text directly.
    ''' </summary>
    Public Property Position As String
        Get
            Return lblPosition.Text
        End Get
        Set(value As String)
            lblPosition.Text = value
        End Set
    End Property

    ''' <summary>
    ''' DefaultValue only tells the designer when to skip serializing; the starting visibility comes
    ''' from the button itself.
    ''' </summary>
    <DefaultValue(True)>
    Public Property HelpButtonVisible As Boolean
        Get
            Return btnHelp.Visible
        End Get
        Set(ByVal value As Boolean)
            btnHelp.Visible = value
        End Set
    End Property

    <DefaultValue(True)>
    Public Property NavigationBarVisible As Boolean
        Get
            ' The getter reads only btnFirst, which matches the group as long as the five items
            ' are changed together through this setter.
            Return btnFirst.Visible
        End Get
        Set(ByVal value As Boolean)
            btnFirst.Visible = value
            btnPrev.Visible = value
            btnNext.Visible = value
            btnLast.Visible = value
            lblPosition.Visible = value
            ' Height changes only in the designer: 54 when navigation is shown, 24 when hidden. At
            ' run time the laid-out height stays.
            If Me.DesignMode Then
                If value Then Me.Height = 54 Else Me.Height = 24
            End If
        End Set
    End Property

    Private Sub ctl_Load(sender As Object, e As EventArgs) Handles Me.Load
        initTooltip()
    End Sub

    Private Sub initTooltip()
        'Tt Button
        TT.SetToolTip(btnOK, Testi.TestiCommon.btnOK)
        TT.SetToolTip(btnCancel, Testi.TestiCommon.btnAnnulla)
        TT.SetToolTip(btnHelp, Testi.TestiCommon.btnHelp)
        TT.SetToolTip(btnApply, Testi.TestiCommon.btnApplica)
    End Sub

    Private Sub addToolTipText(c As Control, min As String, max As String)
        ' Appends a range to the existing tooltip, e.g. "Value" with min "1" and max "10" becomes
        ' "Value (1-10)". A second call appends another range.
        TT.SetToolTip(c, TT.GetToolTip(c) & " (" & min & "-" & max & ")")
    End Sub

End Class
End Namespace
