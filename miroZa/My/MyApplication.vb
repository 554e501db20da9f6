' Loads two interop assemblies from resources embedded in the running program when the runtime
' cannot find them on disk. Startup registers the resolve handler, and the handler maps the
' requested name to a resource name. It reads that resource into a byte array, loads it, and
' caches the result in LoadedAssemblies by resource name.
Imports System
Imports System.Windows
Namespace My
Partial Friend Class MyApplication
     
    ' Each interop assembly is loaded once; later requests for it get the same copy.
    Private ReadOnly LoadedAssemblies As New Dictionary(Of String, System.Reflection.Assembly)

    Private Sub MyApplication_Startup(sender As Object, _
        e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) _
    Handles Me.Startup
        Try
            ' The runtime calls this handler each time it fails to find an assembly by its name.
            AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf CurrentDomain_AssemblyResolve
        Catch ex As Exception
            MsgBox("Fail finding system resources. Please notify your systema manager.")
        End Try
    End Sub

    Private Function CurrentDomain_AssemblyResolve(sender As Object, e As System.ResolveEventArgs) As System.Reflection.Assembly
        Try

            Dim resbuf() As Byte
            Dim resStm As IO.Stream
            Dim intIndex As Integer = 0
            Dim intMode As Integer = 0
            Dim myResource$ = ""

            ' The AxInterop name must be tested first, because "interop.vaxsipuseragentocxlib"
            ' also appears inside "axinterop.vaxsipuseragentocxlib" and would otherwise match mode
            ' 2.
            intIndex = InStr(e.Name.ToLower().Trim(), "axinterop.vaxsipuseragentocxlib", CompareMethod.Text)
            If intIndex > 0 Then
                intMode = 1
            Else
                intIndex = InStr(e.Name.ToLower().Trim(), "interop.vaxsipuseragentocxlib", CompareMethod.Text)
                If intIndex > 0 Then
                    intMode = 2
                End If
            End If

            Select Case intMode
                Case 1
                    myResource = "miroZa.AxInterop.VAXSIPUSERAGENTOCXLib.dll"
                Case 2
                    myResource = "miroZa.Interop.VAXSIPUSERAGENTOCXLib.dll"
                Case Else
                    myResource = ""
                    ' Any other name returns Nothing at once, so no message is shown for
                    ' assemblies this handler does not serve.
                    Return Nothing
            End Select

            If LoadedAssemblies.ContainsKey(myResource) Then Return LoadedAssemblies(myResource)
            ' If the resource is absent, the stream is Nothing, so reading Length throws; the
            ' outer Catch then shows the message and the function returns Nothing.
            resStm = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(myResource)
            Try
                ReDim resbuf(CInt(resStm.Length))
                resStm.Read(resbuf, 0, CInt(resStm.Length))
                LoadedAssemblies(myResource) = System.Reflection.Assembly.Load(resbuf)
                Return LoadedAssemblies(myResource)
            Finally
                If resStm IsNot Nothing Then resStm.Dispose()
            End Try
        Catch ex As Exception
            MsgBox("System resource not found. Resource name: " + e.Name.ToLower().Trim() + ". Please notify your systema manager.")
        End Try
        Return Nothing
    End Function

End Class
     

  
End Namespace
