<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDetails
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblFname = New System.Windows.Forms.Label()
        Me.txtFname = New System.Windows.Forms.TextBox()
        Me.lblLname = New System.Windows.Forms.Label()
        Me.txtLname = New System.Windows.Forms.TextBox()
        Me.lblNumber = New System.Windows.Forms.Label()
        Me.txtNumber = New System.Windows.Forms.TextBox()
        Me.lblDid = New System.Windows.Forms.Label()
        Me.txtDid = New System.Windows.Forms.TextBox()
        Me.lblCellular = New System.Windows.Forms.Label()
        Me.txtCellular = New System.Windows.Forms.TextBox()
        Me.lblJob = New System.Windows.Forms.Label()
        Me.txtJob = New System.Windows.Forms.TextBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblFname, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtFname, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblLname, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtLname, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblNumber, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtNumber, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblDid, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtDid, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblCellular, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtCellular, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblJob, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.txtJob, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.cmdSave, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.cmdCancel, 1, 6)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(384, 276)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'lblFname
        '
        Me.lblFname.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFname.Name = "lblFname"
        Me.lblFname.TabIndex = 0
        Me.lblFname.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtFname
        '
        Me.txtFname.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFname.Name = "txtFname"
        Me.txtFname.TabIndex = 1
        '
        'lblLname
        '
        Me.lblLname.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblLname.Name = "lblLname"
        Me.lblLname.TabIndex = 2
        Me.lblLname.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtLname
        '
        Me.txtLname.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLname.Name = "txtLname"
        Me.txtLname.TabIndex = 3
        '
        'lblNumber
        '
        Me.lblNumber.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNumber.Name = "lblNumber"
        Me.lblNumber.TabIndex = 4
        Me.lblNumber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNumber
        '
        Me.txtNumber.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.TabIndex = 5
        '
        'lblDid
        '
        Me.lblDid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDid.Name = "lblDid"
        Me.lblDid.TabIndex = 6
        Me.lblDid.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDid
        '
        Me.txtDid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDid.Name = "txtDid"
        Me.txtDid.TabIndex = 7
        '
        'lblCellular
        '
        Me.lblCellular.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCellular.Name = "lblCellular"
        Me.lblCellular.TabIndex = 8
        Me.lblCellular.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCellular
        '
        Me.txtCellular.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCellular.Name = "txtCellular"
        Me.txtCellular.TabIndex = 9
        '
        'lblJob
        '
        Me.lblJob.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblJob.Name = "lblJob"
        Me.lblJob.TabIndex = 10
        Me.lblJob.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtJob
        '
        Me.txtJob.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtJob.Name = "txtJob"
        Me.txtJob.TabIndex = 11
        '
        'cmdSave
        '
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(100, 32)
        Me.cmdSave.TabIndex = 12
        Me.cmdSave.Text = "שמירה"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(100, 32)
        Me.cmdCancel.TabIndex = 13
        Me.cmdCancel.Text = "ביטול"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'frmDetails
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(384, 276)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDetails"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "פרטי שלוחה"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblFname As System.Windows.Forms.Label
    Friend WithEvents txtFname As System.Windows.Forms.TextBox
    Friend WithEvents lblLname As System.Windows.Forms.Label
    Friend WithEvents txtLname As System.Windows.Forms.TextBox
    Friend WithEvents lblNumber As System.Windows.Forms.Label
    Friend WithEvents txtNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblDid As System.Windows.Forms.Label
    Friend WithEvents txtDid As System.Windows.Forms.TextBox
    Friend WithEvents lblCellular As System.Windows.Forms.Label
    Friend WithEvents txtCellular As System.Windows.Forms.TextBox
    Friend WithEvents lblJob As System.Windows.Forms.Label
    Friend WithEvents txtJob As System.Windows.Forms.TextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button

End Class
