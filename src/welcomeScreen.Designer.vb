<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class welcomeScreen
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(welcomeScreen))
        Me.checkShowAtStart = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblConfPathMessage = New System.Windows.Forms.Label()
        Me.txtConfFilePath = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblOpenWebsite = New System.Windows.Forms.Label()
        Me.cmdDownPDF = New System.Windows.Forms.Button()
        Me.cmdDownZip = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'checkShowAtStart
        '
        resources.ApplyResources(Me.checkShowAtStart, "checkShowAtStart")
        Me.checkShowAtStart.Name = "checkShowAtStart"
        Me.checkShowAtStart.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackgroundImage = Global.My.Resources.Resources.drawingresizer_icon
        Me.Panel1.Name = "Panel1"
        '
        'cmdClose
        '
        resources.ApplyResources(Me.cmdClose, "cmdClose")
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackgroundImage = Global.My.Resources.Resources.Logo_extrasmall
        Me.Panel2.Name = "Panel2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'lblConfPathMessage
        '
        resources.ApplyResources(Me.lblConfPathMessage, "lblConfPathMessage")
        Me.lblConfPathMessage.Name = "lblConfPathMessage"
        '
        'txtConfFilePath
        '
        resources.ApplyResources(Me.txtConfFilePath, "txtConfFilePath")
        Me.txtConfFilePath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtConfFilePath.Name = "txtConfFilePath"
        Me.txtConfFilePath.ReadOnly = True
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'lblOpenWebsite
        '
        resources.ApplyResources(Me.lblOpenWebsite, "lblOpenWebsite")
        Me.lblOpenWebsite.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblOpenWebsite.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblOpenWebsite.Name = "lblOpenWebsite"
        '
        'cmdDownPDF
        '
        resources.ApplyResources(Me.cmdDownPDF, "cmdDownPDF")
        Me.cmdDownPDF.Name = "cmdDownPDF"
        Me.cmdDownPDF.UseVisualStyleBackColor = True
        '
        'cmdDownZip
        '
        resources.ApplyResources(Me.cmdDownZip, "cmdDownZip")
        Me.cmdDownZip.Name = "cmdDownZip"
        Me.cmdDownZip.UseVisualStyleBackColor = True
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'cmdDelete
        '
        resources.ApplyResources(Me.cmdDelete, "cmdDelete")
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'welcomeScreen
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.cmdDownZip)
        Me.Controls.Add(Me.cmdDownPDF)
        Me.Controls.Add(Me.lblOpenWebsite)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtConfFilePath)
        Me.Controls.Add(Me.lblConfPathMessage)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.checkShowAtStart)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "welcomeScreen"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents checkShowAtStart As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblConfPathMessage As System.Windows.Forms.Label
    Friend WithEvents txtConfFilePath As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblOpenWebsite As System.Windows.Forms.Label
    Friend WithEvents cmdDownPDF As System.Windows.Forms.Button
    Friend WithEvents cmdDownZip As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
End Class
