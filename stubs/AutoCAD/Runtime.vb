' Stand-in for AutoCAD's Autodesk.AutoCAD.Runtime namespace: the plug-in interface, the command
' attribute and the runtime class names. It is not AutoCAD.
Namespace Autodesk.AutoCAD.Runtime

    Public Interface IExtensionApplication
        Sub Initialize()
        Sub Terminate()
    End Interface

    ''' <summary>Marks a method that the host runs when its name is typed.</summary>
    <AttributeUsage(AttributeTargets.Method)> _
    Public Class CommandMethodAttribute
        Inherits Attribute
        Public ReadOnly GlobalName As String
        Public Sub New(ByVal GlobalName As String)
            Me.GlobalName = GlobalName
        End Sub
    End Class

    Public Class RXClass
        Public ReadOnly Name As String
        Friend Sub New(ByVal Name As String)
            Me.Name = Name
        End Sub
    End Class

End Namespace
