''' <summary>
''' Runs LicenseInstaller's Install, Uninstall and Rollback on a state Hashtable. Install blocks
''' while its dialog is open, so a timer started first finds the dialog and answers it. The tests
''' then check how the dialog closed and that the state stayed empty. Uninstall and Rollback get a
''' state naming a temporary file and must delete it.
''' </summary>
Public Class InstallerTests

    ''' <summary>Installs as the host does and answers the dialog that Install opens once it is up.</summary>
    Private Shared Function Install(state As Hashtable, answer As Action(Of frmActivate)) As frmActivate
        Dim dialog As frmActivate = Nothing
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick, Sub()
                                       ' The timer polls every 50 ms until the dialog is open, and
                                       ' stopping it first makes the answer run only once.
                                       dialog = Application.OpenForms.OfType(Of frmActivate).FirstOrDefault()
                                       If dialog IsNot Nothing Then
                                           timer.Stop()
                                           answer(dialog)
                                       End If
                                   End Sub
            timer.Start()
            ' Tick still fires during Install because the dialog's modal loop pumps messages.
            Call New LicenseInstaller().Install(state)
        End Using
        Return dialog
    End Function

    <Fact>
    Public Sub Install_AnsweredWithTrial_EndsAsDemoAndRecordsNothing()
        Dim state As New Hashtable
        Dim dialog = Install(state, Sub(d) d.butActivate.PerformClick())

        Assert.Equal("Trial", dialog.butActivate.Text)
        Assert.Equal(DialogResult.OK, dialog.DialogResult)
        Assert.True(dialog.demoVersion)
        Assert.Empty(state)
    End Sub

    <Fact>
    Public Sub Install_AnsweredWithCancel_HoldsTheCancellationAndRecordsNothing()
        Dim state As New Hashtable
        Dim dialog = Install(state, Sub(d) d.butCancel.PerformClick())

        Assert.Equal(DialogResult.Cancel, dialog.DialogResult)
        Assert.Equal("Installation cancelled by user.", dialog.InstallException.Message)
        Assert.Empty(state)
    End Sub

    <Theory>
    <InlineData("Uninstall")>
    <InlineData("Rollback")>
    Public Sub UninstallAndRollback_DeleteTheRecordedLicenceFile(method As String)
        Dim licenceFile As String = IO.Path.GetTempFileName()
        ' GetTempFileName creates the file, so its absence afterwards proves that it was deleted.
        Dim state As New Hashtable From {{"InstalledLicenseFile", licenceFile}}

        CallByName(New LicenseInstaller(), method, CallType.Method, state)

        Assert.False(IO.File.Exists(licenceFile))
    End Sub

    <Fact>
    Public Sub Uninstall_WithNoRecord_DoesNotThrow()
        ' A state without the licence-file key must not throw.
        Call New LicenseInstaller().Uninstall(New Hashtable)
    End Sub

End Class
