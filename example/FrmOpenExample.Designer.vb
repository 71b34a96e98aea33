<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmOpenExample
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Tabs = New System.Windows.Forms.TabControl()
        Me.TabPrest = New System.Windows.Forms.TabPage()
        Me.TabTree = New System.Windows.Forms.TabPage()
        Me.LblCode = New System.Windows.Forms.Label()
        Me.SearchPrest = New DordeRex.Windows.Forms.Search()
        Me.LblResult = New System.Windows.Forms.Label()
        Me.TxtComment = New System.Windows.Forms.TextBox()
        Me.BtOffLine = New System.Windows.Forms.Button()
        Me.BtCancel = New System.Windows.Forms.Button()
        Me.TreeFolders = New DordeRex.Windows.TreeView()
        Me.LblPath = New System.Windows.Forms.Label()
        Me.Tabs.SuspendLayout()
        Me.TabPrest.SuspendLayout()
        Me.TabTree.SuspendLayout()
        Me.SuspendLayout()
        '
        'Tabs
        '
        Me.Tabs.Controls.Add(Me.TabPrest)
        Me.Tabs.Controls.Add(Me.TabTree)
        Me.Tabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tabs.Name = "Tabs"
        '
        'TabPrest
        '
        Me.TabPrest.Controls.Add(Me.LblCode)
        Me.TabPrest.Controls.Add(Me.SearchPrest)
        Me.TabPrest.Controls.Add(Me.LblResult)
        Me.TabPrest.Controls.Add(Me.TxtComment)
        Me.TabPrest.Controls.Add(Me.BtOffLine)
        Me.TabPrest.Controls.Add(Me.BtCancel)
        Me.TabPrest.Name = "TabPrest"
        Me.TabPrest.Text = "Prestation"
        '
        'LblCode
        '
        Me.LblCode.AutoSize = True
        Me.LblCode.Location = New System.Drawing.Point(12, 18)
        Me.LblCode.Name = "LblCode"
        Me.LblCode.Text = "Code"
        '
        'SearchPrest
        '
        Me.SearchPrest.Key = "PrestCode"
        Me.SearchPrest.Lg = "FR"
        Me.SearchPrest.Location = New System.Drawing.Point(60, 12)
        Me.SearchPrest.Name = "SearchPrest"
        Me.SearchPrest.PSName = "ExamplePrestations"
        Me.SearchPrest.Size = New System.Drawing.Size(372, 27)
        Me.SearchPrest.TabIndex = 0
        '
        'LblResult
        '
        Me.LblResult.Location = New System.Drawing.Point(12, 50)
        Me.LblResult.Name = "LblResult"
        Me.LblResult.Size = New System.Drawing.Size(370, 40)
        '
        'TxtComment
        '
        Me.TxtComment.Location = New System.Drawing.Point(63, 95)
        Me.TxtComment.Name = "TxtComment"
        Me.TxtComment.Size = New System.Drawing.Size(332, 20)
        Me.TxtComment.TabIndex = 1
        '
        'BtOffLine
        '
        Me.BtOffLine.Location = New System.Drawing.Point(12, 130)
        Me.BtOffLine.Name = "BtOffLine"
        Me.BtOffLine.Size = New System.Drawing.Size(140, 23)
        Me.BtOffLine.TabIndex = 2
        Me.BtOffLine.Text = "Alerte hors ligne"
        '
        'BtCancel
        '
        Me.BtCancel.Location = New System.Drawing.Point(320, 130)
        Me.BtCancel.Name = "BtCancel"
        Me.BtCancel.Size = New System.Drawing.Size(75, 23)
        Me.BtCancel.TabIndex = 3
        Me.BtCancel.Text = "Annuler"
        '
        'TabTree
        '
        Me.TabTree.Controls.Add(Me.TreeFolders)
        Me.TabTree.Controls.Add(Me.LblPath)
        Me.TabTree.Name = "TabTree"
        Me.TabTree.Text = "Dossiers"
        '
        'TreeFolders
        '
        Me.TreeFolders.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeFolders.Name = "TreeFolders"
        '
        'LblPath
        '
        Me.LblPath.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LblPath.Name = "LblPath"
        Me.LblPath.Size = New System.Drawing.Size(390, 20)
        '
        'FrmOpenExample
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(450, 200)
        Me.Controls.Add(Me.Tabs)
        Me.Name = "FrmOpenExample"
        Me.Text = "DordeRex.Windows"
        Me.Tabs.ResumeLayout(False)
        Me.TabPrest.ResumeLayout(False)
        Me.TabPrest.PerformLayout()
        Me.TabTree.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Tabs As System.Windows.Forms.TabControl
    Friend WithEvents TabPrest As System.Windows.Forms.TabPage
    Friend WithEvents TabTree As System.Windows.Forms.TabPage
    Friend WithEvents LblCode As System.Windows.Forms.Label
    Friend WithEvents SearchPrest As DordeRex.Windows.Forms.Search
    Friend WithEvents LblResult As System.Windows.Forms.Label
    Friend WithEvents TxtComment As System.Windows.Forms.TextBox
    Friend WithEvents BtOffLine As System.Windows.Forms.Button
    Friend WithEvents BtCancel As System.Windows.Forms.Button
    Friend WithEvents TreeFolders As DordeRex.Windows.TreeView
    Friend WithEvents LblPath As System.Windows.Forms.Label
End Class
