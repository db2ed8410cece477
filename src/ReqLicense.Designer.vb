Partial Public Class ReqLicense
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Protected Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents btnReqLicense As System.Windows.Forms.Button
    Friend WithEvents tcLicensePeriod As System.Windows.Forms.TabControl
    Friend WithEvents tp30days As System.Windows.Forms.TabPage
    Friend WithEvents tp10years As System.Windows.Forms.TabPage
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents lblCompany As System.Windows.Forms.Label
    Friend WithEvents lblLastName As System.Windows.Forms.Label
    Friend WithEvents lblFirstName As System.Windows.Forms.Label
    Protected Friend WithEvents txtCompany As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtLastName As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtFirstName As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents txtTxnid As TextBoxDragDrop.TextBoxDragDropControl
    Friend WithEvents btnEnter As System.Windows.Forms.Button
    Friend WithEvents lblTxnid As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReqLicense))
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider = New System.Windows.Forms.HelpProvider()
        Me.tcLicensePeriod = New System.Windows.Forms.TabControl()
        Me.tp30days = New System.Windows.Forms.TabPage()
        Me.btnReqLicense = New System.Windows.Forms.Button()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.txtFirstName = New System.Windows.Forms.TextBox()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.txtLastName = New System.Windows.Forms.TextBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.txtCompany = New System.Windows.Forms.TextBox()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblFirstName = New System.Windows.Forms.Label()
        Me.lblCompany = New System.Windows.Forms.Label()
        Me.lblLastName = New System.Windows.Forms.Label()
        Me.tp10years = New System.Windows.Forms.TabPage()
        Me.lblTxnid = New System.Windows.Forms.Label()
        Me.txtTxnid = New TextBoxDragDrop.TextBoxDragDropControl()
        Me.btnEnter = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.tcLicensePeriod.SuspendLayout()
        Me.tp30days.SuspendLayout()
        Me.tp10years.SuspendLayout()
        Me.SuspendLayout()
        '
        'tcLicensePeriod
        '
        Me.tcLicensePeriod.Controls.Add(Me.tp30days)
        Me.tcLicensePeriod.Controls.Add(Me.tp10years)
        Me.tcLicensePeriod.Location = New System.Drawing.Point(10, 11)
        Me.tcLicensePeriod.Margin = New System.Windows.Forms.Padding(2)
        Me.tcLicensePeriod.Name = "tcLicensePeriod"
        Me.tcLicensePeriod.SelectedIndex = 0
        Me.HelpProvider.SetShowHelp(Me.tcLicensePeriod, True)
        Me.tcLicensePeriod.Size = New System.Drawing.Size(478, 221)
        Me.tcLicensePeriod.TabIndex = 7
        '
        'tp30days
        '
        Me.tp30days.BackColor = System.Drawing.SystemColors.Control
        Me.tp30days.Controls.Add(Me.btnReqLicense)
        Me.tp30days.Controls.Add(Me.txtEmail)
        Me.tp30days.Controls.Add(Me.txtFirstName)
        Me.tp30days.Controls.Add(Me.lblEmail)
        Me.tp30days.Controls.Add(Me.txtLastName)
        Me.tp30days.Controls.Add(Me.btnSave)
        Me.tp30days.Controls.Add(Me.txtCompany)
        Me.tp30days.Controls.Add(Me.lblInfo)
        Me.tp30days.Controls.Add(Me.lblFirstName)
        Me.tp30days.Controls.Add(Me.lblCompany)
        Me.tp30days.Controls.Add(Me.lblLastName)
        Me.tp30days.Location = New System.Drawing.Point(4, 22)
        Me.tp30days.Margin = New System.Windows.Forms.Padding(2)
        Me.tp30days.Name = "tp30days"
        Me.tp30days.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider.SetShowHelp(Me.tp30days, True)
        Me.tp30days.Size = New System.Drawing.Size(470, 195)
        Me.tp30days.TabIndex = 0
        Me.tp30days.Text = "tp30days"
        '
        'btnReqLicense
        '
        Me.btnReqLicense.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReqLicense.Location = New System.Drawing.Point(256, 164)
        Me.btnReqLicense.Margin = New System.Windows.Forms.Padding(2)
        Me.btnReqLicense.Name = "btnReqLicense"
        Me.btnReqLicense.Size = New System.Drawing.Size(204, 22)
        Me.btnReqLicense.TabIndex = 4
        Me.btnReqLicense.Text = "btnReqLicense"
        '
        'txtEmail
        '
        Me.txtEmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEmail.Location = New System.Drawing.Point(128, 132)
        Me.txtEmail.Margin = New System.Windows.Forms.Padding(2)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(328, 20)
        Me.txtEmail.TabIndex = 3
        '
        'txtFirstName
        '
        Me.txtFirstName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFirstName.Location = New System.Drawing.Point(128, 37)
        Me.txtFirstName.Margin = New System.Windows.Forms.Padding(2)
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(330, 20)
        Me.txtFirstName.TabIndex = 0
        '
        'lblEmail
        '
        Me.lblEmail.Location = New System.Drawing.Point(9, 131)
        Me.lblEmail.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(102, 19)
        Me.lblEmail.TabIndex = 14
        Me.lblEmail.Text = "lblEmail"
        '
        'txtLastName
        '
        Me.txtLastName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLastName.Location = New System.Drawing.Point(128, 69)
        Me.txtLastName.Margin = New System.Windows.Forms.Padding(2)
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(330, 20)
        Me.txtLastName.TabIndex = 1
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Location = New System.Drawing.Point(172, 164)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(80, 22)
        Me.btnSave.TabIndex = 5
        Me.btnSave.Text = "btnSave"
        Me.btnSave.Visible = False
        '
        'txtCompany
        '
        Me.txtCompany.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCompany.Location = New System.Drawing.Point(128, 101)
        Me.txtCompany.Margin = New System.Windows.Forms.Padding(2)
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(330, 20)
        Me.txtCompany.TabIndex = 2
        '
        'lblInfo
        '
        Me.lblInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblInfo.Location = New System.Drawing.Point(11, 6)
        Me.lblInfo.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(449, 23)
        Me.lblInfo.TabIndex = 12
        Me.lblInfo.Text = "lblInfo"
        '
        'lblFirstName
        '
        Me.lblFirstName.Location = New System.Drawing.Point(9, 37)
        Me.lblFirstName.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblFirstName.Name = "lblFirstName"
        Me.lblFirstName.Size = New System.Drawing.Size(77, 19)
        Me.lblFirstName.TabIndex = 8
        Me.lblFirstName.Text = "lblFirstName"
        '
        'lblCompany
        '
        Me.lblCompany.Location = New System.Drawing.Point(9, 98)
        Me.lblCompany.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(102, 20)
        Me.lblCompany.TabIndex = 9
        Me.lblCompany.Text = "lblCompany"
        '
        'lblLastName
        '
        Me.lblLastName.Location = New System.Drawing.Point(9, 69)
        Me.lblLastName.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblLastName.Name = "lblLastName"
        Me.lblLastName.Size = New System.Drawing.Size(102, 19)
        Me.lblLastName.TabIndex = 10
        Me.lblLastName.Text = "lblLastName"
        '
        'tp10years
        '
        Me.tp10years.BackColor = System.Drawing.SystemColors.Control
        Me.tp10years.Controls.Add(Me.lblTxnid)
        Me.tp10years.Controls.Add(Me.txtTxnid)
        Me.tp10years.Controls.Add(Me.btnEnter)
        Me.tp10years.Location = New System.Drawing.Point(4, 22)
        Me.tp10years.Margin = New System.Windows.Forms.Padding(2)
        Me.tp10years.Name = "tp10years"
        Me.tp10years.Padding = New System.Windows.Forms.Padding(2)
        Me.tp10years.Size = New System.Drawing.Size(470, 195)
        Me.tp10years.TabIndex = 1
        Me.tp10years.Text = "tp10years"
        '
        'lblTxnid
        '
        Me.lblTxnid.Location = New System.Drawing.Point(4, 57)
        Me.lblTxnid.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTxnid.Name = "lblTxnid"
        Me.lblTxnid.Size = New System.Drawing.Size(183, 19)
        Me.lblTxnid.TabIndex = 14
        Me.lblTxnid.Text = "lblTxnid"
        '
        'txtTxnid
        '
        Me.txtTxnid.AllowDrop = True
        Me.txtTxnid.Location = New System.Drawing.Point(191, 55)
        Me.txtTxnid.Margin = New System.Windows.Forms.Padding(2)
        Me.txtTxnid.Name = "txtTxnid"
        Me.txtTxnid.Size = New System.Drawing.Size(268, 20)
        Me.txtTxnid.TabIndex = 3
        '
        'btnEnter
        '
        Me.btnEnter.Location = New System.Drawing.Point(319, 157)
        Me.btnEnter.Name = "btnEnter"
        Me.btnEnter.Size = New System.Drawing.Size(133, 23)
        Me.btnEnter.TabIndex = 15
        Me.btnEnter.Text = "btnEnter"
        Me.btnEnter.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 500
        '
        'ReqLicense
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(497, 241)
        Me.Controls.Add(Me.tcLicensePeriod)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.Name = "ReqLicense"
        Me.Text = "License Request"
        Me.tcLicensePeriod.ResumeLayout(False)
        Me.tp30days.ResumeLayout(False)
        Me.tp30days.PerformLayout()
        Me.tp10years.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
