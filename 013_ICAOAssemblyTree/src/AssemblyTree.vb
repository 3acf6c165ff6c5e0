Option Strict On
Option Explicit On

Imports System.Runtime.InteropServices

''' <summary>
''' ClassInterfaceType.None exposes only IAssemblyTree to COM clients.
''' </summary>
<ClassInterface(ClassInterfaceType.None)> _
<Guid("9DAA2179-675F-4317-8FA6-32514F1140F0")> _
<ProgId("ICAOAssemblyTree.AssemblyTree")> _
Public Class AssemblyTree
	Implements IAssemblyTree

	Private m_form As UIForm

	Sub CreateTree(ByVal objApp As Object) Implements IAssemblyTree.CreateTree

        ICAOCommon.ICSystemUtils.SetUiCulture()

        m_objApp = objApp
        m_form = New UIForm()
        ' Modal; CreateTree returns only after the form closes.
        m_form.ShowDialog()

        'Release the application object so IC will close if no models are open.
        If Marshal.IsComObject(m_objApp) Then Marshal.ReleaseComObject(m_objApp)

    End Sub


End Class
