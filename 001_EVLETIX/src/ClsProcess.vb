Option Strict On
Option Explicit On
Imports System.IO
Imports Landador.Configurazione

''' <summary>
''' Each running DR process records its point count in a shared temp INI file, keyed by process id.
''' </summary>
Public Class clsProcess
    Dim mFile As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\dr.tmp"
    Const lSez As String = "DrProcesses"
    Dim mUsedPoints As Integer = 0

    Public Sub New()
        Update(0)
    End Sub

    ''' <summary>
    ''' Restituisce il numero di punti in uso da DR, cioè da tutti i processi
    ''' successivo a un update
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ReadOnly Property UsedPoints As Integer
        Get
            Return mUsedPoints
        End Get
    End Property

    Public Sub Update(ByVal usedPoint As Integer)
        Dim dat As New Landador.Configurazione.INI
        Dim pp() As Process = Process.GetProcessesByName("DR")
        Dim chiavi() As String
        Dim x As Integer
        Dim dup As Boolean
        Dim ms As IO.FileStream = Nothing
        Dim numTents As Integer = 0
        Do
            Try
                ' Opening ReadWrite with FileShare.Write makes a second instance's open fail while
                ' one is working, so the file acts as a lock. Up to 10 retries wait 50 to 99 ms
                ' each; after that the method returns and UsedPoints is left unchanged.
                ms = File.Open(mFile, FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.Write)
            Catch ex As Exception
                numTents += 1
                If numTents > 10 Then
                    Return
                End If
                Dim rn As New Random
                System.Threading.Thread.Sleep(rn.Next(50, 100))
                Continue Do
            End Try
            Exit Do
        Loop

        Dim sr As New StreamReader(ms)
        'legge tutto quello che c'è nello stream e lo carica nell'INI
        dat.Contents = sr.ReadToEnd
        dat.Sezione = lSez
        'cancella i processi chiusi
        chiavi = dat.NomiChiavi(lSez)
        For x = 0 To chiavi.Length - 1
            'cerca se c'è questa chiave corrispondente a un processo attivo
            dup = False
            For y As Integer = 0 To pp.Length - 1
                If pp(y).Id.ToString = chiavi(x) Then
                    dup = True
                    Exit For
                End If
            Next
            If Not dup Then
                dat.CancellaChiave(lSez, chiavi(x))
            End If
        Next

        ' A negative value keeps the stored count for this process.
        If usedPoint >= 0 Then
            'scrivo il valore per questo processo
            dat.ScriviChiave(Process.GetCurrentProcess.Id.ToString, usedPoint)
        Else
            usedPoint = dat.LeggiChiave(Process.GetCurrentProcess.Id.ToString, 0)
        End If
        'ricavo i punti dei processi 
        Dim tot As Integer = 0
        For x = 0 To chiavi.Length - 1
            tot += dat.LeggiChiave(chiavi(x), 0)
        Next


        Try
            Dim data As Byte() = System.Text.Encoding.ASCII.GetBytes(dat.Contents)
            ms.Position = 0
            ms.Write(data, 0, data.Length)
            ' Truncating after the write drops any leftover tail when the new content is shorter.
            ' Write errors are ignored.
            ms.SetLength(data.Length)

        Catch ex As Exception

        Finally
            sr.Close()
            ms.Close()
        End Try

        ' Subtracting this process's own value leaves the points of the other instances. With
        ' stored entries of 20 (own) and 30, the result is 50 − 20 = 30.
        mUsedPoints = tot - usedPoint


    End Sub
    ''' <summary>
    ''' rielabora solo i processi attivi
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Update()
        ' -1 recomputes the total without changing this process's entry.
        Update(-1)
    End Sub

End Class
