<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserPicture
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
        Me.cmdModel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cmdModel
        '
        Me.cmdModel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdModel.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.cmdModel.Location = New System.Drawing.Point(3, 3)
        Me.cmdModel.Name = "cmdModel"
        Me.cmdModel.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmdModel.Size = New System.Drawing.Size(124, 74)
        Me.cmdModel.TabIndex = 0
        Me.cmdModel.Text = "Button1"
        Me.cmdModel.UseVisualStyleBackColor = True
        '
        'UserPicture
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.cmdModel)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "UserPicture"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Size = New System.Drawing.Size(130, 80)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdModel As System.Windows.Forms.Button

End Class
