<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSelect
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
        Me.LblSearch = New System.Windows.Forms.Label()
        Me.TxtSearch = New System.Windows.Forms.TextBox()
        Me.DGV_GroupList = New System.Windows.Forms.DataGridView()
        Me.BtnSelect = New System.Windows.Forms.Button()
        Me.BtnCopyAllNumbers = New System.Windows.Forms.Button()
        CType(Me.DGV_GroupList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LblSearch
        '
        Me.LblSearch.AutoSize = True
        Me.LblSearch.Location = New System.Drawing.Point(12, 15)
        Me.LblSearch.Name = "LblSearch"
        Me.LblSearch.Size = New System.Drawing.Size(45, 15)
        Me.LblSearch.TabIndex = 0
        Me.LblSearch.Text = "Search"
        '
        'TxtSearch
        '
        Me.TxtSearch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtSearch.Location = New System.Drawing.Point(66, 12)
        Me.TxtSearch.Name = "TxtSearch"
        Me.TxtSearch.Size = New System.Drawing.Size(306, 23)
        Me.TxtSearch.TabIndex = 1
        '
        'DGV_GroupList
        '
        Me.DGV_GroupList.AllowUserToAddRows = False
        Me.DGV_GroupList.AllowUserToDeleteRows = False
        Me.DGV_GroupList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_GroupList.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DGV_GroupList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_GroupList.Location = New System.Drawing.Point(12, 41)
        Me.DGV_GroupList.Name = "DGV_GroupList"
        Me.DGV_GroupList.ReadOnly = True
        Me.DGV_GroupList.Size = New System.Drawing.Size(360, 300)
        Me.DGV_GroupList.TabIndex = 2
        '
        'BtnSelect
        '
        Me.BtnSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnSelect.Location = New System.Drawing.Point(272, 350)
        Me.BtnSelect.Name = "BtnSelect"
        Me.BtnSelect.Size = New System.Drawing.Size(100, 30)
        Me.BtnSelect.TabIndex = 3
        Me.BtnSelect.Text = "Select"
        Me.BtnSelect.UseVisualStyleBackColor = True
        '
        'BtnCopyAllNumbers
        '
        Me.BtnCopyAllNumbers.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnCopyAllNumbers.Location = New System.Drawing.Point(12, 350)
        Me.BtnCopyAllNumbers.Name = "BtnCopyAllNumbers"
        Me.BtnCopyAllNumbers.Size = New System.Drawing.Size(140, 30)
        Me.BtnCopyAllNumbers.TabIndex = 4
        Me.BtnCopyAllNumbers.Text = "Copy All Numbers"
        Me.BtnCopyAllNumbers.UseVisualStyleBackColor = True
        Me.BtnCopyAllNumbers.Visible = False
        '
        'FrmSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 392)
        Me.Controls.Add(Me.BtnCopyAllNumbers)
        Me.Controls.Add(Me.BtnSelect)
        Me.Controls.Add(Me.DGV_GroupList)
        Me.Controls.Add(Me.TxtSearch)
        Me.Controls.Add(Me.LblSearch)
        Me.MinimizeBox = False
        Me.Name = "FrmSelect"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select"
        CType(Me.DGV_GroupList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblSearch As Label
    Friend WithEvents TxtSearch As TextBox
    Friend WithEvents DGV_GroupList As DataGridView
    Friend WithEvents BtnSelect As Button
    Friend WithEvents BtnCopyAllNumbers As Button
End Class
