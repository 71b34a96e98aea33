Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDbSearch
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.LblFilter = New System.Windows.Forms.Label()
        Me.TxtSearch = New System.Windows.Forms.TextBox()
        Me.BtSearch = New System.Windows.Forms.Button()
        Me.CmbFilter = New System.Windows.Forms.ComboBox()
        Me.DataGridResult = New System.Windows.Forms.DataGridView()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.DataGridResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.05008!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0313!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 67.91862!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 149.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.LblFilter, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtSearch, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.BtSearch, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CmbFilter, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(773, 30)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'LblFilter
        '
        Me.LblFilter.AutoSize = True
        Me.LblFilter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblFilter.Location = New System.Drawing.Point(3, 5)
        Me.LblFilter.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.LblFilter.Name = "LblFilter"
        Me.LblFilter.Size = New System.Drawing.Size(69, 25)
        Me.LblFilter.TabIndex = 0
        Me.LblFilter.Text = "Search"
        '
        'TxtSearch
        '
        Me.TxtSearch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtSearch.Location = New System.Drawing.Point(202, 5)
        Me.TxtSearch.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.TxtSearch.Name = "TxtSearch"
        Me.TxtSearch.Size = New System.Drawing.Size(417, 20)
        Me.TxtSearch.TabIndex = 1
        '
        'BtSearch
        '
        Me.BtSearch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtSearch.Location = New System.Drawing.Point(625, 5)
        Me.BtSearch.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.BtSearch.Name = "BtSearch"
        Me.BtSearch.Size = New System.Drawing.Size(145, 22)
        Me.BtSearch.TabIndex = 2
        Me.BtSearch.Text = "Search"
        Me.BtSearch.UseVisualStyleBackColor = True
        '
        'CmbFilter
        '
        Me.CmbFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbFilter.FormattingEnabled = True
        Me.CmbFilter.Items.AddRange(New Object() {"Commencant", "Comprenant"})
        Me.CmbFilter.Location = New System.Drawing.Point(78, 3)
        Me.CmbFilter.Name = "CmbFilter"
        Me.CmbFilter.Size = New System.Drawing.Size(118, 21)
        Me.CmbFilter.TabIndex = 3
        '
        'DataGridResult
        '
        Me.DataGridResult.AllowUserToAddRows = False
        Me.DataGridResult.AllowUserToDeleteRows = False
        Me.DataGridResult.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridResult.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridResult.Location = New System.Drawing.Point(0, 30)
        Me.DataGridResult.MultiSelect = False
        Me.DataGridResult.Name = "DataGridResult"
        Me.DataGridResult.ReadOnly = True
        Me.DataGridResult.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.DataGridResult.RowTemplate.ReadOnly = True
        Me.DataGridResult.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridResult.Size = New System.Drawing.Size(773, 409)
        Me.DataGridResult.TabIndex = 1
        '
        'FrmDbSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(773, 439)
        Me.Controls.Add(Me.DataGridResult)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmDbSearch"
        Me.Text = "Search"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.DataGridResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LblFilter As System.Windows.Forms.Label
    Friend WithEvents TxtSearch As System.Windows.Forms.TextBox
    Friend WithEvents DataGridResult As System.Windows.Forms.DataGridView
    Friend WithEvents BtSearch As System.Windows.Forms.Button
    Friend WithEvents CmbFilter As System.Windows.Forms.ComboBox
End Class
End Namespace
