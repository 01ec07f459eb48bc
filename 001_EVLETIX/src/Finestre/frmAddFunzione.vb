' Lets the user pick a function from buttons. A function button stores its caption as the function
' text, takes the category from the name of the button's container, and closes the dialog with OK.
' The caller should read Funzione and Tipo only after an OK result.
Namespace Finestre
Public Class frmAddFunzione
    Private mFunzione As String
    Private mTipo As TipoFunzione

    Friend Enum TipoFunzione
        aritmetica
        digitale
        analogica
    End Enum

    ''' <summary>
    ''' Funzione selezionata nel form
    ''' </summary>
    Friend ReadOnly Property Funzione() As String
        Get
            Funzione = mFunzione
        End Get
    End Property

    ''' <summary>
    ''' Tipo di funzione selezionata
    ''' </summary>
    Friend ReadOnly Property Tipo() As TipoFunzione
        Get
            Tipo = mTipo
        End Get
    End Property

    Private Sub btnAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnulla.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click, btnDiv.Click, btnMult.Click, btnSub.Click, btnSgn.Click, btnInt.Click, btnSqrt.Click, btnLog.Click, btnLn.Click, btnExp.Click, btnTan.Click, btnCos.Click, btnSin.Click, btnAND.Click, btnOR.Click, btnNOT.Click, btnXOR.Click, btnPow.Click
        mFunzione = CType(sender, Button).Text
        ' If the container's name matches no case, mTipo keeps its earlier value, which starts as
        ' aritmetica, the enum's zero.
        Select Case CType(sender, Button).Parent.Name
            Case "gbAritmetiche"
                mTipo = TipoFunzione.aritmetica
            Case "gbDigitali"
                mTipo = TipoFunzione.digitale
            Case "gbAnalogiche"
                mTipo = TipoFunzione.analogica
        End Select
        ' Setting DialogResult on a form shown with ShowDialog closes it and returns this value to
        ' the caller.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub frmLoad(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.Icon = Res.CommonRes.IconEVLETIX
    End Sub

    Private Sub btnTdS_Click(sender As Object, e As EventArgs) Handles btnTdS.Click
        mTipo = TipoFunzione.analogica
        ' The doubled quotes give the literal text TSat(, "") with empty argument slots.
        mFunzione = "TSat(, """")"
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
End Namespace
