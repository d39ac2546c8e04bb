' Stand-in for Desaware's MachineLicense20 licence client, which no registry serves: only the
' members frmActivate calls. Its licence server always refuses: no code is accepted, no licence is
' reported valid and no licence key is written.
Namespace Desaware.MachineLicense20

    ''' <summary>What installing a licence answered. Server errors are codes from 100 up.</summary>
    Public Enum InstallErrorResults
        Success = 0
        SuccessAuthorized = 1
        BadKey = 2
        NoServer = 3
        ResourceMissing = 4
    End Enum

    Public Class ClientLicense
        Inherits Component

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Property ApplicationName As String
        Public Property PublicKey As String
        Public Property LicenseServers As String
        Public Property ResourceName As String
        Public Property CustomData As StringDictionary

        ''' <summary>The licence file of the current ResourceName, in the user's local application data folder.</summary>
        Public ReadOnly Property LicenseFilePath As String
            Get
                Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), ResourceName & ".lic")
            End Get
        End Property

        ''' <summary>
        ''' Loads the custom data stored in an existing licence file (key=value lines). No licence
        ''' server is asked, whatever online says, and no licence is reported valid.
        ''' </summary>
        Public Function VerifyLicense(online As Boolean) As Boolean
            If File.Exists(LicenseFilePath) Then
                CustomData = New StringDictionary
                For Each line As String In File.ReadAllLines(LicenseFilePath)
                    Dim parts() As String = line.Split({"="c}, 2)
                    If parts.Length = 2 Then CustomData(parts(0)) = parts(1)
                Next
            End If
            Return False
        End Function

        ''' <summary>The stand-in licence server refuses every install code; nothing is written.</summary>
        Public Function InstallLicense(installCode As String) As InstallErrorResults
            Return InstallErrorResults.BadKey
        End Function

        Public Function GetResultDescription(result As InstallErrorResults) As String
            Select Case result
                Case InstallErrorResults.Success
                    Return "The licence was installed."
                Case InstallErrorResults.SuccessAuthorized
                    Return "The licence was installed and authorized."
                Case InstallErrorResults.BadKey
                    Return "The serial number is not valid."
                Case InstallErrorResults.NoServer
                    Return "No licence server could be reached."
                Case InstallErrorResults.ResourceMissing
                    Return "The licence resource is missing."
                Case Else
                    Return CInt(result).ToString()
            End Select
        End Function
    End Class

    ''' <summary>
    ''' The serial entry: its first child is the TextBox where the code is typed, upper-cased. It has
    ''' no paste of its own: the dialog types a pasted serial in itself.
    ''' </summary>
    Public Class CodeEntryControl
        Inherits UserControl

        Private ReadOnly entry As New TextBox With {.Dock = DockStyle.Fill, .CharacterCasing = CharacterCasing.Upper, .ShortcutsEnabled = False}

        Public Sub New()
            Controls.Add(entry)
        End Sub

        Public Property License As ClientLicense

        Public ReadOnly Property InstallCode As String
            Get
                Return entry.Text
            End Get
        End Property

        Public Sub ClearText()
            entry.Clear()
        End Sub
    End Class

End Namespace
