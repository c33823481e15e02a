<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPortalSetup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPortalSetup))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tbxUserId = New System.Windows.Forms.TextBox()
        Me.tbxPassword = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tbxLibId = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tbxDaysNotNeeded = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tbxDoclineUrl = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tbxRoutingPrefix = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnFinished = New System.Windows.Forms.Button()
        Me.cbxNumberOnly = New System.Windows.Forms.CheckBox()
        Me.btnLicense = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(235, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "DOCLINE User Id"
        '
        'tbxUserId
        '
        Me.tbxUserId.Location = New System.Drawing.Point(332, 25)
        Me.tbxUserId.Name = "tbxUserId"
        Me.tbxUserId.Size = New System.Drawing.Size(100, 20)
        Me.tbxUserId.TabIndex = 1
        '
        'tbxPassword
        '
        Me.tbxPassword.Location = New System.Drawing.Point(332, 51)
        Me.tbxPassword.Name = "tbxPassword"
        Me.tbxPassword.Size = New System.Drawing.Size(100, 20)
        Me.tbxPassword.TabIndex = 3
        Me.tbxPassword.UseSystemPasswordChar = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(223, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(103, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "DOCLINE Password"
        '
        'tbxLibId
        '
        Me.tbxLibId.Location = New System.Drawing.Point(332, 77)
        Me.tbxLibId.Name = "tbxLibId"
        Me.tbxLibId.Size = New System.Drawing.Size(100, 20)
        Me.tbxLibId.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(242, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(84, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "DOCLINE LIBID"
        '
        'tbxDaysNotNeeded
        '
        Me.tbxDaysNotNeeded.Location = New System.Drawing.Point(332, 103)
        Me.tbxDaysNotNeeded.Name = "tbxDaysNotNeeded"
        Me.tbxDaysNotNeeded.Size = New System.Drawing.Size(100, 20)
        Me.tbxDaysNotNeeded.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(116, 106)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(210, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Default for # of days not needed after Date"
        '
        'tbxDoclineUrl
        '
        Me.tbxDoclineUrl.Location = New System.Drawing.Point(332, 129)
        Me.tbxDoclineUrl.Name = "tbxDoclineUrl"
        Me.tbxDoclineUrl.Size = New System.Drawing.Size(100, 20)
        Me.tbxDoclineUrl.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(231, 136)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(95, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "DOCLINE Address"
        '
        'tbxRoutingPrefix
        '
        Me.tbxRoutingPrefix.Location = New System.Drawing.Point(332, 155)
        Me.tbxRoutingPrefix.Name = "tbxRoutingPrefix"
        Me.tbxRoutingPrefix.Size = New System.Drawing.Size(100, 20)
        Me.tbxRoutingPrefix.TabIndex = 11
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(216, 162)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(110, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Default Routing Prefix"
        '
        'btnFinished
        '
        Me.btnFinished.Location = New System.Drawing.Point(200, 236)
        Me.btnFinished.Name = "btnFinished"
        Me.btnFinished.Size = New System.Drawing.Size(75, 23)
        Me.btnFinished.TabIndex = 18
        Me.btnFinished.Text = "OK"
        Me.btnFinished.UseVisualStyleBackColor = True
        '
        'cbxNumberOnly
        '
        Me.cbxNumberOnly.AutoSize = True
        Me.cbxNumberOnly.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbxNumberOnly.Location = New System.Drawing.Point(140, 181)
        Me.cbxNumberOnly.Name = "cbxNumberOnly"
        Me.cbxNumberOnly.Size = New System.Drawing.Size(208, 17)
        Me.cbxNumberOnly.TabIndex = 19
        Me.cbxNumberOnly.Text = "Send Patron Number Only (No Names)"
        Me.cbxNumberOnly.UseVisualStyleBackColor = True
        '
        'btnLicense
        '
        Me.btnLicense.Location = New System.Drawing.Point(12, 12)
        Me.btnLicense.Name = "btnLicense"
        Me.btnLicense.Size = New System.Drawing.Size(75, 23)
        Me.btnLicense.TabIndex = 20
        Me.btnLicense.Text = "License"
        Me.btnLicense.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(283, 236)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 23)
        Me.btnApply.TabIndex = 21
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(364, 236)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 22
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmPortalSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(451, 271)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.btnLicense)
        Me.Controls.Add(Me.cbxNumberOnly)
        Me.Controls.Add(Me.btnFinished)
        Me.Controls.Add(Me.tbxRoutingPrefix)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.tbxDoclineUrl)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.tbxDaysNotNeeded)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.tbxLibId)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.tbxPassword)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.tbxUserId)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPortalSetup"
        Me.Text = "QDPortal Setup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tbxUserId As System.Windows.Forms.TextBox
    Friend WithEvents tbxPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbxLibId As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tbxDaysNotNeeded As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tbxDoclineUrl As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tbxRoutingPrefix As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnFinished As System.Windows.Forms.Button
    Friend WithEvents cbxNumberOnly As System.Windows.Forms.CheckBox
    Friend WithEvents btnLicense As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
