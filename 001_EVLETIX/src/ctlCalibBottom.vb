' User control that reports a click on any of its five buttons as its own TextChanged event, and
' exposes its buttons as a list.
Imports System.Windows.Forms
Imports System.ComponentModel
Imports Marcom.Utils

Public Class ctlCalibBottom
    Private mButtons As List(Of Button)

    Public Sub New()
        InitializeComponent()
        mButtons = GetControlList(Of Button)(Me, btn0)
    End Sub

    Public ReadOnly Property Buttons As List(Of Button)
        Get
            Return mButtons
        End Get
    End Property

    ''' <summary>
    ''' The sender is not passed on, so listeners see this control as the sender, not the button
    ''' that was clicked.
    ''' </summary>
    Private Sub btn0_Click(sender As Object, e As EventArgs) Handles btn3.Click, btn2.Click, btn1.Click, btn0.Click, btn4.Click
        Me.OnTextChanged(e)
    End Sub
End Class
