' Defines the IDispatch COM interface whose single call passes in the host application object.
Option Strict On
Option Explicit On

Imports System.Runtime.InteropServices

<Guid("86087149-D98D-48F5-8FA9-AB78A2CB0CB6")> _
<InterfaceType(ComInterfaceType.InterfaceIsIDispatch)> _
Public Interface IAssemblyTree

	<DispId(1)> Sub CreateTree(ByVal objApp As Object)

End Interface
