' Shows a dialog that lists the active drawing's sheets and the sheet formats held in the shared
' configArray, then reformats the chosen sheets to the chosen format. Loading fills both lists,
' and the two selection handlers keep selOK and the button labels in step with whether a sheet and
' a format are both selected. On OK, changeFormat runs for every selected sheet: it removes the
' border and title block, sets size and orientation, then adds the configured border and title
' block. Each configArray row is one format, with columns for description, name, size, border,
' title block, orientation and title location.
Imports Inventor

Public Class formatDialog

  ''' <summary>
  ''' When True, the trial panel is shown and readConfig lists only the first rows of configArray.
  ''' </summary>
  Dim isTrial As Boolean = False
  Dim applied As Boolean = False
  ''' <summary>
  ''' True only while at least one sheet and one format are selected; cmdOK_Click reformats only
  ''' when it is set.
  ''' </summary>
  Dim selOK As Boolean = False
  Private Sub formatDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    If isTrial = True Then
      Me.panelTrial.Visible = True
    Else
      Me.panelTrial.Visible = False
    End If
    ' readConfFailed is shared state; when set, the error is shown, the default button is disabled
    ' and the form is closed instead of reading formats.
    If readConfFailed Then
      MsgBox(My.Resources.error1 & vbCrLf & My.Resources.error2, MsgBoxStyle.Critical)
      button1.ButtonDef.Enabled = False
      Me.closeIt()
    Else
      readConfig()
    End If
    ' Image index 0 is the landscape icon and index 1 the portrait icon, matching the indices
    ' readConfig passes per row.
    ImageListIcons.Images.Add(My.Resources.drawing)
    ImageListIcons.Images.Add(My.Resources.drawing_portrait)
    Dim drawDoc As DrawingDocument
    drawDoc = _invApp.ActiveDocument
    Dim validSheet As Integer = 0
    Dim sheet As Sheet
    For Each sheet In drawDoc.Sheets
      Me.listSheets.Items.Add(sheet.Name)
      validSheet = validSheet + 1
    Next
    ' A drawing with no sheets cannot be reformatted, so the dialog closes before selecting the
    ' first entry.
    If validSheet = 0 Then
      MsgBox("Please add a sheet before using the app.", MsgBoxStyle.Exclamation, "Advanced Drawing Resizer")
      Me.close_form()
      Exit Sub
    End If
    Me.listSheets.SelectedIndex = 0
  End Sub
  Public Sub closeIt()
    Me.Close()
  End Sub
  Public Sub close_form()
    Me.Close()
  End Sub
  Public Sub readConfig()
    Me.listFormats.Columns(0).TextAlign = HorizontalAlignment.Left
    Dim newItem As ListViewItem
    Dim amountFormats As Integer = 0
    If isTrial = True Then
      amountFormats = 1
    Else
      ' The last row is left out: with an upper bound of 5, rows 0 to 4 are listed. In trial mode
      ' the loop runs up to index 1 only.
      amountFormats = configArray.GetUpperBound(0) - 1
    End If
    For idx As Integer = configArray.GetLowerBound(0) To amountFormats
      If configArray(idx, 7) = "portrait" Then
        newItem = Me.listFormats.Items.Add(configArray(idx, 1) & "  ", 1)
      Else
        newItem = Me.listFormats.Items.Add(configArray(idx, 1) & "  ", 0)
      End If
      ' Column 0 becomes the item's Tag, which the format selection handler shows as the
      ' description.
      newItem.Tag = configArray(idx, 0)
    Next
  End Sub

  Public Sub changeFormat()
    Dim inventorUnitW As Double
    Dim inventorUnitH As Double
    Dim drawDoc As DrawingDocument
    Dim inventorUnit As DrawingSheetSizeEnum
    Dim sheet As Sheet
    drawDoc = _invApp.ActiveDocument
    ' Only the first selected format is used, and it is applied to every selected sheet.
    Dim listSelFormats As Integer = Me.listFormats.SelectedIndices(0)
    Dim idx As Integer
    Dim titleLocation As TitleBlockLocationEnum
    For idx = 0 To Me.listSheets.SelectedItems.Count - 1
      ' Sheets are looked up by the name shown in the list, not by position.
      sheet = drawDoc.Sheets.Item(Me.listSheets.SelectedItems(idx).ToString)
      ' The border and title block are removed first so new ones can be added; errors are
      ' swallowed, for example when a sheet has none.
      Try
        sheet.Border.Delete()
      Catch ex1 As Exception
      End Try
      Try
        sheet.TitleBlock.Delete()
      Catch ex1 As Exception
      End Try
      ' Reset for each sheet so an unrecognised column 9 value falls back to bottom right.
      titleLocation = TitleBlockLocationEnum.kBottomRightPosition
      Select Case configArray(listSelFormats, 4)
        Case "A0"
          inventorUnit = DrawingSheetSizeEnum.kA0DrawingSheetSize
        Case "A1"
          inventorUnit = DrawingSheetSizeEnum.kA1DrawingSheetSize
        Case "A2"
          inventorUnit = DrawingSheetSizeEnum.kA2DrawingSheetSize
        Case "A3"
          inventorUnit = DrawingSheetSizeEnum.kA3DrawingSheetSize
        Case "A4"
          inventorUnit = DrawingSheetSizeEnum.kA4DrawingSheetSize
        Case "A"
          inventorUnit = DrawingSheetSizeEnum.kADrawingSheetSize
        Case "B"
          inventorUnit = DrawingSheetSizeEnum.kBDrawingSheetSize
        Case "C"
          inventorUnit = DrawingSheetSizeEnum.kCDrawingSheetSize
        Case "D"
          inventorUnit = DrawingSheetSizeEnum.kDDrawingSheetSize
        Case "E"
          inventorUnit = DrawingSheetSizeEnum.kEDrawingSheetSize
        Case "F"
          inventorUnit = DrawingSheetSizeEnum.kFDrawingSheetSize
        Case "Custom"
          inventorUnit = DrawingSheetSizeEnum.kCustomDrawingSheetSize
        Case "9x12"
          inventorUnit = DrawingSheetSizeEnum.k9x12InDrawingSheetSize
        Case "12x18"
          inventorUnit = DrawingSheetSizeEnum.k12x18InDrawingSheetSize
        Case "18x24"
          inventorUnit = DrawingSheetSizeEnum.k18x24InDrawingSheetSize
        Case "24x36"
          inventorUnit = DrawingSheetSizeEnum.k24x36InDrawingSheetSize
        Case "36x48"
          inventorUnit = DrawingSheetSizeEnum.k36x48InDrawingSheetSize
        Case "30x42"
          inventorUnit = DrawingSheetSizeEnum.k30x42InDrawingSheetSize
      End Select
      Select Case configArray(listSelFormats, 9)
        Case "bottom_right"
          titleLocation = TitleBlockLocationEnum.kBottomRightPosition
        Case "bottom_left"
          titleLocation = TitleBlockLocationEnum.kBottomLeftPosition
        Case "top_right"
          titleLocation = TitleBlockLocationEnum.kTopRightPosition
        Case "top_left"
          titleLocation = TitleBlockLocationEnum.kTopLeftPosition
      End Select
      Try
        ' If no size case has matched yet, inventorUnit is still zero and tests False, so error4
        ' is shown and the remaining sheets are skipped.
        If inventorUnit Then
          sheet.Size = inventorUnit
        Else
          MsgBox(My.Resources.error4, MsgBoxStyle.Exclamation, "Advanced Drawing Resizer")
          Exit For
        End If
      Catch ex1 As Exception
      End Try
      Try
        If configArray(listSelFormats, 4) = "Custom" Then
          ' Column 2 and 3 values are divided by 10, so a width of 4200 becomes 420 on the sheet.
          inventorUnitW = System.Convert.ToDouble(configArray(listSelFormats, 2)) / 10
          inventorUnitH = System.Convert.ToDouble(configArray(listSelFormats, 3)) / 10
          sheet.Orientation = PageOrientationTypeEnum.kLandscapePageOrientation
          sheet.Width = inventorUnitW
          sheet.Height = inventorUnitH
        Else
          Select Case configArray(listSelFormats, 7)
            Case "portrait"
              sheet.Orientation = PageOrientationTypeEnum.kPortraitPageOrientation
            Case "landscape"
              sheet.Orientation = PageOrientationTypeEnum.kLandscapePageOrientation
          End Select
        End If
      Catch ex1 As Exception
      End Try
      Try
        ' Column 5 selects the border: "default" adds the standard border, "-" adds none, and any
        ' other value names a border to add.
        If configArray(listSelFormats, 5) = "default" Then
          sheet.AddDefaultBorder()
        Else
          If Not configArray(listSelFormats, 5) = "-" Then
            sheet.AddBorder(configArray(listSelFormats, 5))
          End If
        End If
      Catch ex1 As Exception
      End Try
      Try
        ' A title block is added only when column 8 is "true" and column 6 names one, placed at
        ' the location chosen above.
        If configArray(listSelFormats, 8) = "true" And Not configArray(listSelFormats, 6) = "-" Then
          sheet.AddTitleBlock(configArray(listSelFormats, 6), titleLocation)
        End If
      Catch ex1 As Exception
      End Try
      ' The view is refitted after each sheet so the resized sheet is fully visible.
      _invApp.ActiveView.Fit(True)
    Next
  End Sub

  Private Sub listFormats_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listFormats.SelectedIndexChanged
    ' With a format and a sheet selected, OK applies and Close is enabled; otherwise OK only
    ' closes or cancels and selOK is cleared.
    If Me.listFormats.SelectedItems.Count > 0 Then
      If Me.listFormats.SelectedItems(0).Tag <> "" Then
        Me.txtDescription.Text = Me.listFormats.SelectedItems(0).Tag
      End If
      If Me.listSheets.SelectedIndices.Count > 0 Then
        Me.applied = False
        Me.cmdClose.Enabled = True
        Me.cmdOK.Text = "OK"
        Me.selOK = True
      Else
        Me.cmdClose.Enabled = False
        Me.cmdOK.Text = My.Resources.lbl_close
        Me.selOK = False
      End If
    Else
      Me.cmdClose.Enabled = False
      Me.cmdOK.Text = My.Resources.lbl_cancel
      Me.selOK = False
    End If
  End Sub

  Private Sub listSheets_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listSheets.SelectedIndexChanged
    ' Mirrors the format handler so either list changing reevaluates whether applying is possible.
    If Me.listSheets.SelectedIndices.Count < 1 Or Me.listFormats.SelectedIndices.Count < 1 Then
      Me.cmdClose.Enabled = False
      Me.cmdOK.Text = My.Resources.lbl_close
      Me.selOK = False
    Else
      Me.applied = False
      Me.selOK = True
      Me.cmdClose.Enabled = True
      Me.cmdOK.Text = "OK"
    End If
  End Sub

  Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    ' The dialog is hidden while changeFormat runs and shown again afterwards, with OK disabled
    ' and applied set.
    Me.cmdOK.Enabled = False
    Me.applied = True
    Me.Hide()
    changeFormat()
    Me.Show()
  End Sub
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
    Me.Close()
  End Sub
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
    ' Without a valid selection the click only closes the dialog.
    If Me.selOK Then
      Me.Hide()
      changeFormat()
    End If
    Me.Close()
  End Sub

    Private Sub panelLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles panelLogo.Click
        System.Diagnostics.Process.Start("http://www.cadvendor.example/")
    End Sub

  Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
    ' show help menu
    Me.contextHelp.Show(Me.cmdHelp, 0, Me.cmdHelp.Height)
  End Sub

  Private Sub GoToHelpSiteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoToHelpSiteToolStripMenuItem.Click
    System.Diagnostics.Process.Start(My.Resources.link_help)
  End Sub

  Private Sub ShowWelcomeScreenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowWelcomeScreenToolStripMenuItem.Click
    Dim welcomePage = New welcomeScreen()
    welcomePage.Show()
    ' Kept on top so the welcome screen is not hidden behind the application window.
    welcomePage.TopMost = True
  End Sub

  Private Sub linkTrial_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkTrial.LinkClicked
    System.Diagnostics.Process.Start(My.Resources.link_fullver)
  End Sub
End Class
