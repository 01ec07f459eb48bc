' Parent contract exposing an ItemID and a Boolean-returning write of VarInternal values.
Namespace Driver
Public Interface IParentObject

    ReadOnly Property ItemID() As String

    Function WriteVarInternal(ByVal var As VarInternal, ByRef newVal As Object) As Boolean
End Interface
End Namespace
