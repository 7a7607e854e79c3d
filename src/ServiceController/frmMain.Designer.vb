Namespace ServiceController
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents tbpServices As System.Windows.Forms.TabPage
    Friend WithEvents lvwServices As System.Windows.Forms.ListView
    Friend WithEvents lchCaptions As System.Windows.Forms.ColumnHeader
    Friend WithEvents lchNames As System.Windows.Forms.ColumnHeader
    Friend WithEvents lchState As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdParar As System.Windows.Forms.Button
    Friend WithEvents cmdIniciar As System.Windows.Forms.Button
    Friend WithEvents cmdSair As System.Windows.Forms.Button
    Friend WithEvents cmdAtualiza As System.Windows.Forms.Button
    Friend WithEvents lnk As System.Windows.Forms.LinkLabel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cmdSair = New System.Windows.Forms.Button()
        Me.cmdParar = New System.Windows.Forms.Button()
        Me.lchState = New System.Windows.Forms.ColumnHeader()
        Me.cmdIniciar = New System.Windows.Forms.Button()
        Me.tbpServices = New System.Windows.Forms.TabPage()
        Me.lnk = New System.Windows.Forms.LinkLabel()
        Me.cmdAtualiza = New System.Windows.Forms.Button()
        Me.lvwServices = New System.Windows.Forms.ListView()
        Me.lchCaptions = New System.Windows.Forms.ColumnHeader()
        Me.lchNames = New System.Windows.Forms.ColumnHeader()
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.tbpServices.SuspendLayout()
        Me.tabMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdSair
        '
        Me.cmdSair.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSair.Location = New System.Drawing.Point(376, 296)
        Me.cmdSair.Name = "cmdSair"
        Me.cmdSair.Size = New System.Drawing.Size(76, 24)
        Me.cmdSair.TabIndex = 1
        Me.cmdSair.Text = "Sair"
        '
        'cmdParar
        '
        Me.cmdParar.Enabled = False
        Me.cmdParar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdParar.Location = New System.Drawing.Point(260, 232)
        Me.cmdParar.Name = "cmdParar"
        Me.cmdParar.Size = New System.Drawing.Size(84, 24)
        Me.cmdParar.TabIndex = 1
        Me.cmdParar.Text = "Parar Serviço"
        '
        'lchState
        '
        Me.lchState.Text = "Estado"
        Me.lchState.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.lchState.Width = 100
        '
        'cmdIniciar
        '
        Me.cmdIniciar.Enabled = False
        Me.cmdIniciar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdIniciar.Location = New System.Drawing.Point(348, 232)
        Me.cmdIniciar.Name = "cmdIniciar"
        Me.cmdIniciar.Size = New System.Drawing.Size(84, 24)
        Me.cmdIniciar.TabIndex = 1
        Me.cmdIniciar.Text = "Iniciar Serviço"
        '
        'tbpServices
        '
        Me.tbpServices.Controls.Add(Me.lnk)
        Me.tbpServices.Controls.Add(Me.cmdAtualiza)
        Me.tbpServices.Controls.Add(Me.cmdIniciar)
        Me.tbpServices.Controls.Add(Me.cmdParar)
        Me.tbpServices.Controls.Add(Me.lvwServices)
        Me.tbpServices.Location = New System.Drawing.Point(4, 22)
        Me.tbpServices.Name = "tbpServices"
        Me.tbpServices.Size = New System.Drawing.Size(440, 262)
        Me.tbpServices.TabIndex = 0
        Me.tbpServices.Text = "Windows - Serviços"
        Me.tbpServices.UseVisualStyleBackColor = True
        '
        'lnk
        '
        Me.lnk.Location = New System.Drawing.Point(12, 236)
        Me.lnk.Name = "lnk"
        Me.lnk.Size = New System.Drawing.Size(144, 16)
        Me.lnk.TabIndex = 2
        Me.lnk.TabStop = True
        Me.lnk.Text = "www.exemplo.example"
        '
        'cmdAtualiza
        '
        Me.cmdAtualiza.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAtualiza.Location = New System.Drawing.Point(156, 232)
        Me.cmdAtualiza.Name = "cmdAtualiza"
        Me.cmdAtualiza.Size = New System.Drawing.Size(84, 24)
        Me.cmdAtualiza.TabIndex = 1
        Me.cmdAtualiza.Text = "Atualiza"
        '
        'lvwServices
        '
        Me.lvwServices.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lchCaptions, Me.lchNames, Me.lchState})
        Me.lvwServices.FullRowSelect = True
        Me.lvwServices.GridLines = True
        Me.lvwServices.Location = New System.Drawing.Point(8, 8)
        Me.lvwServices.Name = "lvwServices"
        Me.lvwServices.Size = New System.Drawing.Size(424, 220)
        Me.lvwServices.TabIndex = 0
        Me.lvwServices.UseCompatibleStateImageBehavior = False
        Me.lvwServices.View = System.Windows.Forms.View.Details
        '
        'lchCaptions
        '
        Me.lchCaptions.Text = "Serviço"
        Me.lchCaptions.Width = 200
        '
        'lchNames
        '
        Me.lchNames.Text = "Nome Real"
        Me.lchNames.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.lchNames.Width = 100
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.tbpServices)
        Me.tabMain.Location = New System.Drawing.Point(4, 4)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(448, 288)
        Me.tabMain.TabIndex = 0
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(456, 323)
        Me.Controls.Add(Me.cmdSair)
        Me.Controls.Add(Me.tabMain)
        Me.Name = "frmMain"
        Me.Text = "Serviços do Windows"
        Me.tbpServices.ResumeLayout(False)
        Me.tabMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
