' Stand-in for AutoCAD's start: loads the plug-in DLLs named on the command line, starts their
' IExtensionApplication classes, shows the menu bar and toolbars, then runs the commands typed
' on standard input. It is not AutoCAD.
Imports System.IO
Imports System.Reflection
Imports System.Text
Imports Autodesk.AutoCAD.Interop
Imports Autodesk.AutoCAD.Runtime

Namespace Autodesk.AutoCAD

    Public Module Host

        <STAThread> _
        Public Sub Main(ByVal Args As String())
            Console.OutputEncoding = New UTF8Encoding(False)
            Console.InputEncoding = New UTF8Encoding(False)
            Dim plugins As New List(Of Assembly)
            Dim apps As New List(Of IExtensionApplication)
            For Each dllPath As String In Args
                Dim plugin As Assembly = Assembly.LoadFrom(Path.GetFullPath(dllPath))
                plugins.Add(plugin)
                For Each t As Type In plugin.GetTypes()
                    If t.IsClass AndAlso Not t.IsAbstract AndAlso GetType(IExtensionApplication).IsAssignableFrom(t) Then
                        Dim app As IExtensionApplication = CType(Activator.CreateInstance(t), IExtensionApplication)
                        app.Initialize()
                        apps.Add(app)
                    End If
                Next
            Next
            ShowMenus(CType(ApplicationServices.Application.AcadApplication, AcadApplication))

            Dim instances As New Dictionary(Of Type, Object)
            Do
                Console.Write("Command: ")
                Dim line As String = Console.ReadLine()
                If line Is Nothing Then Exit Do
                Dim name As String = line.Replace("^C", "").Replace(ChrW(3), "").Trim().TrimStart("_"c)
                If name = "" Then Continue Do
                Dim command As MethodInfo = FindCommand(plugins, name)
                If command Is Nothing Then
                    Console.WriteLine("Unknown command """ & name.ToUpperInvariant() & """.")
                    Continue Do
                End If
                ' One instance per declaring type is kept here for the whole session, whereas
                ' AutoCAD creates a separate instance of the command class for each document in
                ' which an instance command runs.
                If Not instances.ContainsKey(command.DeclaringType) Then instances(command.DeclaringType) = Activator.CreateInstance(command.DeclaringType)
                Try
                    command.Invoke(instances(command.DeclaringType), Nothing)
                Catch ex As TargetInvocationException
                    Console.WriteLine(ex.InnerException.Message)
                End Try
            Loop
            Console.WriteLine()
            For Each app As IExtensionApplication In apps
                app.Terminate()
            Next
        End Sub

        Private Function FindCommand(ByVal Plugins As List(Of Assembly), ByVal Name As String) As MethodInfo
            For Each plugin As Assembly In Plugins
                For Each t As Type In plugin.GetTypes()
                    For Each m As MethodInfo In t.GetMethods()
                        Dim attribute As CommandMethodAttribute = CType(System.Attribute.GetCustomAttribute(m, GetType(CommandMethodAttribute)), CommandMethodAttribute)
                        If attribute IsNot Nothing AndAlso String.Equals(attribute.GlobalName, Name, StringComparison.OrdinalIgnoreCase) Then Return m
                    Next
                Next
            Next
            Return Nothing
        End Function

        Private Function ShowMacro(ByVal Macro As String) As String
            Return Macro.Replace(ChrW(3), "^C").TrimEnd()
        End Function

        Private Sub ShowMenus(ByVal App As AcadApplication)
            Console.WriteLine("Menu bar:")
            For Each menu As AcadPopupMenu In App.MenuBar.Menus
                Console.WriteLine("  " & menu.Name)
                For Each item As AcadPopupMenuItem In menu.Items
                    Console.WriteLine("    " & item.Label & "  " & ShowMacro(item.Macro))
                Next
            Next
            Console.WriteLine("Toolbars:")
            For Each toolbar As AcadToolbar In App.MenuGroups.Item("acad").Toolbars.Toolbars
                Console.WriteLine("  " & toolbar.Name & "  " & toolbar.DockStatus.ToString() & If(toolbar.Visible, "", "  hidden"))
                For Each button As AcadToolbarItem In toolbar
                    Dim small As String = "", large As String = ""
                    button.GetBitmaps(small, large)
                    Console.WriteLine("    " & button.Name & "  " & ShowMacro(button.Macro) & "  " & small & "  " & large)
                Next
            Next
        End Sub

    End Module

End Namespace
