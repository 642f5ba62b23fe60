Imports System.Reflection

' Print titles its message boxes with the product text from its first "(" on.
<Assembly: AssemblyProduct("TalmeLin (Report Library)")>
