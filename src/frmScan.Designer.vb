<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScan
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmScan))
        Me.sts1 = New System.Windows.Forms.StatusStrip()
        Me.tssl1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tmrRefPic = New System.Windows.Forms.Timer(Me.components)
        Me.btnAbort = New System.Windows.Forms.Button()
        Me.pgb1 = New System.Windows.Forms.ProgressBar()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pcb1 = New System.Windows.Forms.PictureBox()
        Me.pcb2 = New System.Windows.Forms.PictureBox()
        Me.pcb3 = New System.Windows.Forms.PictureBox()
        Me.pcb4 = New System.Windows.Forms.PictureBox()
        Me.sts1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.pcb1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcb2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcb3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcb4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'sts1
        '
        Me.sts1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tssl1})
        Me.sts1.Location = New System.Drawing.Point(0, 187)
        Me.sts1.Name = "sts1"
        Me.sts1.Size = New System.Drawing.Size(614, 22)
        Me.sts1.TabIndex = 15
        Me.sts1.Text = "StatusStrip1"
        '
        'tssl1
        '
        Me.tssl1.AutoSize = False
        Me.tssl1.Name = "tssl1"
        Me.tssl1.Size = New System.Drawing.Size(500, 17)
        Me.tssl1.Text = "tssl1"
        Me.tssl1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tmrRefPic
        '
        Me.tmrRefPic.Interval = 300
        '
        'btnAbort
        '
        Me.btnAbort.DialogResult = System.Windows.Forms.DialogResult.Abort
        Me.btnAbort.Location = New System.Drawing.Point(267, 156)
        Me.btnAbort.Name = "btnAbort"
        Me.btnAbort.Size = New System.Drawing.Size(79, 23)
        Me.btnAbort.TabIndex = 18
        Me.btnAbort.Text = "Abort"
        Me.btnAbort.UseVisualStyleBackColor = True
        '
        'pgb1
        '
        Me.pgb1.Location = New System.Drawing.Point(111, 126)
        Me.pgb1.Maximum = 160
        Me.pgb1.Name = "pgb1"
        Me.pgb1.Size = New System.Drawing.Size(390, 19)
        Me.pgb1.TabIndex = 17
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.pcb1)
        Me.Panel1.Controls.Add(Me.pcb2)
        Me.Panel1.Controls.Add(Me.pcb3)
        Me.Panel1.Controls.Add(Me.pcb4)
        Me.Panel1.Location = New System.Drawing.Point(7, 7)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(610, 106)
        Me.Panel1.TabIndex = 16
        '
        'pcb1
        '
        Me.pcb1.Image = CType(resources.GetObject("pcb1.Image"), System.Drawing.Image)
        Me.pcb1.Location = New System.Drawing.Point(0, 0)
        Me.pcb1.Name = "pcb1"
        Me.pcb1.Size = New System.Drawing.Size(600, 100)
        Me.pcb1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pcb1.TabIndex = 8
        Me.pcb1.TabStop = False
        Me.pcb1.Visible = False
        '
        'pcb2
        '
        Me.pcb2.Image = CType(resources.GetObject("pcb2.Image"), System.Drawing.Image)
        Me.pcb2.Location = New System.Drawing.Point(0, 0)
        Me.pcb2.Name = "pcb2"
        Me.pcb2.Size = New System.Drawing.Size(600, 100)
        Me.pcb2.TabIndex = 7
        Me.pcb2.TabStop = False
        Me.pcb2.Visible = False
        '
        'pcb3
        '
        Me.pcb3.Image = CType(resources.GetObject("pcb3.Image"), System.Drawing.Image)
        Me.pcb3.Location = New System.Drawing.Point(0, 0)
        Me.pcb3.Name = "pcb3"
        Me.pcb3.Size = New System.Drawing.Size(600, 100)
        Me.pcb3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pcb3.TabIndex = 6
        Me.pcb3.TabStop = False
        Me.pcb3.Visible = False
        '
        'pcb4
        '
        Me.pcb4.Image = CType(resources.GetObject("pcb4.Image"), System.Drawing.Image)
        Me.pcb4.Location = New System.Drawing.Point(0, 0)
        Me.pcb4.Name = "pcb4"
        Me.pcb4.Size = New System.Drawing.Size(600, 100)
        Me.pcb4.TabIndex = 4
        Me.pcb4.TabStop = False
        Me.pcb4.Visible = False
        '
        'frmScan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(614, 209)
        Me.Controls.Add(Me.btnAbort)
        Me.Controls.Add(Me.pgb1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.sts1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmScan"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmScan"
        Me.sts1.ResumeLayout(False)
        Me.sts1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.pcb1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcb2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcb3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcb4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents sts1 As System.Windows.Forms.StatusStrip
    Friend WithEvents tssl1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tmrRefPic As System.Windows.Forms.Timer
    Friend WithEvents btnAbort As System.Windows.Forms.Button
    Friend WithEvents pgb1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pcb1 As System.Windows.Forms.PictureBox
    Friend WithEvents pcb2 As System.Windows.Forms.PictureBox
    Friend WithEvents pcb3 As System.Windows.Forms.PictureBox
    Friend WithEvents pcb4 As System.Windows.Forms.PictureBox
End Class
