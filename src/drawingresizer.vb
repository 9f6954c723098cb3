' Adds a button to the drawing ribbon, loads sheet format definitions from an XML file into a
' shared string table, and decides whether to show a welcome screen. Activate stores the Inventor
' application, builds the button wired to ButtonActions.Button1_Execute, and then calls
' readXMLconf. readXMLconf finds the config file or creates it through write_config, which writes
' five default formats, and then fills global_var.configArray and the splash flags. The button
' must exist before readXMLconf runs, because the failure paths in readXMLconf disable it.
' Deactivate resets the shared fields and releases the COM references held in global_var and
' AddinGlobal.
Imports Inventor
Imports stdole
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Text
Imports System.Xml

''' <summary>
''' Shared state that lives for the whole process, so its values survive from one Activate to the
''' next unless Deactivate resets them.
''' </summary>
Public Class global_var

    ''' <summary>
    ''' Set in Activate to the same application object that AddinGlobal.InventorApp holds.
    ''' </summary>
    Public Shared _invApp As Inventor.Application


    ' global parameters

    Public Shared configArray(,) As String

    ''' <summary>
    ''' Set True by either failure path in readXMLconf, and those same paths disable the button. Set
    ''' False after the table loads.
    ''' </summary>
    Public Shared readConfFailed As Boolean = False
    ''' <summary>
    ''' Becomes True only on a load that had to create show_welcome.conf.
    ''' </summary>
    Public Shared config_written As Boolean = False
    ''' <summary>
    ''' The path that write_config writes to. readXMLconf must set it before calling write_config,
    ''' and sets it again afterwards to the file it actually loads.
    ''' </summary>
    Public Shared defFilePath As String = ""

    ''' <summary>
    ''' Read from the first line of show_welcome.conf. It stays False when that file has no lines.
    ''' </summary>
    Public Shared showSplash As Boolean = False

    ''' <summary>
    ''' Created in Activate before readXMLconf runs, because readXMLconf may show it. Disposed in
    ''' Deactivate.
    ''' </summary>
    Public Shared splashScreenInstance As welcomeScreen

    'button1:
    Public Shared button1 As InventorButton


End Class

''' <summary>
''' The COM class identity that Inventor uses to register and load this add-in server.
''' </summary>
<Guid("1e071ee3-2349-40a9-bf71-0bcc2445a396")> _
Public Class AdvancedDrawingResizer
    Implements Inventor.ApplicationAddInServer
#Region "ApplicationAddInServer Members"

    ''' <summary>
    ''' Inventor calls this on every load. readXMLconf catches its own errors, so a config failure
    ''' still lets the ribbon placement below run. An exception anywhere else skips every step after
    ''' it.
    ''' </summary>
    Public Sub Activate(ByVal siteObj As Inventor.ApplicationAddInSite, ByVal loaded1stTime As Boolean) Implements Inventor.ApplicationAddInServer.Activate
        ' Assigned before the Try, so Deactivate can still release the application object even if
        ' the rest of Activate fails.
        AddinGlobal.InventorApp = siteObj.Application
        Try
            'Get the CLSID of this Add-In to create the internalName for the button and ribbon panel.
            AddinGlobal.GetAddinClassId(Me.GetType())

            'INIT:
            Dim icon As Icon = New Icon(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("drawingresizer_icon.ico"))

            ' CR LF splits the label over two lines. The class id in the internal name keeps it
            ' the same on every load, so the ribbon control kept from the first load still finds it.
            global_var.button1 = New InventorButton("Advanced" & vbCrLf & "Drawing Resizer", _
                                                 "AdvancedDrawingResizer.Button_" & AddinGlobal.ClassId, _
                                                 My.Resources.button_tooltip, My.Resources.button_tooltip, _
                                                 icon, icon, _
                                                 CommandTypesEnum.kShapeEditCmdType, _
                                                 ButtonDisplayEnum.kAlwaysDisplayText)
            global_var.button1.SetBehavior(True, True, True)
            ' A click runs Button1_Execute, which opens the modal format dialog.
            global_var.button1.Execute = AddressOf ButtonActions.Button1_Execute


            'GLOBAL_VARS:
            global_var._invApp = AddinGlobal.InventorApp
            ' Must come before readXMLconf, because that method calls Show on this instance.
            global_var.splashScreenInstance = New welcomeScreen()


            'read XML config

            'INITIALIZATION:
            readXMLconf()

            ' Ribbon placement happens only on the first load; on later loads the host keeps the
            ' control.
            If loaded1stTime = True Then
                Dim userInterfaceManager As UserInterfaceManager

                ' The ribbon branch below runs only in the ribbon interface style. In the classic
                ' style the button definition exists but is placed nowhere.
                userInterfaceManager = AddinGlobal.InventorApp.UserInterfaceManager

                'define Ribbon objects (new for Inventor 2010)
                If userInterfaceManager.InterfaceStyle = InterfaceStyleEnum.kRibbonInterface Then

                    Dim drawingRibbon As Inventor.Ribbon
                    ' Ribbons, tabs and panels are looked up by their internal names, not their
                    ' display text.
                    drawingRibbon = userInterfaceManager.Ribbons.Item("Drawing")
                    Dim drawingTab As RibbonTab
                    drawingTab = drawingRibbon.RibbonTabs.Item("id_TabPlaceViews")

                    'define ribbonpanel
                    AddinGlobal.RibbonPanel = drawingTab.RibbonPanels.Item("id_PanelD_PlaceViewsModify")
                    ' The button is appended to an existing built-in panel instead of a new panel
                    ' owned by this add-in.
                    Dim commandControl As CommandControls = AddinGlobal.RibbonPanel.CommandControls

                    'Add button
                    commandControl.AddButton(global_var.button1.ButtonDef, global_var.button1.DisplayBigIcon, global_var.button1.DisplayText, "", global_var.button1.InsertBeforeTarget)


                End If

            End If

        Catch ex As Exception
            ' Shows the full exception text, including the stack. The add-in stays loaded,
            ' possibly without its button on the ribbon.
            MessageBox.Show(ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Writes the default format set to defFilePath as UTF-16 XML. Each Format element has
    ''' Definition, Dimensions, Resources and Settings children, and readXMLconf reads all ten
    ''' attributes by these exact names. Errors are swallowed here, so a failed write shows up only
    ''' when readXMLconf later loads the file.
    ''' </summary>
    Public Sub write_config()

        Try

            'CREATE XML config file:
            Dim unicode As UnicodeEncoding = New UnicodeEncoding()
            ' Opening the writer on the path creates the file, or overwrites it if it already
            ' exists.
            Dim writer As XmlTextWriter = New XmlTextWriter(global_var.defFilePath, unicode)

            With writer
                .Formatting = Formatting.Indented
                .Indentation = 4

                .WriteStartDocument()
                ' The root name and the child name Format must match the XPath "Formats/Format" in
                ' readXMLconf, or no formats are found.
                .WriteStartElement("Formats")

                'format 1
                .WriteStartElement("Format")

                .WriteStartElement("Definition")
                .WriteAttributeString("name", "A4-landscape")
                .WriteAttributeString("description", "Take this one for small drawings.")
                .WriteEndElement()

                .WriteStartElement("Dimensions")
                .WriteAttributeString("sheet_size", "A4")
                ' Standard sheet sizes carry "-" for width and height. Only the Custom format
                ' below has numeric values.
                .WriteAttributeString("width", "-")
                .WriteAttributeString("height", "-")
                .WriteEndElement()

                .WriteStartElement("Resources")
                .WriteAttributeString("titleblock_name", "DIN")
                .WriteAttributeString("border_name", "A4-L")
                .WriteEndElement()

                .WriteStartElement("Settings")
                .WriteAttributeString("orientation", "landscape")
                .WriteAttributeString("show_titleblock", "true")
                .WriteAttributeString("titleblock_pos", "bottom_right")
                .WriteEndElement()

                .WriteEndElement()

                'format 2
                .WriteStartElement("Format")

                .WriteStartElement("Definition")
                .WriteAttributeString("name", "A3-landscape")
                .WriteAttributeString("description", "Take this one for slightly larger drawings.")
                .WriteEndElement()

                .WriteStartElement("Dimensions")
                .WriteAttributeString("sheet_size", "A3")
                .WriteAttributeString("width", "-")
                .WriteAttributeString("height", "-")
                .WriteEndElement()

                .WriteStartElement("Resources")
                .WriteAttributeString("titleblock_name", "DIN")
                .WriteAttributeString("border_name", "A3-L")
                .WriteEndElement()

                .WriteStartElement("Settings")
                .WriteAttributeString("orientation", "landscape")
                .WriteAttributeString("show_titleblock", "true")
                .WriteAttributeString("titleblock_pos", "bottom_right")
                .WriteEndElement()

                .WriteEndElement()

                'format 3
                .WriteStartElement("Format")

                .WriteStartElement("Definition")
                .WriteAttributeString("name", "A3-portrait")
                .WriteAttributeString("description", "Take this one for tall drawings.")
                .WriteEndElement()

                .WriteStartElement("Dimensions")
                .WriteAttributeString("sheet_size", "A3")
                .WriteAttributeString("width", "-")
                .WriteAttributeString("height", "-")
                .WriteEndElement()

                .WriteStartElement("Resources")
                .WriteAttributeString("titleblock_name", "DIN")
                .WriteAttributeString("border_name", "A3-P")
                .WriteEndElement()

                .WriteStartElement("Settings")
                .WriteAttributeString("orientation", "portrait")
                .WriteAttributeString("show_titleblock", "true")
                .WriteAttributeString("titleblock_pos", "bottom_right")
                .WriteEndElement()

                .WriteEndElement()

                'format 4
                .WriteStartElement("Format")

                .WriteStartElement("Definition")
                .WriteAttributeString("name", "A0-landscape")
                .WriteAttributeString("description", "If you have much to show. Without titlebox.")
                .WriteEndElement()

                .WriteStartElement("Dimensions")
                .WriteAttributeString("sheet_size", "A0")
                .WriteAttributeString("width", "-")
                .WriteAttributeString("height", "-")
                .WriteEndElement()

                .WriteStartElement("Resources")
                .WriteAttributeString("titleblock_name", "DIN")
                .WriteAttributeString("border_name", "A0-L")
                .WriteEndElement()

                .WriteStartElement("Settings")
                .WriteAttributeString("orientation", "landscape")
                ' With no title block shown, its position is also left as "-".
                .WriteAttributeString("show_titleblock", "false")
                .WriteAttributeString("titleblock_pos", "-")
                .WriteEndElement()

                .WriteEndElement()

                'format 5
                .WriteStartElement("Format")

                .WriteStartElement("Definition")
                .WriteAttributeString("name", "Custom")
                .WriteAttributeString("description", "Define a custom sheet format.")
                .WriteEndElement()

                .WriteStartElement("Dimensions")
                .WriteAttributeString("sheet_size", "Custom")
                ' Only the Custom entry has numbers, 250 by 250. They stay strings in the config
                ' table.
                .WriteAttributeString("width", "250")
                .WriteAttributeString("height", "250")
                .WriteEndElement()

                .WriteStartElement("Resources")
                .WriteAttributeString("titleblock_name", "DIN")
                .WriteAttributeString("border_name", "default")
                .WriteEndElement()

                .WriteStartElement("Settings")
                ' Custom has no fixed orientation, so it is written as "-".
                .WriteAttributeString("orientation", "-")
                .WriteAttributeString("show_titleblock", "true")
                .WriteAttributeString("titleblock_pos", "bottom_left")
                .WriteEndElement()

                .WriteEndElement()

                ' Closes the Formats root. Close then flushes the buffered output and releases the
                ' file, so the Load in readXMLconf sees the complete document.
                .WriteEndElement()
                .Close()

            End With

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Looks for format_config.xml first under common application data, then under Program Files.
    ''' If neither exists, it creates the folders and writes the defaults. It then copies every
    ''' Format into configArray and reads or creates show_welcome.conf. Any failure shows an error,
    ''' marks readConfFailed and disables the button.
    ''' </summary>
    Public Sub readXMLconf()


        'Load formats:
        Try
            Dim FormatDoc As New System.Xml.XmlDocument

            'private application data
            Dim FormatFileName As String = ""
            ' The first location that exists wins, so a file under common application data hides
            ' one under Program Files.
            If System.IO.File.Exists(System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData) + "\drareMex\AdvancedDrawingResizer" + "\format_config.xml") Then
                FormatFileName = System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData) + "\drareMex\AdvancedDrawingResizer" + "\format_config.xml"

                'global application data
            ElseIf System.IO.File.Exists(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFiles) + "\drareMex\AdvancedDrawingResizer" + "\format_config.xml") Then
                FormatFileName = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFiles) + "\drareMex\AdvancedDrawingResizer" + "\format_config.xml"

            Else
                'try to write new config file

                Try
                    Dim encoreDir As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData) + "\drareMex"
                    Dim addinDir As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData) + "\drareMex\AdvancedDrawingResizer"


                    If Not Directory.Exists(encoreDir) Then
                        Directory.CreateDirectory(System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData) + "\drareMex")
                    End If
                    If Not Directory.Exists(addinDir) Then
                        Directory.CreateDirectory(System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData) + "\drareMex\AdvancedDrawingResizer")
                    End If

                    FormatFileName = System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData) + "\drareMex\AdvancedDrawingResizer" + "\format_config.xml"

                    ' write_config takes its target path only from this field, so it has to be set
                    ' first.
                    global_var.defFilePath = FormatFileName

                    write_config()

                    global_var.readConfFailed = False

                Catch ex As Exception

                    ' Exit Sub skips both loading the table and the welcome-screen logic.
                    global_var.readConfFailed = True
                    MsgBox(My.Resources.error1 + vbCrLf + My.Resources.error2, MsgBoxStyle.Critical)
                    global_var.button1.ButtonDef.Enabled = False
                    Exit Sub

                End Try

            End If

            ' Covers the two branches where an existing file was found. In the created-file branch
            ' it repeats the same value.
            global_var.defFilePath = FormatFileName

            Const LoadingXpath1 As String = "Formats/Format"

            ' A missing or malformed file throws here and lands in the outer Catch.
            FormatDoc.Load(FormatFileName)

            ' A first pass only counts the Format nodes so the array can be sized before it is
            ' filled.
            Dim count As Integer = 0
            For Each node As System.Xml.XmlNode In FormatDoc.SelectNodes(LoadingXpath1)
                count = count + 1
            Next

            ' ReDim bounds are inclusive upper bounds. With five formats this gives 6 x 11 cells:
            ' rows 0 to 4 are filled, and row 5 and column 10 stay Nothing.
            ReDim global_var.configArray(count, 10)

            count = 0
            For Each node As System.Xml.XmlNode In FormatDoc.SelectNodes(LoadingXpath1)

                'grab all information corresponding to this format
                Dim definitionNode As System.Xml.XmlNode = node.SelectNodes("Definition").Item(0)
                Dim dimensionsNode As System.Xml.XmlNode = node.SelectNodes("Dimensions").Item(0)
                Dim resourcesNode As System.Xml.XmlNode = node.SelectNodes("Resources").Item(0)
                Dim settingsNode As System.Xml.XmlNode = node.SelectNodes("Settings").Item(0)

                ' A missing attribute also gives Nothing, and InnerText then throws. All ten
                ' attributes are required on every format.
                Dim format_description As String = definitionNode.Attributes("description").InnerText
                Dim format_name As String = definitionNode.Attributes("name").InnerText

                Dim format_width As String = dimensionsNode.Attributes("width").InnerText
                Dim format_height As String = dimensionsNode.Attributes("height").InnerText
                Dim format_size As String = dimensionsNode.Attributes("sheet_size").InnerText

                Dim sheet_border As String = resourcesNode.Attributes("border_name").InnerText
                Dim titleblock_name As String = resourcesNode.Attributes("titleblock_name").InnerText

                Dim orientation_setting As String = settingsNode.Attributes("orientation").InnerText
                Dim show_titlebox As String = settingsNode.Attributes("show_titleblock").InnerText
                Dim titleblock_pos As String = settingsNode.Attributes("titleblock_pos").InnerText

                'set array values for this format
                global_var.configArray(count, 0) = format_description
                ' Fixed column layout per row: 0 description, 1 name, 2 width, 3 height, 4 sheet
                ' size, 5 border, 6 title block, 7 orientation, 8 show flag, 9 title block
                ' position. Readers of the table depend on these indices.
                global_var.configArray(count, 1) = format_name
                global_var.configArray(count, 2) = format_width
                global_var.configArray(count, 3) = format_height
                global_var.configArray(count, 4) = format_size
                global_var.configArray(count, 5) = sheet_border
                global_var.configArray(count, 6) = titleblock_name
                global_var.configArray(count, 7) = orientation_setting
                global_var.configArray(count, 8) = show_titlebox
                global_var.configArray(count, 9) = titleblock_pos

                count = count + 1

            Next

            ' Reached only after every Format has been copied. A later exception in the splash
            ' handling still sets it True in the Catch.
            global_var.readConfFailed = False

            'PREPARE SPLASH DIALOG CONFIG File
            Dim user_app_settings_dir As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData) + "\drareMex\AdvancedDrawingResizer"

            ' The welcome flag file always lives under common application data, even when the
            ' formats came from Program Files.
            If Not System.IO.File.Exists(user_app_settings_dir + "\show_welcome.conf") Then

                'no conf, show splash but disregard the checkbox 
                Dim sw As StreamWriter = New StreamWriter(user_app_settings_dir + "\show_welcome.conf", False, System.Text.Encoding.Default)
                ' Written as "True", so Convert.ToBoolean reads it back on the next load and the
                ' screen shows.
                sw.WriteLine("True")
                sw.Close()
                sw.Dispose()

                global_var.showSplash = True
                global_var.config_written = True

                'SHOW SPLASH SCREEN ON FIRST ACTIVITY
                global_var.splashScreenInstance.Show()
                ' Set after Show so the welcome screen stays above the Inventor window.
                global_var.splashScreenInstance.TopMost = True
                '/SHOW SPLASH SCREEN ON FIRST ACTIVITY

            Else 'try to get var from file...
                ' Only the first line is used; the loop exits as soon as one line is read.
                ' Convert.ToBoolean accepts "True" or "False" in any case, and any other text,
                ' including an empty line, throws into the outer Catch.
                Using sr As StreamReader = New StreamReader(user_app_settings_dir + "\show_welcome.conf")
                    Dim line As String = ""

                    Do
                        line = sr.ReadLine()
                        If Not line Is Nothing Then
                            Dim show_splash As Boolean = Convert.ToBoolean(line)
                            global_var.showSplash = show_splash
                            Exit Do
                        End If
                    Loop Until line Is Nothing
                End Using

                'SHOW SPLASH SCREEN ON FIRST ACTIVITY
                If global_var.showSplash = True Then
                    ' The form is shown modeless, so Activate continues without waiting for the
                    ' welcome screen to close.
                    global_var.splashScreenInstance.Show()
                    global_var.splashScreenInstance.TopMost = True
                End If
                '/SHOW SPLASH SCREEN ON FIRST ACTIVITY
            End If

            'grab all garbage that'S floating around...
            System.GC.Collect()
            ' Waits for the finalizers queued by the collection, so objects released during
            ' loading are cleaned up before Activate goes on.
            System.GC.WaitForPendingFinalizers()

        Catch ex As Exception

            ' Also reached when the splash handling fails after the table has loaded. Even then
            ' the button is disabled.
            global_var.readConfFailed = True
            MsgBox(My.Resources.error1 + vbCrLf + My.Resources.error2, MsgBoxStyle.Critical)
            global_var.button1.ButtonDef.Enabled = False
            Exit Sub

        End Try

    End Sub

    ''' <summary>
    ''' Runs when Inventor unloads the add-in. Shared fields keep their values in the process, so
    ''' they are reset here to give a later Activate a fresh start.
    ''' </summary>
    Public Sub Deactivate() Implements Inventor.ApplicationAddInServer.Deactivate
        'Add-In is unloaded from Inventor

        Try 'CLEANUP GLOBAL VARS:

            global_var.readConfFailed = False
            global_var.config_written = False
            global_var.defFilePath = ""
            global_var.showSplash = False
            ' Clearing sets every cell to Nothing but keeps the array's size.
            If global_var.configArray IsNot Nothing Then Array.Clear(global_var.configArray, 0, global_var.configArray.Length)
            ' The welcome form is disposed even if the user never saw it.
            global_var.splashScreenInstance.Dispose()
            global_var.button1 = Nothing

            '/CLEANUP GLOBAL VARS

        Catch ex As Exception

        End Try
        ' Release references.

        Dim thisButton As InventorButton
        ' FinalReleaseComObject brings the runtime wrapper's reference count to zero, so Inventor
        ' can free each button definition on unload.
        For Each thisButton In AddinGlobal.ButtonList
            If thisButton.ButtonDef IsNot Nothing Then
                System.Runtime.InteropServices.Marshal.FinalReleaseComObject(thisButton.ButtonDef)
            End If
        Next

        ' The application, ribbon panel and panel id references are released only when set. Any
        ' use after this point fails.
        If global_var._invApp IsNot Nothing Then System.Runtime.InteropServices.Marshal.FinalReleaseComObject(global_var._invApp)
        If AddinGlobal.RibbonPanel IsNot Nothing Then System.Runtime.InteropServices.Marshal.FinalReleaseComObject(AddinGlobal.RibbonPanel)
        If AddinGlobal.RibbonPanelId IsNot Nothing Then System.Runtime.InteropServices.Marshal.FinalReleaseComObject(AddinGlobal.RibbonPanelId)
        If AddinGlobal.InventorApp IsNot Nothing Then System.Runtime.InteropServices.Marshal.FinalReleaseComObject(AddinGlobal.InventorApp)
    End Sub

    ''' <summary>
    ''' Required by the interface. Clicks arrive through the button's Execute delegate instead.
    ''' </summary>
    Public Sub ExecuteCommand(ByVal commandID As Integer) Implements Inventor.ApplicationAddInServer.ExecuteCommand

    End Sub

    Public ReadOnly Property Automation() As Object Implements Inventor.ApplicationAddInServer.Automation
        'This property is provided to allow the AddIn to expose an API 
        'of its own to other programs. Typically, this  would be done by
        'implementing the AddIn's API interface in a class and returning 
        'that class object through this property.

        Get
            ' Returning Nothing exposes no automation object to other programs.
            Return Nothing
        End Get
    End Property

#End Region

End Class
