''' <summary>
''' Loads the Costanti dataset lazily on the first read of Tabelle and caches it in mTabelle.
''' readFiles reads the embedded CostantiEN.xml only when the UI culture name is exactly "en" (so
''' "en-US" gets CostantiIT.xml), then closes the stream.
''' </summary>
Friend Module Config
    Private mTabelle As Costanti
    Public ReadOnly Property Tabelle() As Costanti
        Get
            If mTabelle Is Nothing Then readFiles()
            Return mTabelle
        End Get
    End Property

    Private Sub readFiles()
        Dim SourceXML As System.IO.Stream
        If System.Threading.Thread.CurrentThread.CurrentUICulture.Name = "en" Then
            SourceXML = Funzioni.GetResourceStream("CostantiEN.xml")
        Else
            SourceXML = Funzioni.GetResourceStream("CostantiIT.xml")
        End If

        mTabelle = New Costanti
        mTabelle.ReadXml(SourceXML)
        SourceXML.Close()
    End Sub
End Module
