<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HMLocations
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HMLocations))
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.cmdNew = New System.Windows.Forms.ToolStripButton()
        Me.cmdEdt = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdSav = New System.Windows.Forms.ToolStripButton()
        Me.cmdRev = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdExt = New System.Windows.Forms.ToolStripButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Find_Now = New System.Windows.Forms.Button()
        Me.FindStr = New System.Windows.Forms.TextBox()
        Me.GridFind = New System.Windows.Forms.DataGridView()
        Me.Cntr = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.hmlocadesc = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.hmlocacode = New System.Windows.Forms.TextBox()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.GridFind, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Cntr.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(103, 26)
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(102, 22)
        Me.CopyToolStripMenuItem.Text = "Copy"
        '
        'ToolStrip
        '
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdNew, Me.cmdEdt, Me.ToolStripSeparator1, Me.cmdSav, Me.cmdRev, Me.ToolStripSeparator2, Me.cmdExt})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(832, 36)
        Me.ToolStrip.TabIndex = 143
        Me.ToolStrip.TabStop = True
        Me.ToolStrip.Text = "ToolStrip"
        '
        'cmdNew
        '
        Me.cmdNew.AutoSize = False
        Me.cmdNew.Image = CType(resources.GetObject("cmdNew.Image"), System.Drawing.Image)
        Me.cmdNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(40, 33)
        Me.cmdNew.Tag = "F01-08"
        Me.cmdNew.Text = "&New"
        Me.cmdNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'cmdEdt
        '
        Me.cmdEdt.AutoSize = False
        Me.cmdEdt.Image = CType(resources.GetObject("cmdEdt.Image"), System.Drawing.Image)
        Me.cmdEdt.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdEdt.Name = "cmdEdt"
        Me.cmdEdt.Size = New System.Drawing.Size(40, 33)
        Me.cmdEdt.Text = "&Edit"
        Me.cmdEdt.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 36)
        '
        'cmdSav
        '
        Me.cmdSav.AutoSize = False
        Me.cmdSav.Image = CType(resources.GetObject("cmdSav.Image"), System.Drawing.Image)
        Me.cmdSav.ImageTransparentColor = System.Drawing.Color.Black
        Me.cmdSav.Name = "cmdSav"
        Me.cmdSav.Size = New System.Drawing.Size(40, 33)
        Me.cmdSav.Tag = "F01-04"
        Me.cmdSav.Text = "&Save"
        Me.cmdSav.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'cmdRev
        '
        Me.cmdRev.AutoSize = False
        Me.cmdRev.Image = CType(resources.GetObject("cmdRev.Image"), System.Drawing.Image)
        Me.cmdRev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdRev.Name = "cmdRev"
        Me.cmdRev.Size = New System.Drawing.Size(40, 33)
        Me.cmdRev.Tag = "F01-06"
        Me.cmdRev.Text = "&Undo"
        Me.cmdRev.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 36)
        '
        'cmdExt
        '
        Me.cmdExt.AutoSize = False
        Me.cmdExt.Image = CType(resources.GetObject("cmdExt.Image"), System.Drawing.Image)
        Me.cmdExt.ImageTransparentColor = System.Drawing.Color.Black
        Me.cmdExt.Name = "cmdExt"
        Me.cmdExt.Size = New System.Drawing.Size(40, 33)
        Me.cmdExt.Tag = "F01-03"
        Me.cmdExt.Text = "&Close"
        Me.cmdExt.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnRefresh)
        Me.Panel2.Controls.Add(Me.TextBox1)
        Me.Panel2.Controls.Add(Me.Find_Now)
        Me.Panel2.Controls.Add(Me.FindStr)
        Me.Panel2.Controls.Add(Me.GridFind)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 36)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(362, 390)
        Me.Panel2.TabIndex = 144
        '
        'btnRefresh
        '
        Me.btnRefresh.BackColor = System.Drawing.SystemColors.Control
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.Location = New System.Drawing.Point(318, 3)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(37, 27)
        Me.btnRefresh.TabIndex = 265
        Me.btnRefresh.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnRefresh.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnRefresh.UseVisualStyleBackColor = False
        '
        'TextBox1
        '
        Me.TextBox1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.TextBox1.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.TextBox1.BackColor = System.Drawing.Color.White
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(12, 338)
        Me.TextBox1.MaxLength = 15
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(83, 22)
        Me.TextBox1.TabIndex = 264
        '
        'Find_Now
        '
        Me.Find_Now.BackColor = System.Drawing.SystemColors.Control
        Me.Find_Now.Location = New System.Drawing.Point(291, 361)
        Me.Find_Now.Name = "Find_Now"
        Me.Find_Now.Size = New System.Drawing.Size(64, 23)
        Me.Find_Now.TabIndex = 58
        Me.Find_Now.Text = "Find_Now"
        Me.Find_Now.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Find_Now.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Find_Now.UseVisualStyleBackColor = False
        '
        'FindStr
        '
        Me.FindStr.BackColor = System.Drawing.SystemColors.Info
        Me.FindStr.Location = New System.Drawing.Point(101, 339)
        Me.FindStr.Name = "FindStr"
        Me.FindStr.Size = New System.Drawing.Size(254, 20)
        Me.FindStr.TabIndex = 1
        '
        'GridFind
        '
        Me.GridFind.AllowUserToAddRows = False
        Me.GridFind.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridFind.Location = New System.Drawing.Point(8, 36)
        Me.GridFind.Name = "GridFind"
        Me.GridFind.Size = New System.Drawing.Size(347, 292)
        Me.GridFind.TabIndex = 4
        '
        'Cntr
        '
        Me.Cntr.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Cntr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Cntr.Controls.Add(Me.Label5)
        Me.Cntr.Controls.Add(Me.hmlocadesc)
        Me.Cntr.Controls.Add(Me.Label2)
        Me.Cntr.Controls.Add(Me.hmlocacode)
        Me.Cntr.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cntr.Location = New System.Drawing.Point(362, 36)
        Me.Cntr.Name = "Cntr"
        Me.Cntr.Size = New System.Drawing.Size(470, 390)
        Me.Cntr.TabIndex = 145
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(81, 153)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 13)
        Me.Label5.TabIndex = 50
        Me.Label5.Text = "Name :"
        '
        'hmlocadesc
        '
        Me.hmlocadesc.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.hmlocadesc.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.hmlocadesc.BackColor = System.Drawing.Color.White
        Me.hmlocadesc.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.hmlocadesc.ForeColor = System.Drawing.Color.Black
        Me.hmlocadesc.Location = New System.Drawing.Point(128, 149)
        Me.hmlocadesc.MaxLength = 50
        Me.hmlocadesc.Name = "hmlocadesc"
        Me.hmlocadesc.Size = New System.Drawing.Size(303, 21)
        Me.hmlocadesc.TabIndex = 7
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(81, 103)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "Code :"
        '
        'hmlocacode
        '
        Me.hmlocacode.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.hmlocacode.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.hmlocacode.BackColor = System.Drawing.Color.Lavender
        Me.hmlocacode.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.hmlocacode.ForeColor = System.Drawing.Color.Black
        Me.hmlocacode.Location = New System.Drawing.Point(128, 99)
        Me.hmlocacode.MaxLength = 0
        Me.hmlocacode.Name = "hmlocacode"
        Me.hmlocacode.ReadOnly = True
        Me.hmlocacode.Size = New System.Drawing.Size(74, 21)
        Me.hmlocacode.TabIndex = 6
        Me.hmlocacode.TabStop = False
        '
        'HMLocations
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Lavender
        Me.ClientSize = New System.Drawing.Size(832, 426)
        Me.Controls.Add(Me.Cntr)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.ToolStrip)
        Me.MaximizeBox = False
        Me.Name = "HMLocations"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Hospital Locations"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.GridFind, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Cntr.ResumeLayout(False)
        Me.Cntr.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdEdt As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdSav As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdRev As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdExt As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Find_Now As System.Windows.Forms.Button
    Friend WithEvents FindStr As System.Windows.Forms.TextBox
    Friend WithEvents GridFind As System.Windows.Forms.DataGridView
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents Cntr As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents hmlocadesc As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents hmlocacode As System.Windows.Forms.TextBox

End Class
