' Runs a licence-activation dialog. The user either picks a trial or enters a name, company, email
' and install code, and the form then installs a licence through the cleLicense component. On
' load, the details are prefilled from any stored licence, and validateDetails keeps the button
' enabled only when the chosen mode has what it needs. runActivation tries one resource name,
' falls back to a second, and repeats while the server is unreachable, recording any failure in
' cIEnException. Ctrl+V in the code control's text boxes pastes the clipboard on a separate thread
' by posting its characters one at a time.
Imports System.Configuration.Install
Imports Desaware.MachineLicense20

Public Class frmActivate
    ''' <summary>
    ''' Windows message that delivers one typed character to a window; used to feed pasted
    ''' characters into the code control.
    ''' </summary>
    Private Const WM_CHAR As Long = &H102
    ''' <summary>
    ''' Holds the failure reason that callers read through InstallException; it is reset at the
    ''' start of each activation run and set on failure or cancel.
    ''' </summary>
    Private cIEnException As InstallException
    Private cBlnActivated As Boolean
    Private cBlnDemoVersion As Boolean

    Sub New()
        InitializeComponent()
        ' Must come after InitializeComponent, because the code control's child text boxes exist
        ' only once the designer code has run.
        addControlVPastingToKeyControl(False)
    End Sub

    Public ReadOnly Property demoVersion() As Boolean
        Get
            Return cBlnDemoVersion
        End Get
    End Property

    Public ReadOnly Property InstalledLicenseFile() As String
        Get
            Return cleLicense.LicenseFilePath
        End Get
    End Property

    Public ReadOnly Property InstallException() As InstallException
        Get
            Return cIEnException
        End Get
    End Property

    Private Sub frmActivate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lstFields As Specialized.StringDictionary
        Dim lstKey As String

        cecSerialNo.License = cleLicense

        ' Loads any existing licence so its stored Name, Company and Email can prefill the fields;
        ' other keys are ignored. A StringDictionary holds its keys lower-cased.
        cleLicense.VerifyLicense(False)
        lstFields = cleLicense.CustomData

        If Not lstFields Is Nothing Then
            For Each lstKey In lstFields.Keys
                Select Case lstKey
                    Case "name"
                        txtName.Text = lstFields("Name")
                    Case "company"
                        txtCompany.Text = lstFields("Company")
                    Case "email"
                        txtEmail.Text = lstFields("Email")
                End Select
            Next
        End If

        rbnDemo.Focus()
        ' Sets the initial button state; trial mode enables the button at once.
        validateDetails()

    End Sub

    Private Sub addControlVPastingToKeyControl(ByVal iRemove As Boolean)
        Dim i As Integer = 0
        Dim ctlControl As Control

        ' Only TextBox children get the handler, so Ctrl+V is caught in whichever box has focus;
        ' passing True detaches the same handler.
        For i = 0 To cecSerialNo.Controls.Count - 1

            ctlControl = cecSerialNo.Controls.Item(i)
            If TypeOf (ctlControl) Is TextBox Then
                If iRemove Then
                    RemoveHandler ctlControl.KeyDown, AddressOf cecSerialNo_FirstChild_KeyDown
                Else
                    AddHandler ctlControl.KeyDown, AddressOf cecSerialNo_FirstChild_KeyDown
                End If
            End If

        Next i
    End Sub

    Private Sub sendKeysStringToControl(ByVal iControl As Control, ByVal iString As String, ByVal iSendToFirstChild As Boolean)
        Dim i As Integer
        Dim lngKeyCode As Integer
        Dim lstrCapital As String

        ' Characters are upper-cased, so a pasted "ab12" arrives as "AB12".
        lstrCapital = iString.ToUpper
        For i = 0 To lstrCapital.Length - 1
            iControl.Focus()
            lngKeyCode = Asc(lstrCapital(i))
            If iSendToFirstChild Then
                SafeNativeMethods.PostMessage(iControl.Controls.Item(0).Handle, WM_CHAR, lngKeyCode, 0)
            Else
                SafeNativeMethods.PostMessage(iControl.Handle, WM_CHAR, lngKeyCode, 0)
            End If
            ' Processes the posted message before the next character is posted.
            Application.DoEvents()
        Next i

    End Sub


    Public Function validateEmail(ByVal iEmail As String) As Boolean
        ' Check the address against the pattern
        If System.Text.RegularExpressions.Regex.IsMatch(iEmail, "^([a-zA-Z0-9_\-\.]+)@((\[[0-9]{1,3}" & "\.[0-9]{1,3}\.[0-9]{1,3}\.)|(([a-zA-Z0-9\-]+" & "\.)+))([a-zA-Z]{2,4}|[0-9]{1,3})(\]?)$") Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Trial mode always enables the button. Activate mode enables it only when name, company and
    ''' email are filled and the email passes validateEmail; each empty branch falls through to the
    ''' disabling line.
    ''' </summary>
    Private Sub validateDetails()
        If rbnDemo.Checked Then
            butActivate.Enabled = True
            Exit Sub
        ElseIf String.IsNullOrEmpty(txtName.Text) Then

        ElseIf String.IsNullOrEmpty(txtCompany.Text) Then

        ElseIf String.IsNullOrEmpty(txtEmail.Text) Then

        ElseIf Not validateEmail(txtEmail.Text) Then

        Else
            butActivate.Enabled = True
            Exit Sub
        End If
        butActivate.Enabled = False

    End Sub

    ''' <summary>
    ''' Returns True when the outcome is final, meaning activated or failed with a reason stored in
    ''' cIEnException. It returns False for a bad key and for unlisted codes below 100, which makes
    ''' runActivation try the second resource. cBlnActivated is cleared on every call, so only the
    ''' latest call's outcome counts.
    ''' </summary>
    Private Function handleResult(ByVal iResult As InstallErrorResults, ByRef iInvalidCode As Boolean) As Boolean
        cBlnActivated = False

        Select Case iResult
            Case InstallErrorResults.Success
                cBlnActivated = True
                handleResult = True

            Case InstallErrorResults.BadKey
                iInvalidCode = True
                butActivate.Enabled = True
                butCancel.Enabled = True

            Case InstallErrorResults.SuccessAuthorized
                cBlnActivated = True
                handleResult = True

            Case InstallErrorResults.ResourceMissing
                cIEnException = New InstallException(cleLicense.GetResultDescription(iResult))
                handleResult = True

            ' Cases are tested in order, so the named results above match before this catch-all
            ' for codes of 100 and above.
            Case Is >= 100
                cIEnException = New InstallException("Error occurred during installation: " & cleLicense.GetResultDescription(iResult))
                handleResult = True

            Case Else
                ' Re-enables the buttons so the user can correct the input and try again.
                butActivate.Enabled = True
                butCancel.Enabled = True
        End Select
    End Function

    Private Sub updateStatus(ByVal iCaption As String)
        bmrManagerStatusProgress.Caption = iCaption
        ' Repaints at once, since the UI thread stays busy inside the activation loop.
        bmrManagerStatusProgress.Refresh()
    End Sub

    ''' <summary>
    ''' An iMaxRetries of -1 retries without limit while the server is unreachable; a value of 2
    ''' allows attempts at retry counts 0, 1 and 2 and gives up when the count reaches 3.
    ''' </summary>
    Private Sub runActivation(ByVal iMaxRetries As Integer)
        Dim slLicenseData As Specialized.StringDictionary
        Dim lblnInvalidCode As Boolean
        Dim liActivateResult As InstallErrorResults
        Dim liRetries As Integer = 0

        If rbnDemo.Checked Then
            cBlnDemoVersion = True
            ' Choosing the trial closes the dialog with OK without installing anything; callers
            ' read demoVersion to tell this apart from a real activation.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Exit Sub
        End If

        butActivate.Enabled = False
        cIEnException = Nothing

        Do
            Application.DoEvents()

            If Not iMaxRetries.Equals(-1) And liRetries > iMaxRetries Then


                updateStatus("Activation failed.")
                MessageBox.Show("The Activation server could not be contacted, please try again later.", _
                                "Activation error", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Error)
                Exit Sub
            End If

            If liRetries > 0 Then
                updateStatus("Activation failed, retrying...")
            Else
                updateStatus("Activating...")
            End If

            ' A fresh dictionary on each attempt carries the entered details as the licence's
            ' custom data, which the load handler reads back on a later run.
            slLicenseData = New Specialized.StringDictionary

            With slLicenseData

                .Add("Name", txtName.Text)
                .Add("Company", txtCompany.Text)
                .Add("Email", txtEmail.Text)

            End With


            cleLicense.CustomData = slLicenseData

            cecSerialNo.License = cleLicense
            cBlnDemoVersion = False
            Me.Cursor = Cursors.WaitCursor
            cleLicense.ResourceName = "Evvevex_Pro"
            liActivateResult = cleLicense.InstallLicense(cecSerialNo.InstallCode)
            Me.Cursor = Cursors.Arrow

            'If the Pro licence could not be installed, try the Ultimate licence
            If Not handleResult(liActivateResult, lblnInvalidCode) Then
                Me.Cursor = Cursors.WaitCursor
                cleLicense.ResourceName = "Evvevex_Ultimate"
                liActivateResult = cleLicense.InstallLicense(cecSerialNo.InstallCode)
                Me.Cursor = Cursors.Arrow
                handleResult(liActivateResult, lblnInvalidCode)
            End If


            ' Only an unreachable server leads to another pass; any other result ends the loop.
            ' The result checked is the latest one, which is the second resource's whenever the
            ' first was not final.
            If liActivateResult <> InstallErrorResults.NoServer Then
                Exit Do
            End If

            liRetries += 1
        Loop

        ' Reflects the outcome of the last handleResult call in the loop.
        If cBlnActivated Then
            updateStatus("Activation success!")

            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            updateStatus("Activation failed!")
            If Not cIEnException Is Nothing Then
                MessageBox.Show(cIEnException.Message, "Activation error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        End If
    End Sub

    Private Sub beginPasteCliboardContentsAsKey()
        Dim lthTh As New Threading.Thread(AddressOf pasteClipboardContentsAsKey)
        ' Clipboard access needs a single-threaded apartment, so the thread is set to STA before
        ' it starts; as a background thread it does not keep the process alive.
        lthTh.SetApartmentState(Threading.ApartmentState.STA)
        lthTh.IsBackground = True
        lthTh.Start()
    End Sub

    Private Sub pasteClipboardContentsAsKey()
        Dim lstrCode As String

        Try
            ' If the clipboard holds no text, GetData returns Nothing and ToString throws; the
            ' empty Catch then leaves the code control untouched, since ClearText has not yet run.
            lstrCode = Clipboard.GetDataObject.GetData(GetType(String)).ToString
            ' Dashes are dropped, so "AB12-CD34" is sent as "AB12CD34".
            lstrCode = Replace(lstrCode, "-", String.Empty)
            cecSerialNo.ClearText()
            sendKeysStringToControl(cecSerialNo, lstrCode, True)
        Catch exClipboardError As Exception

        End Try

    End Sub

    Private Sub butActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butActivate.Click
        ' -1 requests unlimited retries while the server cannot be reached.
        runActivation(-1)
    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        ' Lets the caller tell a cancel apart from a success through InstallException.
        cIEnException = New InstallException("Installation cancelled by user.")
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ' In trial mode the button is always enabled, so text edits need no revalidation.
        If rbnActivate.Checked Then validateDetails()
    End Sub

    Private Sub txtCompany_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCompany.TextChanged
        If rbnActivate.Checked Then validateDetails()
    End Sub

    Private Sub txtEmail_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEmail.TextChanged
        If rbnActivate.Checked Then validateDetails()
    End Sub

    Private Sub rbnDemo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnDemo.CheckedChanged
        butActivate.Text = "Trial"
        validateDetails()
    End Sub

    Private Sub rbnActivate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnActivate.CheckedChanged
        butActivate.Text = "Activate"
        ' The detail fields can be edited only in activate mode.
        grpDetails.Enabled = rbnActivate.Checked
        validateDetails()
    End Sub

    ''' <summary>
    ''' Attached to the control itself through Handles and to each child text box by
    ''' addControlVPastingToKeyControl.
    ''' </summary>
    Private Sub cecSerialNo_FirstChild_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cecSerialNo.KeyDown
        If e.KeyCode = Keys.V And e.Control Then
            beginPasteCliboardContentsAsKey()
        End If
    End Sub
End Class
