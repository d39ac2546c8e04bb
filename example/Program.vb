''' <summary>
''' An install host for LicenseInstaller and no more: it installs and saves the install state
''' beside the library, rolls back when the install fails, and with /u uninstalls from that state.
''' </summary>
Module Program

    Function Main(ByVal args() As String) As Integer
        Dim installer As New LicenseInstaller()
        Dim stateFile As String = IO.Path.ChangeExtension(GetType(LicenseInstaller).Assembly.Location, "InstallState")
        Dim formatter As New BinaryFormatter()

        If args.Length > 0 AndAlso args(0) = "/u" Then
            Using stream As IO.Stream = IO.File.OpenRead(stateFile)
                installer.Uninstall(CType(formatter.Deserialize(stream), IDictionary))
            End Using
            Return 0
        End If

        Dim state As New Hashtable
        Try
            installer.Install(state)
            installer.Commit(state)
        Catch ex As Exception
            installer.Rollback(state)
            Console.WriteLine(ex.Message)
            Return 1
        End Try
        Using stream As IO.Stream = IO.File.Create(stateFile)
            formatter.Serialize(stream, state)
        End Using
        Return 0
    End Function

End Module
