Partial Public Class MultiColumnCombo
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
    Friend WithEvents LstCombo As System.Windows.Forms.ListView
    Friend WithEvents ComboMultiColumn As System.Windows.Forms.ComboBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LstCombo = New System.Windows.Forms.ListView
        Me.ComboMultiColumn = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'LstCombo
        '
        Me.LstCombo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LstCombo.FullRowSelect = True
        Me.LstCombo.GridLines = True
        Me.LstCombo.Location = New System.Drawing.Point(0, 22)
        Me.LstCombo.MultiSelect = False
        Me.LstCombo.Name = "LstCombo"
        Me.LstCombo.Size = New System.Drawing.Size(120, 104)
        Me.LstCombo.TabIndex = 2
        Me.LstCombo.View = System.Windows.Forms.View.Details
        Me.LstCombo.Visible = False
        '
        'ComboMultiColumn
        '
        Me.ComboMultiColumn.Name = "ComboMultiColumn"
        Me.ComboMultiColumn.Size = New System.Drawing.Size(120, 21)
        Me.ComboMultiColumn.TabIndex = 3
        '
        'MultiColumnCombo
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ComboMultiColumn, Me.LstCombo})
        Me.Name = "MultiColumnCombo"
        Me.Size = New System.Drawing.Size(120, 24)
        Me.ResumeLayout(False)

    End Sub

End Class
