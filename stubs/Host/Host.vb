' Stand-in for the CAD host program. It builds a drawing with the sheets named on the command line
' and the ribbon panel that the add-in uses, loads the add-in as the host does, and shows one
' window with the add-in's buttons and each sheet's state. Closing the window unloads the add-in
' and keeps the panel's controls, by internal name, for the next start (KeptControlsFile).

Public Module Host

    ''' <summary>
    ''' The host application with a drawing of the named sheets (each A4, landscape, with the
    ''' default border and a title block) and the ribbon Drawing / id_TabPlaceViews /
    ''' id_PanelD_PlaceViewsModify.
    ''' </summary>
    Public Function CreateApplication(ByVal sheetNames As IEnumerable(Of String)) As Inventor.Application
        Dim app As New Inventor.Application With {.ActiveDocument = New Inventor.DrawingDocument}
        For Each sheetName As String In sheetNames
            Dim sheet As New Inventor.Sheet With {.Name = sheetName, .Size = Inventor.DrawingSheetSizeEnum.kA4DrawingSheetSize,
                                                  .Orientation = Inventor.PageOrientationTypeEnum.kLandscapePageOrientation, .Width = 29.7, .Height = 21}
            sheet.AddDefaultBorder()
            sheet.AddTitleBlock("DIN")
            app.ActiveDocument.Sheets.Add(sheet)
        Next
        Dim tab As New Inventor.RibbonTab
        tab.RibbonPanels.Add("id_PanelD_PlaceViewsModify", New Inventor.RibbonPanel)
        Dim ribbon As New Inventor.Ribbon
        ribbon.RibbonTabs.Add("id_TabPlaceViews", tab)
        app.UserInterfaceManager.Ribbons.Add("Drawing", ribbon)
        Return app
    End Function

    ''' <summary>The buttons that the add-in placed on its panel.</summary>
    Public Function PanelButtons(ByVal app As Inventor.Application) As Inventor.CommandControls
        Return app.UserInterfaceManager.Ribbons("Drawing").RibbonTabs("id_TabPlaceViews").RibbonPanels("id_PanelD_PlaceViewsModify").CommandControls
    End Function

    ''' <summary>One line for a sheet: name, size, orientation, width and height, border, title block.</summary>
    Public Function DescribeSheet(ByVal sheet As Inventor.Sheet) As String
        Dim border As String = If(sheet.Border Is Nothing, "-", sheet.Border.Name)
        Dim titleBlock As String = If(sheet.TitleBlock Is Nothing, "-", sheet.TitleBlock.Name & " at " & sheet.TitleBlock.Position.ToString())
        Return String.Format("{0}: {1}, {2}, {3} x {4}, border {5}, title block {6}", sheet.Name, sheet.Size, sheet.Orientation, sheet.Width, sheet.Height, border, titleBlock)
    End Function

    ''' <summary>Where the host keeps the panel's controls between starts; delete it to start as on the first load ever.</summary>
    Public ReadOnly KeptControlsFile As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "HostStandIn", "ribbon_controls.txt")

    ''' <summary>What the host keeps of the panel for the next start: the internal names of its controls.</summary>
    Public Function KeptControls(ByVal app As Inventor.Application) As String()
        Return PanelButtons(app).Select(Function(definition) definition.InternalName).ToArray()
    End Function

    ''' <summary>
    ''' Loads the add-in as the host does. With no kept controls it is the add-in's first load ever
    ''' (loaded1stTime True). Otherwise loaded1stTime is False, and the panel gets back each kept
    ''' control whose internal name a button definition of this session has; the others are lost.
    ''' </summary>
    Public Function LoadAddin(ByVal app As Inventor.Application, ByVal keptControls As String()) As AdvancedDrawingResizer
        Dim addin As New AdvancedDrawingResizer()
        addin.Activate(New Inventor.ApplicationAddInSite With {.Application = app}, keptControls Is Nothing)
        For Each internalName As String In If(keptControls, {})
            Dim definition As Inventor.ButtonDefinition = app.CommandManager.ControlDefinitions.Find(Function(candidate) candidate.InternalName = internalName)
            If definition IsNot Nothing Then PanelButtons(app).AddButton(definition)
        Next
        Return addin
    End Function

    Public Sub Main(ByVal args As String())
        Dim app As Inventor.Application = CreateApplication(args)
        Dim addin As Inventor.ApplicationAddInServer = LoadAddin(app, If(File.Exists(KeptControlsFile), File.ReadAllLines(KeptControlsFile), Nothing))

        Dim window As New Form With {.Text = "Drawing (host stand-in)", .Width = 760, .Height = 360}
        Dim sheetList As New ListBox With {.Dock = DockStyle.Fill}
        Dim panel As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 60}
        window.Controls.Add(sheetList)
        window.Controls.Add(panel)
        Dim refreshWindow As Action = Sub()
                                          sheetList.Items.Clear()
                                          For Each sheet As Inventor.Sheet In app.ActiveDocument.Sheets
                                              sheetList.Items.Add(DescribeSheet(sheet))
                                          Next
                                          For Each button As Button In panel.Controls
                                              button.Enabled = CType(button.Tag, Inventor.ButtonDefinition).Enabled
                                          Next
                                      End Sub
        For Each definition As Inventor.ButtonDefinition In PanelButtons(app)
            Dim button As New Button With {.Text = definition.DisplayName, .Tag = definition, .AutoSize = True}
            AddHandler button.Click, Sub()
                                         definition.Execute()
                                         refreshWindow()
                                     End Sub
            panel.Controls.Add(button)
        Next
        refreshWindow()
        Application.Run(window)

        Directory.CreateDirectory(Path.GetDirectoryName(KeptControlsFile))
        File.WriteAllLines(KeptControlsFile, KeptControls(app))
        Try
            addin.Deactivate()
        Catch ex As Exception
            Console.Error.WriteLine("The add-in failed at unload: " & ex.Message)
        End Try
        ' The add-in's windows that are still open close with the host.
        For Each openForm As Form In Application.OpenForms.Cast(Of Form).ToList()
            openForm.Dispose()
        Next
    End Sub

End Module
