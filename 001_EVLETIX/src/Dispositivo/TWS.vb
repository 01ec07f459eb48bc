Imports System.Xml

''' <summary>
''' Configurazione del dispositivo: i moduli I/O Modbus con le loro variabili e i loro bit, letti
''' dal file TWS.cfg (XML) nella cartella del progetto. I selettori di variabile e l'aggiunta
''' multipla dei canali leggono da qui slave, indirizzo, tipo di registro, tipo di dato e scalatura.
''' </summary>
Public Class TWS
    ''' <summary>
    ''' Restore joins this name to the project folder; the file is only read in this class, never
    ''' written.
    ''' </summary>
    Public Const NomeFileConfigurazione As String = "TWS.cfg"

    Public Property TipoProgetto As Config.TipiProgetto
    Public Property Moduli As New List(Of EVLETIX.Moduli.Modulo)
    ''' <summary> Variabili del PLC (progetti M100_PLC). </summary>
    Public Property Variables As New Variabili.Variables
    Public Property IsRTU1 As Boolean
    Public Property ModuloRTU1 As EVLETIX.Moduli.Modulo
    Public Property IsTWS4_Family As Boolean

    ''' <summary>
    ''' Legge la configurazione del dispositivo della cartella indicata. Senza file restituisce un
    ''' dispositivo senza moduli.
    ''' </summary>
    Public Shared Function Restore(ByVal cartella As String) As TWS
        ' Returned unchanged when the file is missing: TipoProgetto keeps its enum default, Moduli
        ' and Variables are empty and IsRTU1 is False.
        Dim t As New TWS
        Dim file As String = IO.Path.Combine(cartella, NomeFileConfigurazione)
        If Not IO.File.Exists(file) Then Return t

        Dim doc As New XmlDocument
        ' XmlDocument.Load throws on a malformed file, and nothing here catches it, so the
        ' exception reaches the caller.
        doc.Load(file)
        Dim root As XmlElement = doc.DocumentElement
        If root.HasAttribute("TipoProgetto") Then
            ' Enum.Parse throws when the text is not a member name of Config.TipiProgetto.
            t.TipoProgetto = [Enum].Parse(GetType(Config.TipiProgetto), root.GetAttribute("TipoProgetto"))
        End If
        t.IsTWS4_Family = leggi(root, "TWS4", False)

        For Each xm As XmlElement In root.SelectNodes("Modulo")
            ' The index is the count before the add, so the first Modulo gets 0 and the next 1,
            ' matching each module's position in Moduli.
            t.Moduli.Add(leggiModulo(xm, t.Moduli.Count))
        Next
        Dim xp As XmlElement = root.SelectSingleNode("PLC")
        If xp IsNot Nothing Then
            ' Only the variables of the PLC element are kept; its address, type and bits are
            ' dropped. The indexes -1 here and -2 for RTU1 keep these modules apart from the
            ' positions used in Moduli.
            t.Variables = leggiModulo(xp, -1).Variables
        End If
        Dim xr As XmlElement = root.SelectSingleNode("RTU1")
        If xr IsNot Nothing Then
            t.IsRTU1 = True
            t.ModuloRTU1 = leggiModulo(xr, -2)
        End If
        Return t
    End Function

    Private Shared Function leggiModulo(ByVal xm As XmlElement, ByVal index As Integer) As EVLETIX.Moduli.Modulo
        Dim m As New EVLETIX.Moduli.Modulo
        m.Index = index
        ' Missing attributes fall back to slave address 1, blocks of 16 registers and no word
        ' swap.
        m.Indirizzo = leggi(xm, "Indirizzo", 1)
        m.NomeTipo = xm.GetAttribute("NomeTipo")
        m.BloccoMax = leggi(xm, "BloccoMax", 16)
        m.Inverted = leggi(xm, "Inverted", False)

        For Each xv As XmlElement In xm.SelectNodes("Variabile")
            Dim v As New Variabili.Variable
            v.Index = m.Variables.Count
            v.Nome = xv.GetAttribute("Nome")
            v.Descrizione = xv.GetAttribute("Descrizione")
            v.ID = xv.GetAttribute("ID")
            v.UdM = xv.GetAttribute("UdM")
            v.Enabled = leggi(xv, "Enabled", True)
            v.IsOPC = leggi(xv, "IsOPC", True)
            v.Scaled = leggi(xv, "Scaled", False)
            ' TipoDato and TipoRegistro are required: GetAttribute gives an empty string when they
            ' are absent, and Enum.Parse throws on it.
            v.TipoDato = [Enum].Parse(GetType(Variabili.TipiDato), xv.GetAttribute("TipoDato"))
            v.TipoRegistro = [Enum].Parse(GetType(Modbus.TipoVariabiliModbus), xv.GetAttribute("TipoRegistro"))
            ' The slave address is copied when the file is read, so later changes to m.Indirizzo
            ' do not reach the variable.
            v.IndirizzoModulo = m.Indirizzo
            v.NumRegistro = leggi(xv, "Registro", 0)
            ' Offset defaults to the register number: Registro="40" with no Offset gives
            ' NumRegistro 40 and Offset 40.
            v.Offset = leggi(xv, "Offset", v.NumRegistro)
            ' Scaling needs both limits; with only one of them HasScala stays False and
            ' GetScalatura reports esito False. Values are parsed with the invariant culture, so
            ' "0.5" needs a dot.
            If xv.HasAttribute("Min") AndAlso xv.HasAttribute("Max") Then
                v.HasScala = True
                v.ScalaMin = Double.Parse(xv.GetAttribute("Min"), Globalization.CultureInfo.InvariantCulture)
                v.ScalaMax = Double.Parse(xv.GetAttribute("Max"), Globalization.CultureInfo.InvariantCulture)
            End If
            m.Variables.Add(v)

            ' Bits sit under their variable in the file but are collected in the module's flat
            ' Bits list, each keeping a reference to its Variable for address and offset.
            For Each xb As XmlElement In xv.SelectNodes("Bit")
                Dim b As New Variabili.VariableBit
                b.Variabile = v
                b.Nome = xb.GetAttribute("Nome")
                b.Descrizione = xb.GetAttribute("Descrizione")
                b.ID = xb.GetAttribute("ID")
                b.Enabled = leggi(xb, "Enabled", True)
                b.IsOPC = leggi(xb, "IsOPC", True)
                b.Bit = leggi(xb, "Numero", 0)
                m.Bits.Add(b)
            Next
        Next
        Return m
    End Function

    Private Shared Function leggi(Of T)(ByVal x As XmlElement, ByVal nome As String, ByVal predefinito As T) As T
        If x.HasAttribute(nome) Then
            ' Converts with the invariant culture; for Boolean only "True" or "False" in any case
            ' are accepted, so "1" throws FormatException.
            Return CType(Convert.ChangeType(x.GetAttribute(nome), GetType(T), Globalization.CultureInfo.InvariantCulture), T)
        End If
        Return predefinito
    End Function
End Class
