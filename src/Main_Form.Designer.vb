<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Main_Form
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    Friend WithEvents SheetView_DataGrid As DataGridView
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Public Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main_Form))
        Me.SheetView_DataGrid = New System.Windows.Forms.DataGridView()
        Me.Img_Autoviewer_Logo = New System.Windows.Forms.PictureBox()
        Me.Lbl_Rev = New System.Windows.Forms.Label()
        Me.License_Info = New System.Windows.Forms.Label()
        Me.Sheet_List = New System.Windows.Forms.ListBox()
        Me.Register_License = New System.Windows.Forms.Button()
        Me.Load_Views = New System.Windows.Forms.Button()
        Me.Load_XML = New System.Windows.Forms.Button()
        Me.Save_XML = New System.Windows.Forms.Button()
        Me.AutoView = New System.Windows.Forms.Button()
        Me.Lbl_Sheets = New System.Windows.Forms.Label()
        Me.Lbl_Views = New System.Windows.Forms.Label()
        Me.Lbl_ViewSave = New System.Windows.Forms.Label()
        Me.Lbl_Update = New System.Windows.Forms.Label()
        Me.View_Name = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.X_Center = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Y_Center = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.xWidth = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.yHeight = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.SheetView_DataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Img_Autoviewer_Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SheetView_DataGrid
        '
        Me.SheetView_DataGrid.AllowUserToAddRows = False
        Me.SheetView_DataGrid.AllowUserToDeleteRows = False
        Me.SheetView_DataGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.SheetView_DataGrid.BackgroundColor = System.Drawing.SystemColors.Window
        Me.SheetView_DataGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.SheetView_DataGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.View_Name, Me.X_Center, Me.Y_Center, Me.xWidth, Me.yHeight})
        Me.SheetView_DataGrid.GridColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.SheetView_DataGrid.Location = New System.Drawing.Point(172, 180)
        Me.SheetView_DataGrid.Margin = New System.Windows.Forms.Padding(1)
        Me.SheetView_DataGrid.MultiSelect = False
        Me.SheetView_DataGrid.Name = "SheetView_DataGrid"
        Me.SheetView_DataGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SheetView_DataGrid.RowHeadersVisible = False
        Me.SheetView_DataGrid.RowHeadersWidth = 62
        Me.SheetView_DataGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.SheetView_DataGrid.RowTemplate.Height = 27
        Me.SheetView_DataGrid.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.SheetView_DataGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.SheetView_DataGrid.Size = New System.Drawing.Size(597, 309)
        Me.SheetView_DataGrid.TabIndex = 0
        '
        'Img_Autoviewer_Logo
        '
        Me.Img_Autoviewer_Logo.Image = My.Resources.Resources.AutoViewer_Logo
        Me.Img_Autoviewer_Logo.Location = New System.Drawing.Point(12, 9)
        Me.Img_Autoviewer_Logo.Margin = New System.Windows.Forms.Padding(1)
        Me.Img_Autoviewer_Logo.Name = "Img_Autoviewer_Logo"
        Me.Img_Autoviewer_Logo.Size = New System.Drawing.Size(267, 47)
        Me.Img_Autoviewer_Logo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Img_Autoviewer_Logo.TabIndex = 1
        Me.Img_Autoviewer_Logo.TabStop = False
        '
        'Lbl_Rev
        '
        Me.Lbl_Rev.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Rev.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Lbl_Rev.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Lbl_Rev.Location = New System.Drawing.Point(17, 48)
        Me.Lbl_Rev.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Lbl_Rev.Name = "Lbl_Rev"
        Me.Lbl_Rev.Size = New System.Drawing.Size(267, 16)
        Me.Lbl_Rev.TabIndex = 2
        Me.Lbl_Rev.Text = "***Rev Label"
        Me.Lbl_Rev.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'License_Info
        '
        Me.License_Info.AutoSize = True
        Me.License_Info.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.License_Info.Location = New System.Drawing.Point(512, 18)
        Me.License_Info.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.License_Info.MinimumSize = New System.Drawing.Size(267, 0)
        Me.License_Info.Name = "License_Info"
        Me.License_Info.Size = New System.Drawing.Size(267, 16)
        Me.License_Info.TabIndex = 3
        Me.License_Info.Text = "***License Info"
        Me.License_Info.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Sheet_List
        '
        Me.Sheet_List.FormattingEnabled = True
        Me.Sheet_List.ItemHeight = 16
        Me.Sheet_List.Location = New System.Drawing.Point(16, 180)
        Me.Sheet_List.Margin = New System.Windows.Forms.Padding(1)
        Me.Sheet_List.Name = "Sheet_List"
        Me.Sheet_List.Size = New System.Drawing.Size(137, 308)
        Me.Sheet_List.TabIndex = 4
        '
        'Register_License
        '
        Me.Register_License.BackColor = System.Drawing.SystemColors.Info
        Me.Register_License.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Register_License.Location = New System.Drawing.Point(632, 37)
        Me.Register_License.Margin = New System.Windows.Forms.Padding(1)
        Me.Register_License.Name = "Register_License"
        Me.Register_License.Size = New System.Drawing.Size(147, 37)
        Me.Register_License.TabIndex = 5
        Me.Register_License.Text = "Register License"
        Me.Register_License.UseVisualStyleBackColor = False
        '
        'Load_Views
        '
        Me.Load_Views.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Load_Views.Location = New System.Drawing.Point(283, 110)
        Me.Load_Views.Margin = New System.Windows.Forms.Padding(1)
        Me.Load_Views.Name = "Load_Views"
        Me.Load_Views.Size = New System.Drawing.Size(187, 37)
        Me.Load_Views.TabIndex = 6
        Me.Load_Views.Text = "Load Views"
        Me.Load_Views.UseVisualStyleBackColor = True
        '
        'Load_XML
        '
        Me.Load_XML.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Load_XML.Location = New System.Drawing.Point(488, 110)
        Me.Load_XML.Margin = New System.Windows.Forms.Padding(1)
        Me.Load_XML.Name = "Load_XML"
        Me.Load_XML.Size = New System.Drawing.Size(187, 37)
        Me.Load_XML.TabIndex = 7
        Me.Load_XML.Text = "Load Template"
        Me.Load_XML.UseVisualStyleBackColor = True
        '
        'Save_XML
        '
        Me.Save_XML.Enabled = False
        Me.Save_XML.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Save_XML.Location = New System.Drawing.Point(283, 502)
        Me.Save_XML.Margin = New System.Windows.Forms.Padding(1)
        Me.Save_XML.Name = "Save_XML"
        Me.Save_XML.Size = New System.Drawing.Size(187, 37)
        Me.Save_XML.TabIndex = 8
        Me.Save_XML.Text = "Save Data/Template"
        Me.Save_XML.UseVisualStyleBackColor = True
        '
        'AutoView
        '
        Me.AutoView.Enabled = False
        Me.AutoView.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutoView.Location = New System.Drawing.Point(488, 502)
        Me.AutoView.Margin = New System.Windows.Forms.Padding(1)
        Me.AutoView.Name = "AutoView"
        Me.AutoView.Size = New System.Drawing.Size(187, 37)
        Me.AutoView.TabIndex = 9
        Me.AutoView.Text = "Update Inventor"
        Me.AutoView.UseVisualStyleBackColor = True
        '
        'Lbl_Sheets
        '
        Me.Lbl_Sheets.AutoSize = True
        Me.Lbl_Sheets.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Sheets.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Lbl_Sheets.Location = New System.Drawing.Point(49, 160)
        Me.Lbl_Sheets.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Lbl_Sheets.Name = "Lbl_Sheets"
        Me.Lbl_Sheets.Size = New System.Drawing.Size(67, 20)
        Me.Lbl_Sheets.TabIndex = 10
        Me.Lbl_Sheets.Text = "Sheets"
        '
        'Lbl_Views
        '
        Me.Lbl_Views.AutoSize = True
        Me.Lbl_Views.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Views.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Lbl_Views.Location = New System.Drawing.Point(429, 160)
        Me.Lbl_Views.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Lbl_Views.Name = "Lbl_Views"
        Me.Lbl_Views.Size = New System.Drawing.Size(134, 20)
        Me.Lbl_Views.TabIndex = 11
        Me.Lbl_Views.Text = "Drawing Views"
        '
        'Lbl_ViewSave
        '
        Me.Lbl_ViewSave.AutoSize = True
        Me.Lbl_ViewSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_ViewSave.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Lbl_ViewSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Lbl_ViewSave.Location = New System.Drawing.Point(476, 540)
        Me.Lbl_ViewSave.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Lbl_ViewSave.Name = "Lbl_ViewSave"
        Me.Lbl_ViewSave.Size = New System.Drawing.Size(244, 20)
        Me.Lbl_ViewSave.TabIndex = 12
        Me.Lbl_ViewSave.Text = "Note:  Only Saved Data is used"
        Me.Lbl_ViewSave.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lbl_Update
        '
        Me.Lbl_Update.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Lbl_Update.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Update.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Lbl_Update.Location = New System.Drawing.Point(379, 46)
        Me.Lbl_Update.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_Update.Name = "Lbl_Update"
        Me.Lbl_Update.Size = New System.Drawing.Size(400, 18)
        Me.Lbl_Update.TabIndex = 13
        Me.Lbl_Update.Text = "***Update"
        Me.Lbl_Update.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Lbl_Update.Visible = False
        '
        'View_Name
        '
        Me.View_Name.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.View_Name.HeaderText = "View Name"
        Me.View_Name.MinimumWidth = 135
        Me.View_Name.Name = "View_Name"
        Me.View_Name.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.View_Name.Width = 135
        '
        'X_Center
        '
        Me.X_Center.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.X_Center.HeaderText = "X-Center"
        Me.X_Center.MinimumWidth = 65
        Me.X_Center.Name = "X_Center"
        Me.X_Center.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.X_Center.Width = 73
        '
        'Y_Center
        '
        Me.Y_Center.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Y_Center.HeaderText = "Y-Center"
        Me.Y_Center.MinimumWidth = 65
        Me.Y_Center.Name = "Y_Center"
        Me.Y_Center.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Y_Center.Width = 73
        '
        'xWidth
        '
        Me.xWidth.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.xWidth.HeaderText = "Width"
        Me.xWidth.MinimumWidth = 65
        Me.xWidth.Name = "xWidth"
        Me.xWidth.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.xWidth.Width = 65
        '
        'yHeight
        '
        Me.yHeight.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.yHeight.HeaderText = "Height"
        Me.yHeight.MinimumWidth = 65
        Me.yHeight.Name = "yHeight"
        Me.yHeight.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.yHeight.Width = 65
        '
        'Main_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(785, 564)
        Me.Controls.Add(Me.Lbl_ViewSave)
        Me.Controls.Add(Me.Lbl_Views)
        Me.Controls.Add(Me.Lbl_Sheets)
        Me.Controls.Add(Me.AutoView)
        Me.Controls.Add(Me.Save_XML)
        Me.Controls.Add(Me.Load_XML)
        Me.Controls.Add(Me.Load_Views)
        Me.Controls.Add(Me.Sheet_List)
        Me.Controls.Add(Me.License_Info)
        Me.Controls.Add(Me.Lbl_Rev)
        Me.Controls.Add(Me.Img_Autoviewer_Logo)
        Me.Controls.Add(Me.SheetView_DataGrid)
        Me.Controls.Add(Me.Lbl_Update)
        Me.Controls.Add(Me.Register_License)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(1)
        Me.Name = "Main_Form"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AutoViewer R1.2"
        CType(Me.SheetView_DataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Img_Autoviewer_Logo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Img_Autoviewer_Logo As PictureBox
    Friend WithEvents Lbl_Rev As Label
    Friend WithEvents License_Info As Label
    Friend WithEvents Sheet_List As ListBox
    Friend WithEvents Register_License As Button
    Friend WithEvents Load_Views As Button
    Friend WithEvents Load_XML As Button
    Friend WithEvents Save_XML As Button
    Friend WithEvents AutoView As Button
    Friend WithEvents Lbl_Sheets As Label
    Friend WithEvents Lbl_Views As Label
    Friend WithEvents Lbl_ViewSave As Label
    Friend WithEvents Lbl_Update As Label
    Friend WithEvents View_Name As DataGridViewTextBoxColumn
    Friend WithEvents X_Center As DataGridViewTextBoxColumn
    Friend WithEvents Y_Center As DataGridViewTextBoxColumn
    Friend WithEvents xWidth As DataGridViewTextBoxColumn
    Friend WithEvents yHeight As DataGridViewTextBoxColumn
End Class
