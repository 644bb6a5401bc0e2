<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SetupUI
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.rmcType = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.IPAddrValue = New System.Windows.Forms.TextBox()
        Me.connectButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(20, 20)
        Me.Label18.Name = "Label18"
        Me.Label18.Text = "RMC Type:"
        '
        'rmcType
        '
        Me.rmcType.Items.AddRange(New Object() {"RMC70", "RMC150", "RMC200"})
        Me.rmcType.Location = New System.Drawing.Point(23, 36)
        Me.rmcType.Name = "rmcType"
        Me.rmcType.Size = New System.Drawing.Size(120, 21)
        Me.rmcType.TabIndex = 0
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(20, 66)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "IP Address:"
        '
        'IPAddrValue
        '
        Me.IPAddrValue.Location = New System.Drawing.Point(23, 82)
        Me.IPAddrValue.Name = "IPAddrValue"
        Me.IPAddrValue.Size = New System.Drawing.Size(120, 20)
        Me.IPAddrValue.TabIndex = 1
        '
        'connectButton
        '
        Me.connectButton.Location = New System.Drawing.Point(23, 115)
        Me.connectButton.Name = "connectButton"
        Me.connectButton.Size = New System.Drawing.Size(92, 23)
        Me.connectButton.TabIndex = 2
        Me.connectButton.Text = "Connect"
        Me.connectButton.UseVisualStyleBackColor = True
        '
        'SetupUI
        '
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.rmcType)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.IPAddrValue)
        Me.Controls.Add(Me.connectButton)
        Me.Name = "SetupUI"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend Label18 As System.Windows.Forms.Label
    Friend rmcType As System.Windows.Forms.ComboBox
    Friend Label9 As System.Windows.Forms.Label
    Friend IPAddrValue As System.Windows.Forms.TextBox
    Friend WithEvents connectButton As System.Windows.Forms.Button
End Class
