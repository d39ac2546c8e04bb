Partial Class frmActivate
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            addControlVPastingToKeyControl(True)
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents grpDetails As System.Windows.Forms.GroupBox
    Friend WithEvents lblSerialNo As System.Windows.Forms.Label
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents lblCompany As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents cecSerialNo As Desaware.MachineLicense20.CodeEntryControl
    Friend WithEvents cleLicense As Desaware.MachineLicense20.ClientLicense
    Friend WithEvents butActivate As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents butCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents bmrManager As DevExpress.XtraBars.BarManager
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents bmrManagerStatus As DevExpress.XtraBars.Bar
    Friend WithEvents bmrManagerStatusProgress As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents ttcTips As DevExpress.Utils.ToolTipController
    Friend WithEvents rbnDemo As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents rbnActivate As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtCompany As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmActivate))
        Me.cecSerialNo = New Desaware.MachineLicense20.CodeEntryControl
        Me.cleLicense = New Desaware.MachineLicense20.ClientLicense(Me.components)
        Me.lblSerialNo = New System.Windows.Forms.Label
        Me.grpDetails = New System.Windows.Forms.GroupBox
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.txtCompany = New System.Windows.Forms.TextBox
        Me.txtName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblEmail = New System.Windows.Forms.Label
        Me.lblCompany = New System.Windows.Forms.Label
        Me.lblName = New System.Windows.Forms.Label
        Me.ttcTips = New DevExpress.Utils.ToolTipController(Me.components)
        Me.butCancel = New DevExpress.XtraEditors.SimpleButton
        Me.butActivate = New DevExpress.XtraEditors.SimpleButton
        Me.bmrManager = New DevExpress.XtraBars.BarManager
        Me.bmrManagerStatus = New DevExpress.XtraBars.Bar
        Me.bmrManagerStatusProgress = New DevExpress.XtraBars.BarStaticItem
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl
        Me.rbnDemo = New DevExpress.XtraEditors.CheckEdit
        Me.rbnActivate = New DevExpress.XtraEditors.CheckEdit
        Me.grpDetails.SuspendLayout()
        CType(Me.bmrManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rbnDemo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rbnActivate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cecSerialNo
        '
        Me.cecSerialNo.BackColor = System.Drawing.SystemColors.Control
        Me.cecSerialNo.Font = New System.Drawing.Font("Courier New", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cecSerialNo.License = Nothing
        Me.cecSerialNo.Location = New System.Drawing.Point(88, 120)
        Me.cecSerialNo.Name = "cecSerialNo"
        Me.cecSerialNo.Size = New System.Drawing.Size(280, 20)
        Me.cecSerialNo.TabIndex = 5
        Me.ttcTips.SetToolTip(Me.cecSerialNo, "Eneter your serial number here.  Alternatively you could copy the serial number t" & _
                "o the clipboard and press the paste button below")
        Me.ttcTips.SetToolTipIconType(Me.cecSerialNo, DevExpress.Utils.ToolTipIconType.Information)
        '
        'cleLicense
        '
        Me.cleLicense.ApplicationName = Nothing
        Me.cleLicense.CustomData = Nothing
        Me.cleLicense.LicenseServers = Nothing
        Me.cleLicense.PublicKey = Nothing
        Me.cleLicense.ResourceName = "Evvevex_Pro"
        '
        'lblSerialNo
        '
        Me.lblSerialNo.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSerialNo.Location = New System.Drawing.Point(8, 120)
        Me.lblSerialNo.Name = "lblSerialNo"
        Me.lblSerialNo.Size = New System.Drawing.Size(72, 16)
        Me.lblSerialNo.TabIndex = 4
        Me.lblSerialNo.Text = "Serial no."
        Me.lblSerialNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grpDetails
        '
        Me.grpDetails.Controls.Add(Me.txtEmail)
        Me.grpDetails.Controls.Add(Me.txtCompany)
        Me.grpDetails.Controls.Add(Me.txtName)
        Me.grpDetails.Controls.Add(Me.Label1)
        Me.grpDetails.Controls.Add(Me.lblEmail)
        Me.grpDetails.Controls.Add(Me.lblCompany)
        Me.grpDetails.Controls.Add(Me.lblName)
        Me.grpDetails.Controls.Add(Me.lblSerialNo)
        Me.grpDetails.Controls.Add(Me.cecSerialNo)
        Me.grpDetails.Enabled = False
        Me.grpDetails.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpDetails.Location = New System.Drawing.Point(8, 72)
        Me.grpDetails.Name = "grpDetails"
        Me.grpDetails.Size = New System.Drawing.Size(384, 173)
        Me.grpDetails.TabIndex = 5
        Me.grpDetails.TabStop = False
        Me.grpDetails.Text = "Activation details"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(88, 91)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(280, 20)
        Me.txtEmail.TabIndex = 16
        '
        'txtCompany
        '
        Me.txtCompany.Location = New System.Drawing.Point(88, 59)
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(280, 20)
        Me.txtCompany.TabIndex = 15
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(88, 27)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(280, 20)
        Me.txtName.TabIndex = 14
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(88, 143)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(280, 18)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Your serial number can be copy and pasted here"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblEmail
        '
        Me.lblEmail.Location = New System.Drawing.Point(16, 88)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(64, 24)
        Me.lblEmail.TabIndex = 9
        Me.lblEmail.Text = "Email:"
        Me.lblEmail.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCompany
        '
        Me.lblCompany.Location = New System.Drawing.Point(16, 56)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(64, 24)
        Me.lblCompany.TabIndex = 6
        Me.lblCompany.Text = "Company:"
        Me.lblCompany.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblName
        '
        Me.lblName.Location = New System.Drawing.Point(16, 24)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(64, 24)
        Me.lblName.TabIndex = 5
        Me.lblName.Text = "Name:"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ttcTips
        '
        Me.ttcTips.Rounded = True
        Me.ttcTips.ShowBeak = True
        '
        'butCancel
        '
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.Location = New System.Drawing.Point(312, 251)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(80, 24)
        Me.butCancel.TabIndex = 8
        Me.butCancel.Text = "Cancel"
        '
        'butActivate
        '
        Me.butActivate.Location = New System.Drawing.Point(8, 251)
        Me.butActivate.Name = "butActivate"
        Me.butActivate.Size = New System.Drawing.Size(80, 24)
        Me.butActivate.TabIndex = 6
        Me.butActivate.Text = "Trial"
        Me.butActivate.ToolTip = "Attempt to activate Rhapzodé"
        Me.butActivate.ToolTipController = Me.ttcTips
        Me.butActivate.ToolTipIconType = DevExpress.Utils.ToolTipIconType.Information
        '
        'bmrManager
        '
        Me.bmrManager.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.bmrManagerStatus})
        Me.bmrManager.DockControls.Add(Me.barDockControlTop)
        Me.bmrManager.DockControls.Add(Me.barDockControlBottom)
        Me.bmrManager.DockControls.Add(Me.barDockControlLeft)
        Me.bmrManager.DockControls.Add(Me.barDockControlRight)
        Me.bmrManager.Form = Me
        Me.bmrManager.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.bmrManagerStatusProgress})
        Me.bmrManager.MaxItemId = 1
        Me.bmrManager.StatusBar = Me.bmrManagerStatus
        '
        'bmrManagerStatus
        '
        Me.bmrManagerStatus.BarName = "Status"
        Me.bmrManagerStatus.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.bmrManagerStatus.DockCol = 0
        Me.bmrManagerStatus.DockRow = 0
        Me.bmrManagerStatus.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.bmrManagerStatus.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.bmrManagerStatusProgress)})
        Me.bmrManagerStatus.OptionsBar.AllowQuickCustomization = False
        Me.bmrManagerStatus.OptionsBar.DrawDragBorder = False
        Me.bmrManagerStatus.OptionsBar.UseWholeRow = True
        Me.bmrManagerStatus.Text = "Status"
        '
        'bmrManagerStatusProgress
        '
        Me.bmrManagerStatusProgress.Hint = "Activation progress"
        Me.bmrManagerStatusProgress.Id = 0
        Me.bmrManagerStatusProgress.Name = "bmrManagerStatusProgress"
        Me.bmrManagerStatusProgress.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'rbnDemo
        '
        Me.rbnDemo.EditValue = True
        Me.rbnDemo.Location = New System.Drawing.Point(8, 8)
        Me.rbnDemo.Name = "rbnDemo"
        Me.rbnDemo.Properties.Caption = "I would like to try a trial version of Rhapzodé."
        Me.rbnDemo.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Radio
        Me.rbnDemo.Properties.RadioGroupIndex = 0
        Me.rbnDemo.Size = New System.Drawing.Size(384, 18)
        Me.rbnDemo.TabIndex = 9
        Me.rbnDemo.ToolTip = "Select this option if you would like to try the demo of Rhapzodé, press ""Activat" & _
            "e"" once selected"
        Me.rbnDemo.ToolTipController = Me.ttcTips
        Me.rbnDemo.ToolTipIconType = DevExpress.Utils.ToolTipIconType.Information
        '
        'rbnActivate
        '
        Me.rbnActivate.Location = New System.Drawing.Point(8, 40)
        Me.rbnActivate.Name = "rbnActivate"
        Me.rbnActivate.Properties.Caption = "I have recieved my serial number for Rhapzodé and would like to activate"
        Me.rbnActivate.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Radio
        Me.rbnActivate.Properties.RadioGroupIndex = 0
        Me.rbnActivate.Size = New System.Drawing.Size(384, 18)
        Me.rbnActivate.TabIndex = 10
        Me.rbnActivate.TabStop = False
        Me.rbnActivate.ToolTip = "Select this option if you have a serial number and would like to activate Rhapzod" & _
            "é"
        Me.rbnActivate.ToolTipController = Me.ttcTips
        Me.rbnActivate.ToolTipIconType = DevExpress.Utils.ToolTipIconType.Information
        '
        'frmActivate
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ControlBox = False
        Me.Controls.Add(Me.rbnActivate)
        Me.Controls.Add(Me.rbnDemo)
        Me.Controls.Add(Me.butActivate)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.grpDetails)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmActivate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Rhapzodé Activation"
        Me.ClientSize = New System.Drawing.Size(402, 302)
        Me.TopMost = True
        Me.grpDetails.ResumeLayout(False)
        Me.grpDetails.PerformLayout()
        CType(Me.bmrManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rbnDemo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rbnActivate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
