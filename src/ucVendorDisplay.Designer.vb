<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucVendorDisplay
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.lblVendor = New System.Windows.Forms.Label()
        Me.txtVendorNumber = New System.Windows.Forms.TextBox()
        Me.lblSlash = New System.Windows.Forms.Label()
        Me.txtAddressNumber = New System.Windows.Forms.TextBox()
        Me.lblName = New System.Windows.Forms.Label()
        Me.lblRemitCaption = New System.Windows.Forms.Label()
        Me.lblRemitAddress = New System.Windows.Forms.Label()
        Me.lblHoldMessage = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblVendor
        '
        Me.lblVendor.AutoSize = True
        Me.lblVendor.Location = New System.Drawing.Point(3, 6)
        Me.lblVendor.Name = "lblVendor"
        Me.lblVendor.Size = New System.Drawing.Size(44, 13)
        Me.lblVendor.TabIndex = 0
        Me.lblVendor.Text = "Vendor:"
        '
        'txtVendorNumber
        '
        Me.txtVendorNumber.Location = New System.Drawing.Point(56, 3)
        Me.txtVendorNumber.MaxLength = 6
        Me.txtVendorNumber.Name = "txtVendorNumber"
        Me.txtVendorNumber.Size = New System.Drawing.Size(56, 20)
        Me.txtVendorNumber.TabIndex = 1
        '
        'lblSlash
        '
        Me.lblSlash.AutoSize = True
        Me.lblSlash.Location = New System.Drawing.Point(114, 6)
        Me.lblSlash.Name = "lblSlash"
        Me.lblSlash.Size = New System.Drawing.Size(12, 13)
        Me.lblSlash.TabIndex = 2
        Me.lblSlash.Text = "/"
        '
        'txtAddressNumber
        '
        Me.txtAddressNumber.Location = New System.Drawing.Point(128, 3)
        Me.txtAddressNumber.MaxLength = 2
        Me.txtAddressNumber.Name = "txtAddressNumber"
        Me.txtAddressNumber.Size = New System.Drawing.Size(26, 20)
        Me.txtAddressNumber.TabIndex = 3
        Me.txtAddressNumber.Text = "00"
        '
        'lblName
        '
        Me.lblName.Location = New System.Drawing.Point(3, 28)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(300, 82)
        Me.lblName.TabIndex = 4
        '
        'lblRemitCaption
        '
        Me.lblRemitCaption.AutoSize = True
        Me.lblRemitCaption.Location = New System.Drawing.Point(315, 6)
        Me.lblRemitCaption.Name = "lblRemitCaption"
        Me.lblRemitCaption.Size = New System.Drawing.Size(63, 13)
        Me.lblRemitCaption.TabIndex = 5
        Me.lblRemitCaption.Text = "Remit to:"
        '
        'lblRemitAddress
        '
        Me.lblRemitAddress.Location = New System.Drawing.Point(315, 28)
        Me.lblRemitAddress.Name = "lblRemitAddress"
        Me.lblRemitAddress.Size = New System.Drawing.Size(300, 82)
        Me.lblRemitAddress.TabIndex = 6
        '
        'lblHoldMessage
        '
        Me.lblHoldMessage.ForeColor = System.Drawing.Color.Maroon
        Me.lblHoldMessage.Location = New System.Drawing.Point(3, 112)
        Me.lblHoldMessage.Name = "lblHoldMessage"
        Me.lblHoldMessage.Size = New System.Drawing.Size(612, 18)
        Me.lblHoldMessage.TabIndex = 7
        '
        'ucVendorDisplay
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblHoldMessage)
        Me.Controls.Add(Me.lblRemitAddress)
        Me.Controls.Add(Me.lblRemitCaption)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.txtAddressNumber)
        Me.Controls.Add(Me.lblSlash)
        Me.Controls.Add(Me.txtVendorNumber)
        Me.Controls.Add(Me.lblVendor)
        Me.Name = "ucVendorDisplay"
        Me.Size = New System.Drawing.Size(621, 133)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblVendor As System.Windows.Forms.Label
    Friend WithEvents txtVendorNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblSlash As System.Windows.Forms.Label
    Friend WithEvents txtAddressNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents lblRemitCaption As System.Windows.Forms.Label
    Friend WithEvents lblRemitAddress As System.Windows.Forms.Label
    Friend WithEvents lblHoldMessage As System.Windows.Forms.Label
End Class
