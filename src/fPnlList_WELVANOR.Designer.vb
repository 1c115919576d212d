<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fPnlList_WELVANOR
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
        Me.lsw = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lsw
        '
        Me.lsw.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lsw.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsw.FullRowSelect = True
        Me.lsw.Location = New System.Drawing.Point(0, 0)
        Me.lsw.MultiSelect = False
        Me.lsw.Name = "lsw"
        Me.lsw.Size = New System.Drawing.Size(404, 230)
        Me.lsw.TabIndex = 0
        Me.lsw.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = ""
        Me.ColumnHeader1.Width = 240
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = ""
        Me.ColumnHeader2.Width = 140
        '
        'btnOK
        '
        Me.btnOK.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnOK.Location = New System.Drawing.Point(0, 230)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(404, 32)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        '
        'fPnlList_WELVANOR
        '
        Me.AcceptButton = Me.btnOK
        Me.Controls.Add(Me.lsw)
        Me.Controls.Add(Me.btnOK)
        Me.Name = "fPnlList_WELVANOR"
        Me.Size = New System.Drawing.Size(420, 300)
        Me.Text = "1759 Nuova programmazione"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lsw As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnOK As System.Windows.Forms.Button
End Class
