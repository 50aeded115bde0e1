<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmHMWin64
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode(  )> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents tmrHide As System.Windows.Forms.Timer
    Public WithEvents txtReturn3 As System.Windows.Forms.TextBox
    Public WithEvents txtReturn2 As System.Windows.Forms.TextBox
    Public WithEvents txtParam6 As System.Windows.Forms.TextBox
    Public WithEvents txtParam5 As System.Windows.Forms.TextBox
    Public WithEvents txtParam4 As System.Windows.Forms.TextBox
    Public WithEvents txtParam3 As System.Windows.Forms.TextBox
    Public WithEvents txtReturn As System.Windows.Forms.TextBox
    Public WithEvents txtParam2 As System.Windows.Forms.TextBox
    Public WithEvents txtParam1 As System.Windows.Forms.TextBox
    Public WithEvents txtCommand As System.Windows.Forms.TextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHMWin64))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tmrHide = New System.Windows.Forms.Timer(Me.components)
        Me.txtReturn3 = New System.Windows.Forms.TextBox
        Me.txtReturn2 = New System.Windows.Forms.TextBox
        Me.txtParam6 = New System.Windows.Forms.TextBox
        Me.txtParam5 = New System.Windows.Forms.TextBox
        Me.txtParam4 = New System.Windows.Forms.TextBox
        Me.txtParam3 = New System.Windows.Forms.TextBox
        Me.txtReturn = New System.Windows.Forms.TextBox
        Me.txtParam2 = New System.Windows.Forms.TextBox
        Me.txtParam1 = New System.Windows.Forms.TextBox
        Me.txtCommand = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'tmrHide
        '
        Me.tmrHide.Enabled = True
        Me.tmrHide.Interval = 10
        '
        'txtReturn3
        '
        Me.txtReturn3.AcceptsReturn = True
        Me.txtReturn3.BackColor = System.Drawing.SystemColors.Window
        Me.txtReturn3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtReturn3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReturn3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtReturn3.Location = New System.Drawing.Point(8, 254)
        Me.txtReturn3.MaxLength = 0
        Me.txtReturn3.Name = "txtReturn3"
        Me.txtReturn3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReturn3.Size = New System.Drawing.Size(191, 20)
        Me.txtReturn3.TabIndex = 9
        '
        'txtReturn2
        '
        Me.txtReturn2.AcceptsReturn = True
        Me.txtReturn2.BackColor = System.Drawing.SystemColors.Window
        Me.txtReturn2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtReturn2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReturn2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtReturn2.Location = New System.Drawing.Point(8, 230)
        Me.txtReturn2.MaxLength = 0
        Me.txtReturn2.Name = "txtReturn2"
        Me.txtReturn2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReturn2.Size = New System.Drawing.Size(183, 20)
        Me.txtReturn2.TabIndex = 8
        '
        'txtParam6
        '
        Me.txtParam6.AcceptsReturn = True
        Me.txtParam6.BackColor = System.Drawing.SystemColors.Window
        Me.txtParam6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtParam6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParam6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtParam6.Location = New System.Drawing.Point(10, 166)
        Me.txtParam6.MaxLength = 0
        Me.txtParam6.Name = "txtParam6"
        Me.txtParam6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtParam6.Size = New System.Drawing.Size(143, 20)
        Me.txtParam6.TabIndex = 7
        '
        'txtParam5
        '
        Me.txtParam5.AcceptsReturn = True
        Me.txtParam5.BackColor = System.Drawing.SystemColors.Window
        Me.txtParam5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtParam5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParam5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtParam5.Location = New System.Drawing.Point(10, 142)
        Me.txtParam5.MaxLength = 0
        Me.txtParam5.Name = "txtParam5"
        Me.txtParam5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtParam5.Size = New System.Drawing.Size(135, 20)
        Me.txtParam5.TabIndex = 6
        '
        'txtParam4
        '
        Me.txtParam4.AcceptsReturn = True
        Me.txtParam4.BackColor = System.Drawing.SystemColors.Window
        Me.txtParam4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtParam4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParam4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtParam4.Location = New System.Drawing.Point(10, 116)
        Me.txtParam4.MaxLength = 0
        Me.txtParam4.Name = "txtParam4"
        Me.txtParam4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtParam4.Size = New System.Drawing.Size(125, 20)
        Me.txtParam4.TabIndex = 5
        '
        'txtParam3
        '
        Me.txtParam3.AcceptsReturn = True
        Me.txtParam3.BackColor = System.Drawing.SystemColors.Window
        Me.txtParam3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtParam3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParam3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtParam3.Location = New System.Drawing.Point(10, 92)
        Me.txtParam3.MaxLength = 0
        Me.txtParam3.Name = "txtParam3"
        Me.txtParam3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtParam3.Size = New System.Drawing.Size(115, 20)
        Me.txtParam3.TabIndex = 4
        '
        'txtReturn
        '
        Me.txtReturn.AcceptsReturn = True
        Me.txtReturn.BackColor = System.Drawing.SystemColors.Window
        Me.txtReturn.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtReturn.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReturn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtReturn.Location = New System.Drawing.Point(8, 202)
        Me.txtReturn.MaxLength = 0
        Me.txtReturn.Name = "txtReturn"
        Me.txtReturn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReturn.Size = New System.Drawing.Size(177, 20)
        Me.txtReturn.TabIndex = 3
        '
        'txtParam2
        '
        Me.txtParam2.AcceptsReturn = True
        Me.txtParam2.BackColor = System.Drawing.SystemColors.Window
        Me.txtParam2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtParam2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParam2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtParam2.Location = New System.Drawing.Point(10, 68)
        Me.txtParam2.MaxLength = 0
        Me.txtParam2.Name = "txtParam2"
        Me.txtParam2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtParam2.Size = New System.Drawing.Size(105, 20)
        Me.txtParam2.TabIndex = 2
        '
        'txtParam1
        '
        Me.txtParam1.AcceptsReturn = True
        Me.txtParam1.BackColor = System.Drawing.SystemColors.Window
        Me.txtParam1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtParam1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParam1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtParam1.Location = New System.Drawing.Point(10, 44)
        Me.txtParam1.MaxLength = 0
        Me.txtParam1.Name = "txtParam1"
        Me.txtParam1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtParam1.Size = New System.Drawing.Size(93, 20)
        Me.txtParam1.TabIndex = 1
        '
        'txtCommand
        '
        Me.txtCommand.AcceptsReturn = True
        Me.txtCommand.BackColor = System.Drawing.SystemColors.Window
        Me.txtCommand.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCommand.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCommand.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCommand.Location = New System.Drawing.Point(10, 12)
        Me.txtCommand.MaxLength = 0
        Me.txtCommand.Name = "txtCommand"
        Me.txtCommand.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCommand.Size = New System.Drawing.Size(41, 20)
        Me.txtCommand.TabIndex = 0
        '
        'frmHMWin64
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(304, 298)
        Me.Controls.Add(Me.txtReturn3)
        Me.Controls.Add(Me.txtReturn2)
        Me.Controls.Add(Me.txtParam6)
        Me.Controls.Add(Me.txtParam5)
        Me.Controls.Add(Me.txtParam4)
        Me.Controls.Add(Me.txtParam3)
        Me.Controls.Add(Me.txtReturn)
        Me.Controls.Add(Me.txtParam2)
        Me.Controls.Add(Me.txtParam1)
        Me.Controls.Add(Me.txtCommand)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 23)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmHMWin64"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.Text = "frmWizEx"
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
