' Holds one named value for the OPC driver, with its description, a writability flag and a parent.
' Value and SetValue both store the new value and pass it on to UpdateTag or
' UpdateTagWithTimestamp, but only once Handle is above zero. ItemID joins the parent's ItemID and
' the name with a dot, and client writes go to the parent's WriteVarInternal.
Namespace Driver

Public Class VarInternal
    Implements IVariable

    Private mName As String
    Private mDescription As String
    Private mHandle As Int32                  'TagHandle server OPC
    Private mValue As Object
    Private mIsWritable As Boolean

    Private mSottoscritta As Boolean

    Protected mDynamic As Boolean

    Private mParent As IParentObject = Nothing
    Private mIsRoot As Boolean


#Region " Costruttore "

    Sub New(ByVal name As String, ByVal description As String, ByVal isWritable As Boolean, ByVal initialValue As Object, ByVal parent As IParentObject)
        ' Not a root, so ItemID is built from the parent's ItemID.
        Me.New(name, description, isWritable, initialValue, parent, False)
    End Sub

    Sub New(ByVal name As String, ByVal description As String, ByVal isWritable As Boolean, ByVal initialValue As Object, ByVal parent As IParentObject, ByVal isRoot As Boolean)
        mName = name
        mDescription = description
        mValue = initialValue
        mIsWritable = isWritable
        mParent = parent
        mIsRoot = isRoot
    End Sub

#End Region

#Region " Altre proprietà "

    ''' <summary>
    ''' Returns ItemID, which is empty when the parent chain has no ItemID.
    ''' </summary>
    Public Overloads Function ToString() As String
        Return ItemID
    End Function

#End Region

#Region " Interfaccia IVariable "

    Public ReadOnly Property Name() As String Implements IVariable.Name
        Get
            Return mName
        End Get
    End Property

    Public Property Description() As String Implements IVariable.Description
        Get
            Return mDescription
        End Get
        Set(ByVal value As String)
            mDescription = value
        End Set
    End Property

    ''' <summary>
    ''' Handle univoco (fornito dal Server OPC) con cui viene identificato ogni tag
    ''' </summary>
    ''' <remarks>
    ''' Identifica univocamente un tag. Esso viene restituito all'applicazione cliente allorché viene aggiunto il tag al server
    ''' </remarks>
    Friend Property Handle() As Int32 Implements IVariable.Handle
        Get
            Return mHandle
        End Get
        Set(ByVal Value As Int32)
            mHandle = Value
        End Set
    End Property

    Public Property Value() As Object Implements IVariable.Value
        Get
            Return mValue
        End Get
        Set(ByVal value As Object)
            mValue = value

            ' Handle stays 0 until one is assigned. Until then a new value is only stored and
            ' nothing is sent on; the first update goes out once Handle is 1 or more.
            If Handle > 0 Then
                UpdateTag(Me, Quality.Good)
            End If
        End Set
    End Property

    Public ReadOnly Property IsWritable() As Boolean Implements IVariable.IsWritable
        Get
            Return mIsWritable
        End Get
    End Property

    ''' <summary>
    ''' Unlike the Value setter, which always sends Quality.Good, this passes on the caller's
    ''' quality and timestamp.
    ''' </summary>
    Public Sub SetValue(ByVal Value As Object, ByVal quality As Quality, ByVal timestamp As Date) Implements IVariable.UpdateTag
        mValue = Value

        If Handle > 0 Then
            UpdateTagWithTimestamp(Me, quality, timestamp)
        End If
    End Sub

    Friend ReadOnly Property ItemID() As String Implements IVariable.ItemID
        Get
            ' A root "Plant" gives "Plant", and a child "Temp" under it gives "Plant.Temp". If the
            ' parent's ItemID is empty, the child's is empty too, so every descendant of an
            ' unnamed chain gets an empty ItemID.
            If mIsRoot Then
                Return mName
            End If

            If mParent Is Nothing OrElse String.IsNullOrEmpty(mParent.ItemID) Then
                Return String.Empty
            End If

            Return mParent.ItemID & "." & mName
        End Get
    End Property

    <Xml.Serialization.XmlIgnore()> _
    Public Property Subscribed() As Boolean Implements IVariable.Subscribed
        Get
            Return mSottoscritta
        End Get
        Set(ByVal value As Boolean)
            mSottoscritta = value
        End Set
    End Property

    <Xml.Serialization.XmlIgnore()> _
    Public Property Dynamic() As Boolean Implements IVariable.Dynamic
        Get
            ' Always reports False, and the setter discards the value it is given.
            Return False
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property

    Friend Function WriteValue(ByRef newValue As Object) As Boolean
        ' A variable without a parent refuses every write and returns False.
        If mParent Is Nothing Then
            Return False
        End If

        Return mParent.WriteVarInternal(Me, newValue)
    End Function

    ''' <summary>
    ''' newValue is passed ByRef, so any change the parent makes to it reaches the caller.
    ''' </summary>
    Private Function IVariable_WriteValue(ByRef newValue As Object) As Boolean Implements IVariable.WriteValue
        Return WriteValue(newValue)
    End Function

#End Region

End Class

End Namespace
