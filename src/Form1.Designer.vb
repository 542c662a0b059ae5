<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Listfolder As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents listfile As System.Windows.Forms.ListBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents addfileb As System.Windows.Forms.Button
    Friend WithEvents addfolderb As System.Windows.Forms.Button
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents pb As System.Windows.Forms.ProgressBar
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Clearb As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Button1 = New System.Windows.Forms.Button
        Me.Clearb = New System.Windows.Forms.Button
        Me.Listfolder = New System.Windows.Forms.ListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.listfile = New System.Windows.Forms.ListBox
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.addfileb = New System.Windows.Forms.Button
        Me.addfolderb = New System.Windows.Forms.Button
        Me.pb = New System.Windows.Forms.ProgressBar
        Me.Button2 = New System.Windows.Forms.Button
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(389, 173)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(69, 23)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Shredder"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Clearb
        '
        Me.Clearb.BackColor = System.Drawing.SystemColors.Control
        Me.Clearb.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.Clearb.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Clearb.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Clearb.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Clearb.Location = New System.Drawing.Point(310, 173)
        Me.Clearb.Name = "Clearb"
        Me.Clearb.Size = New System.Drawing.Size(69, 23)
        Me.Clearb.TabIndex = 4
        Me.Clearb.Text = "Clear"
        Me.Clearb.UseVisualStyleBackColor = False
        '
        'Listfolder
        '
        Me.Listfolder.FormattingEnabled = True
        Me.Listfolder.HorizontalScrollbar = True
        Me.Listfolder.Location = New System.Drawing.Point(11, 90)
        Me.Listfolder.Name = "Listfolder"
        Me.Listfolder.Size = New System.Drawing.Size(446, 43)
        Me.Listfolder.TabIndex = 6
        Me.Listfolder.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 219)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(157, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Total :            files \        folders."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Location = New System.Drawing.Point(12, 173)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(118, 17)
        Me.CheckBox1.TabIndex = 0
        Me.CheckBox1.Text = "Show Drop Basket." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.CheckBox1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBox1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(8, 202)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Status"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ListView1
        '
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.ListView1.GridLines = True
        Me.ListView1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListView1.Location = New System.Drawing.Point(11, 42)
        Me.ListView1.MultiSelect = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(446, 122)
        Me.ListView1.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.ListView1, " SELRITOR Shredder (C) 2006 SELRITOR Inc.")
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = " File / Folder"
        Me.ColumnHeader1.Width = 446
        '
        'listfile
        '
        Me.listfile.FormattingEnabled = True
        Me.listfile.Location = New System.Drawing.Point(11, 103)
        Me.listfile.Name = "listfile"
        Me.listfile.Size = New System.Drawing.Size(445, 30)
        Me.listfile.TabIndex = 10
        Me.listfile.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        Me.OpenFileDialog1.Multiselect = True
        '
        'addfileb
        '
        Me.addfileb.BackColor = System.Drawing.SystemColors.Control
        Me.addfileb.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.addfileb.Location = New System.Drawing.Point(148, 173)
        Me.addfileb.Name = "addfileb"
        Me.addfileb.Size = New System.Drawing.Size(69, 23)
        Me.addfileb.TabIndex = 11
        Me.addfileb.Text = "Add File"
        Me.addfileb.UseVisualStyleBackColor = False
        '
        'addfolderb
        '
        Me.addfolderb.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.addfolderb.Location = New System.Drawing.Point(229, 173)
        Me.addfolderb.Name = "addfolderb"
        Me.addfolderb.Size = New System.Drawing.Size(69, 23)
        Me.addfolderb.TabIndex = 12
        Me.addfolderb.Text = "Add Folder"
        Me.addfolderb.UseVisualStyleBackColor = True
        '
        'pb
        '
        Me.pb.Location = New System.Drawing.Point(275, 202)
        Me.pb.MarqueeAnimationSpeed = 1
        Me.pb.Name = "pb"
        Me.pb.Size = New System.Drawing.Size(181, 14)
        Me.pb.Step = 1
        Me.pb.TabIndex = 16
        '
        'Button2
        '
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(11, 4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(447, 32)
        Me.Button2.TabIndex = 17
        Me.Button2.UseVisualStyleBackColor = False
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(357, 219)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(100, 13)
        Me.LinkLabel1.TabIndex = 18
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Source Code Is Sell"
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(470, 239)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.pb)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.addfolderb)
        Me.Controls.Add(Me.addfileb)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Clearb)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.listfile)
        Me.Controls.Add(Me.Listfolder)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SELRITOR Shredder 1.7"
        Me.ToolTip1.SetToolTip(Me, "(C) 2006  SELRITOR,Inc  ")
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
