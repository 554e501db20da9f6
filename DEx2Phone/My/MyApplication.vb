' Loads two COM interop assemblies from resources embedded in the running executable instead of
' from disk. Startup registers a handler for the AppDomain's AssemblyResolve event. When the
' runtime cannot find an assembly, the handler matches the requested name to one of two resource
' names, reads that resource's bytes and loads them. It keeps the result in LoadedAssemblies so
' that later requests reuse it.
Imports System.Reflection

Namespace My
    Partial Class MyApplication

        ' Each interop assembly is loaded once; later requests for it get the same copy.
        Private ReadOnly LoadedAssemblies As New Dictionary(Of String, Assembly)

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            ' Add a handler for our AssemblyResolve event. 
            Try
                AddHandler AppDomain.CurrentDomain.AssemblyResolve, _
                      AddressOf CurrentDomain_AssemblyResolve
            Catch ex As Exception
                MsgBox("Fail finding system resources. Please notify your systema manager.")
            End Try
        End Sub

        Private Function CurrentDomain_AssemblyResolve( _
          ByVal sender As Object, _
          ByVal e As ResolveEventArgs) As Assembly
            Try
                ' Fires when an Assembly reference can’t be resolved. 
                ' AssemblyResolve gets fired when an Assembly reference 
                ' can’t be resolved. 
                Dim assemblyBytes As Byte()
                Dim assemblyStream As IO.Stream

                Dim FoundPos As Integer = 0
                Dim Indx As Integer = 0
                Dim AssemblyToLoad As String = ""

                ' The "axinterop" check must come first, because "interop.vaxsipuseragentocxlib"
                ' is a substring of it: a request for "AxInterop.VAXSIPUSERAGENTOCXLib,
                ' Version=..." would otherwise match the second test and get the wrong resource.
                FoundPos = InStr(e.Name.ToLower.Trim, "axinterop.vaxsipuseragentocxlib", CompareMethod.Text)
                If FoundPos > 0 Then
                    Indx = 1
                Else
                    FoundPos = InStr(e.Name.ToLower.Trim, "interop.vaxsipuseragentocxlib", CompareMethod.Text)
                    If FoundPos > 0 Then Indx = 2
                End If

                ' Indx stays 0 for any other assembly name, so the handler returns Nothing and the
                ' runtime's load fails as it normally would.
                Select Case Indx
                    Case 1
                        AssemblyToLoad = "DEx2Phone.AxInterop.VAXSIPUSERAGENTOCXLib.dll"
                    Case 2
                        AssemblyToLoad = "DEx2Phone.Interop.VAXSIPUSERAGENTOCXLib.dll"
                    Case Else
                        AssemblyToLoad = ""
                        Return Nothing
                End Select

                Dim myAssembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()

                ' Checking the cache before opening the stream means repeated resolves of one name
                ' return the same Assembly object.
                If LoadedAssemblies.ContainsKey(AssemblyToLoad) Then Return LoadedAssemblies(AssemblyToLoad)
                assemblyStream = myAssembly.GetManifestResourceStream(AssemblyToLoad)
                Try
                    ReDim assemblyBytes(CInt(assemblyStream.Length))
                    assemblyStream.Read(assemblyBytes, 0, CInt(assemblyStream.Length))


                    LoadedAssemblies(AssemblyToLoad) = Assembly.Load(assemblyBytes)
                    Return LoadedAssemblies(AssemblyToLoad)
                Finally
                    If assemblyStream IsNot Nothing Then assemblyStream.Dispose()
                End Try
            Catch ex As Exception
                ' Any failure, including a missing resource that leaves assemblyStream as Nothing,
                ' ends here and reports the assembly as not found.
                Return Nothing
            End Try
        End Function



    End Class


End Namespace
