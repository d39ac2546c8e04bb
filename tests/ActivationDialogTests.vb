Imports System.Reflection

Public Class ActivationDialogTests

    ''' <summary>
    ''' Shows the dialog without blocking and pumps the message queue once, so its Load work is done
    ''' before a test reads or changes any control.
    ''' </summary>
    Private Shared Function OpenDialog() As frmActivate
        Dim dialog As New frmActivate()
        dialog.Show()
        Application.DoEvents()
        Return dialog
    End Function

    Private Shared Sub FillDetails(dialog As frmActivate, name As String, company As String, email As String)
        dialog.txtName.Text = name
        dialog.txtCompany.Text = company
        dialog.txtEmail.Text = email
    End Sub

    <Fact>
    Public Sub ChoosingAnOption_RenamesTheButtonAndTogglesTheDetails()
        Using dialog = OpenDialog()
            ' Clicking one option is expected to clear the other, as the buttons of one exclusive
            ' group do.
            dialog.rbnActivate.PerformClick()
            Assert.False(dialog.rbnDemo.Checked)
            Assert.Equal("Activate", dialog.butActivate.Text)
            Assert.True(dialog.grpDetails.Enabled)

            dialog.rbnDemo.PerformClick()
            Assert.False(dialog.rbnActivate.Checked)
            Assert.Equal("Trial", dialog.butActivate.Text)
            Assert.False(dialog.grpDetails.Enabled)
            ' The trial needs no details, so Activate stays enabled while the details group is
            ' disabled.
            Assert.True(dialog.butActivate.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Activate_IsEnabledOnlyWithAllDetailsAndAWellFormedEmail()
        Using dialog = OpenDialog()
            dialog.rbnActivate.PerformClick()
            Assert.False(dialog.butActivate.Enabled)

            FillDetails(dialog, "Ann", "Acme", "ann@acme.com")
            Assert.True(dialog.butActivate.Enabled)

            dialog.txtCompany.Text = ""
            Assert.False(dialog.butActivate.Enabled)

            ' "ann@acme" is refused even though every field is filled. The direct validateEmail
            ' calls pin down two more forms: an address with no @ is refused, and a bracketed
            ' address literal is accepted.
            FillDetails(dialog, "Ann", "Acme", "ann@acme")
            Assert.False(dialog.butActivate.Enabled)
            Assert.False(dialog.validateEmail("ann.acme.com"))
            Assert.True(dialog.validateEmail("ann@[10.0.0.1]"))
        End Using
    End Sub

    <Fact>
    Public Sub Activation_IsRefusedForBothEditionsAndLeavesTheDialogUsable()
        Using dialog = OpenDialog()
            dialog.rbnActivate.PerformClick()
            FillDetails(dialog, "Ann", "Acme", "ann@acme.com")
            ' The serial box is the entry control's first child, and setting its Text puts the
            ' serial in as if it had been typed.
            dialog.cecSerialNo.Controls(0).Text = "ABCD12"
            Dim otherForms As Integer = 0

            ' PerformClick blocks until activation ends. A modal message box would run its own
            ' message loop, in which this timer still ticks every 50 ms and closes the box, so the
            ' test neither hangs nor misses it.
            Using watch As New Timer With {.Interval = 50}
                ' A message box is a form of its own; count and close any that opens.
                AddHandler watch.Tick, Sub()
                                           For Each box In Application.OpenForms.Cast(Of Form).Where(Function(f) f IsNot dialog).ToList()
                                               otherForms += 1
                                               box.Close()
                                           Next
                                       End Sub
                watch.Start()
                dialog.butActivate.PerformClick()
            End Using

            ' No other form opened, so the refusal is shown only in the status bar.
            Assert.Equal(0, otherForms)
            Assert.Equal("Activation failed!", dialog.bmrManagerStatusProgress.Caption)
            ' After both editions are refused, the licence is left on the Ultimate resource and
            ' the typed serial is kept.
            Assert.Equal("Evvevex_Ultimate", dialog.cleLicense.ResourceName)
            Assert.Equal("ABCD12", dialog.cecSerialNo.InstallCode)
            ' The entered details reach the licence as CustomData under Name, Company and Email,
            ' compared element by element.
            Assert.Equal({"Ann", "Acme", "ann@acme.com"}, {"Name", "Company", "Email"}.Select(Function(k) dialog.cleLicense.CustomData(k)))
            Assert.True(dialog.butActivate.Enabled And dialog.butCancel.Enabled And dialog.Visible)
            Assert.False(dialog.demoVersion)
            ' A refused serial is not an install error, so no exception is held.
            Assert.Null(dialog.InstallException)
        End Using
    End Sub

    <Fact>
    Public Sub HandleResult_StoresResourceMissingAndServerErrorsAndReenablesTheButtonsOtherwise()
        Using dialog = OpenDialog()
            ' handleResult is private, so it is found by reflection and invoked with the result
            ' and False. Its Boolean answer says whether it stored an exception.
            Dim handle = Function(result As InstallErrorResults) CBool(GetType(frmActivate).GetMethod("handleResult", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(dialog, {result, False}))

            Assert.True(handle(InstallErrorResults.ResourceMissing))
            Assert.Equal(dialog.cleLicense.GetResultDescription(InstallErrorResults.ResourceMissing), dialog.InstallException.Message)

            ' 100 names no enum member; as a server error code it appears as a number in the
            ' message.
            Assert.True(handle(CType(100, InstallErrorResults)))
            Assert.Equal("Error occurred during installation: 100", dialog.InstallException.Message)

            ' Both buttons are disabled first, so the next assert proves that a NoServer result,
            ' which stores nothing, re-enables them.
            dialog.butActivate.Enabled = False
            dialog.butCancel.Enabled = False
            Assert.False(handle(InstallErrorResults.NoServer))
            Assert.True(dialog.butActivate.Enabled And dialog.butCancel.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Opening_PrefillsTheDetailsStoredInTheLicenceFile()
        ' A throwaway dialog gives the licence path. The file is written before OpenDialog, so the
        ' details are there when the dialog loads.
        Dim licenceFile As String = New frmActivate().InstalledLicenseFile
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(licenceFile))
        IO.File.WriteAllLines(licenceFile, {"Name=Ann", "Company=Acme", "Email=ann@acme.com", "Seats=5"})
        Try
            Using dialog = OpenDialog()
                Assert.Equal({"Ann", "Acme", "ann@acme.com"}, {dialog.txtName.Text, dialog.txtCompany.Text, dialog.txtEmail.Text})
            End Using
        Finally
            ' Deleting the file lets the other tests start with empty details, which their
            ' disabled-button checks rely on.
            IO.File.Delete(licenceFile)
        End Try
    End Sub

    <Fact>
    Public Sub CtrlV_InTheSerialEntry_TypesTheClipboardWithoutDashesUpperCased()
        Clipboard.SetText("ab-cd-12")
        Using dialog = OpenDialog()
            dialog.rbnActivate.PerformClick()
            Dim entry As Control = dialog.cecSerialNo.Controls(0)
            entry.Text = "OLD"
            ' OnKeyDown is protected, so reflection raises Ctrl+V on the box directly. "ab-cd-12"
            ' should lose its dashes and become "ABCD12", replacing "OLD".
            GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(entry, {New KeyEventArgs(Keys.Control Or Keys.V)})

            ' The typed text may arrive through queued messages, so the loop pumps them until the
            ' text shows or ten seconds pass.
            Dim deadline As Date = Now.AddSeconds(10)
            Do While entry.Text <> "ABCD12" AndAlso Now < deadline
                Application.DoEvents()
            Loop
            Assert.Equal("ABCD12", entry.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Hovering_ShowsTheDesignersTooltips()
        Using dialog = OpenDialog()
            ' The designer's tooltip captions are read back from the controller and asserted
            ' verbatim.
            Assert.Equal("Attempt to activate Rhapzodé", dialog.ttcTips.GetToolTip(dialog.butActivate))
            Assert.StartsWith("Select this option if you have a serial", dialog.ttcTips.GetToolTip(dialog.rbnActivate))
            Assert.StartsWith("Eneter your serial number", dialog.ttcTips.GetToolTip(dialog.cecSerialNo))
        End Using
    End Sub

End Class
