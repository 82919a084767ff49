<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.colDateTime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAction = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colData = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colResult = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TxFilePath = New System.Windows.Forms.TextBox()
        Me.BtImport = New System.Windows.Forms.Button()
        Me.BtSave = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxSavePath = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDateTime, Me.colType, Me.colAction, Me.colData, Me.colResult})
        Me.DataGridView1.Location = New System.Drawing.Point(13, 41)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(549, 433)
        Me.DataGridView1.TabIndex = 0
        '
        'colDateTime
        '
        Me.colDateTime.HeaderText = "日付"
        Me.colDateTime.Name = "colDateTime"
        Me.colDateTime.ReadOnly = True
        Me.colDateTime.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colType
        '
        Me.colType.HeaderText = "タイプ"
        Me.colType.Name = "colType"
        Me.colType.ReadOnly = True
        Me.colType.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colAction
        '
        Me.colAction.HeaderText = "アクション"
        Me.colAction.Name = "colAction"
        Me.colAction.ReadOnly = True
        Me.colAction.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colData
        '
        Me.colData.HeaderText = "データ"
        Me.colData.Name = "colData"
        Me.colData.ReadOnly = True
        Me.colData.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colResult
        '
        Me.colResult.HeaderText = "結果"
        Me.colResult.Name = "colResult"
        Me.colResult.ReadOnly = True
        Me.colResult.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'TxFilePath
        '
        Me.TxFilePath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxFilePath.Location = New System.Drawing.Point(57, 13)
        Me.TxFilePath.Name = "TxFilePath"
        Me.TxFilePath.Size = New System.Drawing.Size(363, 19)
        Me.TxFilePath.TabIndex = 1
        '
        'BtImport
        '
        Me.BtImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtImport.Location = New System.Drawing.Point(426, 7)
        Me.BtImport.Name = "BtImport"
        Me.BtImport.Size = New System.Drawing.Size(136, 30)
        Me.BtImport.TabIndex = 2
        Me.BtImport.Text = "データ取込み"
        Me.BtImport.UseVisualStyleBackColor = True
        '
        'BtSave
        '
        Me.BtSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtSave.Location = New System.Drawing.Point(426, 478)
        Me.BtSave.Name = "BtSave"
        Me.BtSave.Size = New System.Drawing.Size(136, 30)
        Me.BtSave.TabIndex = 2
        Me.BtSave.Text = "データ保存"
        Me.BtSave.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "取込元"
        '
        'TxSavePath
        '
        Me.TxSavePath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxSavePath.Location = New System.Drawing.Point(57, 484)
        Me.TxSavePath.Name = "TxSavePath"
        Me.TxSavePath.Size = New System.Drawing.Size(363, 19)
        Me.TxSavePath.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 487)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "保存先"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(574, 509)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BtSave)
        Me.Controls.Add(Me.BtImport)
        Me.Controls.Add(Me.TxSavePath)
        Me.Controls.Add(Me.TxFilePath)
        Me.Controls.Add(Me.DataGridView1)
        Me.MinimumSize = New System.Drawing.Size(400, 200)
        Me.Name = "Form1"
        Me.Text = "MS3390tool"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents TxFilePath As System.Windows.Forms.TextBox
    Friend WithEvents BtImport As System.Windows.Forms.Button
    Friend WithEvents BtSave As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxSavePath As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents colDateTime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAction As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colData As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colResult As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
