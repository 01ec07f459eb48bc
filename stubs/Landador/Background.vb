' Stand-in for the maker's framework: an operation run on a pool thread (Background.AsyncOperation).
Imports System.ComponentModel
Imports System.Threading

Namespace Landador.Background

    ''' <summary>
    ''' Start runs DoWork on a pool thread, then OnCompleted unless a cancel was requested or DoWork
    ''' threw. Target, when given, is where derived classes raise their events.
    ''' </summary>
    Public MustInherit Class AsyncOperation

        Private mCancelRequested As Boolean
        Private mCancelAcknowledged As Boolean

        Protected Sub New()
        End Sub

        Protected Sub New(ByVal target As ISynchronizeInvoke)
            Me.Target = target
        End Sub

        Public ReadOnly Property Target As ISynchronizeInvoke

        Public ReadOnly Property CancelRequested As Boolean
            Get
                Return mCancelRequested
            End Get
        End Property

        Protected MustOverride Sub DoWork()

        Protected Overridable Sub OnCompleted()
        End Sub

        Public Sub Start()
            mCancelRequested = False
            mCancelAcknowledged = False
            ThreadPool.QueueUserWorkItem(Sub(s)
                                             Try
                                                 DoWork()
                                             Catch ex As Exception
                                                 Return
                                             End Try
                                             If Not mCancelRequested Then OnCompleted()
                                         End Sub)
        End Sub

        Public Overridable Sub Cancel()
            mCancelRequested = True
        End Sub

        Protected Sub AcknowledgeCancel()
            mCancelAcknowledged = True
        End Sub

    End Class

End Namespace
