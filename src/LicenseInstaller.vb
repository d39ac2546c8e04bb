' Runs the license activation step of a setup. Install shows the frmActivate dialog; when it
' returns OK outside demo mode, Install either rethrows the error the dialog captured or records
' the installed license file's path in the installer's saved state. Uninstall and Rollback read
' that path back and delete the file, ignoring any failure.
Imports System.ComponentModel
Imports System.Configuration.Install

<RunInstaller(True)> Public Class LicenseInstaller
    Inherits System.Configuration.Install.Installer

    'Installer overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
    End Sub

    Public Overrides Sub Install(ByVal stateSaver As IDictionary)

        MyBase.Install(stateSaver)

        Using frmMain As New frmActivate()
            With frmMain

                ' A cancelled dialog or a demo choice stores no path, so the later delete finds no
                ' entry.
                If .ShowDialog() = Windows.Forms.DialogResult.OK AndAlso Not .demoVersion Then

                    If .InstallException IsNot Nothing Then
                        Throw .InstallException
                    End If

                    ' This key must match the one that Uninstall and Rollback read.
                    stateSaver.Add("InstalledLicenseFile", .InstalledLicenseFile)
                End If

            End With
        End Using

    End Sub


    Public Overrides Sub Uninstall(ByVal savedState As IDictionary)
        MyBase.Uninstall(savedState)
        Try
            ' An absent entry or a failed delete raises an exception that the empty Catch
            ' swallows, so uninstall still completes.
            Dim fileToDelete As String = savedState.Item("InstalledLicenseFile").ToString()
            System.IO.File.Delete(fileToDelete)
        Catch

        End Try
    End Sub

    Public Overrides Sub Rollback(ByVal savedState As IDictionary)

        MyBase.Rollback(savedState)
        Try
            ' Same lookup and silent delete as Uninstall, so a failed setup does not leave the
            ' license file behind.
            Dim fileToDelete As String = savedState.Item("InstalledLicenseFile").ToString()
            System.IO.File.Delete(fileToDelete)
        Catch

        End Try
    End Sub

End Class
