' Models a multi-point calibration. Calibrazione reads a calibration row and creates one zeroed
' value per point. It also creates one ChannelCalib per linked channel, each holding the same
' number of empty Misura entries and a linear transformation created on demand. Tag records are
' kept in a FileTags settings file that can be restored from disk, and ComparaTag orders tags by
' name in either direction.
Imports EVLETIX.DataRec
Imports Landador.Utils
Imports Landador.Configurazione

Namespace Calib

    Public Class Misura
        Public Property ValoreRow As Double
        Public Property ValoreCalibrato As Double
        Public Property Errore As Double
    End Class

    ''' <summary>
    ''' All lists are built once in the constructor and returned by reference through the read-only
    ''' properties, so callers fill in the values by changing those lists directly.
    ''' </summary>
    Public Class Calibrazione

        Private mValoriCalibrazione As New List(Of Double)
        Private mChannelCalib As New List(Of ChannelCalib)
        Private mCalibRow As DataRecDS.CalibRow

        Public ReadOnly Property ValoriCalibrazione As List(Of Double)
            Get
                Return mValoriCalibrazione
            End Get
        End Property

        Public ReadOnly Property ChannelCalib As List(Of ChannelCalib)
            Get
                Return mChannelCalib
            End Get
        End Property

        Public ReadOnly Property CalibRow As DataRecDS.CalibRow
            Get
                Return mCalibRow
            End Get
        End Property

        Private mProgetto As Project

        ''' <summary>
        ''' Costruttore della Calibrazione
        ''' inizializza la lista delle Misure, create in modo identico
        ''' per tutti i canali
        ''' </summary>
        ''' <param name="progetto">Il progetto contenente i dati</param>
        ''' <param name="calibrazione">La calibrazione da applicare</param>
        Public Sub New(progetto As Project, calibrazione As DataRecDS.CalibRow)
            mProgetto = progetto
            mCalibRow = calibrazione

            '   prepara le liste di misure che saraanno assegnate ai canali

            For i = 0 To mCalibRow.Punti - 1
                mValoriCalibrazione.Add(0)
            Next

            '   scorro i canali
            For Each chRow In mCalibRow.GetChannelCalibRows
                ' The channel is looked up in the project by its numeric ID turned into a string
                ' key, so a match depends on the project's channel collection using that same
                ' string form.
                Dim c As Channel = mProgetto.Canali(chRow.ChannelsRow.IDChannel.ToString)

                ' Every channel gets the same point count, so index i in ValoriCalibrazione lines
                ' up with index i in each channel's Misure.
                Dim chCalib As New ChannelCalib(c, mCalibRow.Punti)
                mChannelCalib.Add(chCalib)

            Next

        End Sub

    End Class

    Public Class ChannelCalib
        Private mCanale As Channel

        Public ReadOnly Property Canale As Channel
            Get
                Return mCanale
            End Get
        End Property

        Public ReadOnly Property Misure As New List(Of Misura)
        Private mLT As LinearTransformation

        ''' <summary>
        ''' The getter never returns Nothing. If no transformation was set, or Nothing was assigned,
        ''' it creates one with arguments 0 and 1 and keeps it for later reads.
        ''' </summary>
        Public Property LT As LinearTransformation
            Get
                If mLT Is Nothing Then
                    mLT = New LinearTransformation(0, 1)
                End If
                Return mLT
            End Get
            Set(value As LinearTransformation)
                mLT = value
            End Set
        End Property


        ''' <summary>
        ''' Costruttore del ChannelCalib, inizializza le misure
        ''' </summary>
        ''' <param name="canale">Il canale relativo</param>
        ''' <param name="punti">Il numero di misure da creare</param>
        Public Sub New(canale As Channel, punti As Integer)
            mCanale = canale
            For i = 0 To punti - 1
                Me.Misure.Add(New Misura)
            Next
        End Sub


    End Class

    Public Class Tag
        Public Property Name As String
        Public Property M As Double
        Public Property Q As Double
        Public Property Data As Date

        Public Sub New()

        End Sub

        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    Public Class FileTags
        Inherits UserSettingsBase

        Public Sub New()
        End Sub

        Public Shared Function Restore(file As String) As FileTags
            Return UserSettingsBase.Restore(Of FileTags)(file)
        End Function

        Public Shared Function Restore() As FileTags
            Return UserSettingsBase.Restore(Of FileTags)()
        End Function


        Public Sub New(file As String)
            MyBase.New(file)
        End Sub

        ''' <summary>
        ''' Any error while reading an existing file is swallowed. A missing or unreadable file
        ''' gives a new empty FileTags tied to the same path, so a read failure never reaches the
        ''' caller.
        ''' </summary>
        Public Shared Function RestoreOrEmpty(file As String) As FileTags
            If IO.File.Exists(file) Then
                Try
                    Return UserSettingsBase.Restore(Of FileTags)(file)
                Catch ex As Exception
                End Try
            End If
            Return New FileTags(file)
        End Function

        Public ReadOnly Property Tags As New List(Of Tag)

        ''' <summary>
        ''' A linear scan returns the first tag whose name equals the argument, or Nothing when none
        ''' does. With duplicate names, the later tags are never returned.
        ''' </summary>
        Public Function GetTagFromName(name As String) As Tag
            For Each t In Tags
                If t.Name = name Then Return t
            Next
            Return Nothing
        End Function

    End Class

    Class ComparaTag
        Implements IComparer(Of Tag)

        Public Enum TipoComparazione
            Nome
        End Enum

        ''' <summary>
        ''' This is a shared instance, so calling OrdinaPer on it changes the ordering for every
        ''' caller that uses Default.
        ''' </summary>
        Public Shared ReadOnly [Default] As New ComparaTag

        Private mAscendente As Boolean = True
        Private mTipoOrdinamento As TipoComparazione = TipoComparazione.Nome


        Public Sub New()

        End Sub


        ''' <summary>
        ''' Choosing Nome always resets to ascending. For any other type, choosing the current type
        ''' again flips the direction, while switching to a new type keeps the current direction.
        ''' </summary>
        Public Sub OrdinaPer(tipoOrd As TipoComparazione)
            If tipoOrd = TipoComparazione.Nome Then
                mAscendente = True
                mTipoOrdinamento = tipoOrd
            Else
                If mTipoOrdinamento = tipoOrd Then
                    mAscendente = Not mAscendente
                Else
                    mTipoOrdinamento = tipoOrd
                End If
            End If
        End Sub

        Public Function Compare(first As Tag, second As Tag) As Integer Implements System.Collections.Generic.IComparer(Of Tag).Compare
            Dim ris As Integer
            Select Case mTipoOrdinamento
                Case TipoComparazione.Nome
                    ris = first.Name.CompareTo(second.Name)
            End Select
            ' Descending order negates the result. For example, comparing names A and B gives a
            ' negative value when ascending and a positive one when descending.
            If mAscendente Then
                Return ris
            Else
                Return -ris
            End If
        End Function
    End Class

End Namespace
