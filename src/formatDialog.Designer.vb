<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formatDialog
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(formatDialog))
    Me.panelTrial = New System.Windows.Forms.Panel
    Me.lblTrial = New System.Windows.Forms.Label
    Me.linkTrial = New System.Windows.Forms.LinkLabel
    Me.cmdClose = New System.Windows.Forms.Button
    Me.Label3 = New System.Windows.Forms.Label
    Me.Label2 = New System.Windows.Forms.Label
    Me.listSheets = New System.Windows.Forms.ListBox
    Me.Label1 = New System.Windows.Forms.Label
    Me.txtDescription = New System.Windows.Forms.TextBox
    Me.listFormats = New System.Windows.Forms.ListView
    Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
    Me.ImageListIcons = New System.Windows.Forms.ImageList(Me.components)
    Me.cmdOK = New System.Windows.Forms.Button
    Me.panelLogo = New System.Windows.Forms.Panel
    Me.cmdHelp = New System.Windows.Forms.Button
    Me.contextHelp = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.GoToHelpSiteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.ShowWelcomeScreenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.panelTrial.SuspendLayout()
    Me.contextHelp.SuspendLayout()
    Me.SuspendLayout()
    '
    'panelTrial
    '
    Me.panelTrial.Controls.Add(Me.lblTrial)
    Me.panelTrial.Controls.Add(Me.linkTrial)
    resources.ApplyResources(Me.panelTrial, "panelTrial")
    Me.panelTrial.Name = "panelTrial"
    '
    'lblTrial
    '
    resources.ApplyResources(Me.lblTrial, "lblTrial")
    Me.lblTrial.BackColor = System.Drawing.SystemColors.Control
    Me.lblTrial.ForeColor = System.Drawing.Color.Red
    Me.lblTrial.ImageKey = Global.My.Resources.Resources.error1
    Me.lblTrial.Name = "lblTrial"
    '
    'linkTrial
    '
    resources.ApplyResources(Me.linkTrial, "linkTrial")
    Me.linkTrial.BackColor = System.Drawing.SystemColors.Control
    Me.linkTrial.ImageKey = Global.My.Resources.Resources.error1
    Me.linkTrial.Name = "linkTrial"
    Me.linkTrial.TabStop = True
    '
    'cmdClose
    '
    resources.ApplyResources(Me.cmdClose, "cmdClose")
    Me.cmdClose.ImageKey = Global.My.Resources.Resources.error1
    Me.cmdClose.Name = "cmdClose"
    Me.cmdClose.UseVisualStyleBackColor = True
    '
    'Label3
    '
    resources.ApplyResources(Me.Label3, "Label3")
    Me.Label3.ImageKey = Global.My.Resources.Resources.error1
    Me.Label3.Name = "Label3"
    '
    'Label2
    '
    resources.ApplyResources(Me.Label2, "Label2")
    Me.Label2.ImageKey = Global.My.Resources.Resources.error1
    Me.Label2.Name = "Label2"
    '
    'listSheets
    '
    Me.listSheets.FormattingEnabled = True
    resources.ApplyResources(Me.listSheets, "listSheets")
    Me.listSheets.Name = "listSheets"
    Me.listSheets.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
    '
    'Label1
    '
    resources.ApplyResources(Me.Label1, "Label1")
    Me.Label1.ImageKey = Global.My.Resources.Resources.error1
    Me.Label1.Name = "Label1"
    '
    'txtDescription
    '
    Me.txtDescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    resources.ApplyResources(Me.txtDescription, "txtDescription")
    Me.txtDescription.ForeColor = System.Drawing.Color.Black
    Me.txtDescription.Name = "txtDescription"
    Me.txtDescription.ReadOnly = True
    '
    'listFormats
    '
    Me.listFormats.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
    resources.ApplyResources(Me.listFormats, "listFormats")
    Me.listFormats.FullRowSelect = True
    Me.listFormats.GridLines = True
    Me.listFormats.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
    Me.listFormats.HideSelection = False
    Me.listFormats.LargeImageList = Me.ImageListIcons
    Me.listFormats.MultiSelect = False
    Me.listFormats.Name = "listFormats"
    Me.listFormats.SmallImageList = Me.ImageListIcons
    Me.listFormats.UseCompatibleStateImageBehavior = False
    Me.listFormats.View = System.Windows.Forms.View.Details
    '
    'ColumnHeader1
    '
    resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
    '
    'ImageListIcons
    '
    Me.ImageListIcons.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
    resources.ApplyResources(Me.ImageListIcons, "ImageListIcons")
    Me.ImageListIcons.TransparentColor = System.Drawing.Color.Transparent
    '
    'cmdOK
    '
    resources.ApplyResources(Me.cmdOK, "cmdOK")
    Me.cmdOK.ImageKey = Global.My.Resources.Resources.error1
    Me.cmdOK.Name = "cmdOK"
    Me.cmdOK.UseVisualStyleBackColor = True
    '
    'panelLogo
    '
    Me.panelLogo.BackgroundImage = Global.My.Resources.Resources.Logo_extrasmall
    resources.ApplyResources(Me.panelLogo, "panelLogo")
    Me.panelLogo.Cursor = System.Windows.Forms.Cursors.Hand
    Me.panelLogo.Name = "panelLogo"
    '
    'cmdHelp
    '
    Me.cmdHelp.BackgroundImage = Global.My.Resources.Resources.button_menu_combined
    resources.ApplyResources(Me.cmdHelp, "cmdHelp")
    Me.cmdHelp.ImageKey = Global.My.Resources.Resources.error1
    Me.cmdHelp.Name = "cmdHelp"
    Me.cmdHelp.UseVisualStyleBackColor = True
    '
    'contextHelp
    '
    Me.contextHelp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GoToHelpSiteToolStripMenuItem, Me.ShowWelcomeScreenToolStripMenuItem})
    Me.contextHelp.Name = "contextHelp"
    resources.ApplyResources(Me.contextHelp, "contextHelp")
    '
    'GoToHelpSiteToolStripMenuItem
    '
    Me.GoToHelpSiteToolStripMenuItem.Name = "GoToHelpSiteToolStripMenuItem"
    resources.ApplyResources(Me.GoToHelpSiteToolStripMenuItem, "GoToHelpSiteToolStripMenuItem")
    '
    'ShowWelcomeScreenToolStripMenuItem
    '
    Me.ShowWelcomeScreenToolStripMenuItem.Name = "ShowWelcomeScreenToolStripMenuItem"
    resources.ApplyResources(Me.ShowWelcomeScreenToolStripMenuItem, "ShowWelcomeScreenToolStripMenuItem")
    '
    'formatDialog
    '
    resources.ApplyResources(Me, "$this")
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.panelLogo)
    Me.Controls.Add(Me.cmdOK)
    Me.Controls.Add(Me.cmdHelp)
    Me.Controls.Add(Me.panelTrial)
    Me.Controls.Add(Me.cmdClose)
    Me.Controls.Add(Me.Label3)
    Me.Controls.Add(Me.Label2)
    Me.Controls.Add(Me.listSheets)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.txtDescription)
    Me.Controls.Add(Me.listFormats)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "formatDialog"
    Me.panelTrial.ResumeLayout(False)
    Me.panelTrial.PerformLayout()
    Me.contextHelp.ResumeLayout(False)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents panelLogo As System.Windows.Forms.Panel
  Friend WithEvents cmdOK As System.Windows.Forms.Button
  Friend WithEvents cmdHelp As System.Windows.Forms.Button
  Friend WithEvents panelTrial As System.Windows.Forms.Panel
  Friend WithEvents lblTrial As System.Windows.Forms.Label
  Friend WithEvents linkTrial As System.Windows.Forms.LinkLabel
  Friend WithEvents cmdClose As System.Windows.Forms.Button
  Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents listSheets As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents listFormats As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ImageListIcons As System.Windows.Forms.ImageList
    Friend WithEvents contextHelp As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents GoToHelpSiteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowWelcomeScreenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
