Imports System
Imports System.Reflection
Imports System.Runtime.InteropServices

' Le informazioni generali relative a un assembly sono controllate dal seguente 
' set di attributi. Modificare i valori di questi attributi per modificare le informazioni
' associate a un assembly.

' Verificare i valori degli attributi dell'assembly

<Assembly: AssemblyTitle("ObnoRen")>
<Assembly: AssemblyDescription("Common Resources")>
<Assembly: AssemblyCompany("ObnoRen Sas")>
<Assembly: AssemblyProduct("Common Library")>
<Assembly: AssemblyCopyright("Copyright © $year ObnoRen Sas")>
<Assembly: AssemblyTrademark("Windows(C) is ")>


' Se si imposta ComVisible su false, i tipi di questo assembly non saranno visibili 
' ai componenti COM. Se è necessario accedere a un tipo in questo
' assembly da COM, impostare su true l'attributo ComVisible per tale tipo.
<Assembly: ComVisible(False)>

' Il GUID che segue verrà utilizzato come ID della libreria dei tipi se questo progetto
' verrà esposto a COM
<Assembly: Guid("d138af43-97b8-44a8-bfa5-ca416aeefeea")>

' Le informazioni sulla versione di un assembly sono composte dai quattro valori seguenti:
'
'      Versione principale
'      Versione secondaria
'      Numero di build
'      Revisione
'

<Assembly: AssemblyVersion("1.39.0.0")> 
<Assembly: AssemblyFileVersion("1.39.0.0")>
