' Stand-in for ComponentOne's C1.Win.C1List (addition for the channel editors): a combo bound to a
' DataView whose Table is given later (frmEditCanaleCalcolato's dwReali) shows and returns its
' DisplayMember/ValueMember once the list has those fields.
Imports System.ComponentModel

Namespace C1.Win.C1List

    Partial Public Class C1Combo
        Private mListaSeguita As IBindingList

        Protected Overrides Sub OnDataSourceChanged(e As EventArgs)
            MyBase.OnDataSourceChanged(e)
            If mListaSeguita IsNot Nothing Then RemoveHandler mListaSeguita.ListChanged, AddressOf listaCambiata
            mListaSeguita = TryCast(MyBase.DataSource, IBindingList)
            If mListaSeguita IsNot Nothing Then AddHandler mListaSeguita.ListChanged, AddressOf listaCambiata
        End Sub

        Private Sub listaCambiata(sender As Object, e As ListChangedEventArgs)
            If e.ListChangedType <> ListChangedType.Reset AndAlso e.ListChangedType <> ListChangedType.PropertyDescriptorChanged Then Exit Sub
            If (mDisplayMember.Length > 0 AndAlso MyBase.DisplayMember.Length = 0) OrElse
               (mValueMember.Length > 0 AndAlso MyBase.ValueMember.Length = 0) Then Rebind()
        End Sub
    End Class

End Namespace
