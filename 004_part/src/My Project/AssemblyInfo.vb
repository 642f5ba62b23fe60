Imports System.Reflection

' MainModule.ProductTitle keeps what follows the 9 characters from the first "(" of the product
' name: here " OMR Scanning Application".
<Assembly: AssemblyTitle("OMR Scanning Application")>
<Assembly: AssemblyProduct("App (Program) OMR Scanning Application")>
<Assembly: AssemblyVersion("1.0.0.0")>
<Assembly: Runtime.CompilerServices.InternalsVisibleTo("Tests")>
