''' <summary>
''' Drives the format dialog through the panel button and checks the sheets afterwards. Resize posts
''' a handler that selects one format row and a set of sheet indices, then clicks OK or Close. The
''' default config covers the plain case; HandWrittenConfig covers the custom size, border and title
''' block rules and an unknown size code. The remaining tests cover a drawing with no sheets and a
''' failed config read, where the dialog must not stay open.
''' </summary>
Public Class ResizeTests
    Inherits AddinTest

    ' Format rows: 0 Custom (its portrait is not read), 1 portrait without border and title block,
    ' 2 named border and title block at the top left, 3 an unknown size code.
    Private Const HandWrittenConfig As String =
        "<Formats>" &
        "<Format><Definition name='Gross' description='Eigenes Format'/><Dimensions sheet_size='Custom' width='420' height='297'/>" &
        "<Resources titleblock_name='DIN' border_name='default'/><Settings orientation='portrait' show_titleblock='true' titleblock_pos='bottom_left'/></Format>" &
        "<Format><Definition name='Hoch' description='A2 hoch'/><Dimensions sheet_size='A2' width='-' height='-'/>" &
        "<Resources titleblock_name='DIN' border_name='-'/><Settings orientation='portrait' show_titleblock='false' titleblock_pos='-'/></Format>" &
        "<Format><Definition name='Quer' description='B quer'/><Dimensions sheet_size='B' width='-' height='-'/>" &
        "<Resources titleblock_name='ISO' border_name='Rahmen-B'/><Settings orientation='landscape' show_titleblock='true' titleblock_pos='top_left'/></Format>" &
        "<Format><Definition name='Falsch' description='unbekannt'/><Dimensions sheet_size='Z9' width='-' height='-'/>" &
        "<Resources titleblock_name='DIN' border_name='default'/><Settings orientation='landscape' show_titleblock='true' titleblock_pos='bottom_right'/></Format>" &
        "</Formats>"

    Private Function Sheet(ByVal name As String) As Inventor.Sheet
        ' Item by key on the keyed collection; an unknown name throws.
        Return App.ActiveDocument.Sheets(name)
    End Function

    ''' <summary>The sheet is still as the host program made it.</summary>
    Private Sub AssertUnchanged(ByVal name As String)
        Assert.Equal(Inventor.DrawingSheetSizeEnum.kA4DrawingSheetSize, Sheet(name).Size)
        Assert.Equal("Default Border", Sheet(name).Border.Name)
        Assert.Equal("DIN", Sheet(name).TitleBlock.Name)
    End Sub

    Private Sub LoadHandWritten(ByVal ParamArray sheetNames As String())
        ' Written before Load, so Activate finds an existing config and reads these rows instead
        ' of writing the defaults.
        WriteConfigFile("format_config.xml", HandWrittenConfig)
        ' False keeps the welcome screen hidden, so it is not open while the tests run.
        WriteConfigFile("show_welcome.conf", "False")
        Load(sheetNames)
    End Sub

    ''' <summary>Opens the dialog as a click on the button does, selects a format and sheets, and clicks OK or Close.</summary>
    Private Function Resize(ByVal format As Integer, ByVal sheets As Integer(), ByVal clickOK As Boolean, Optional ByVal check As Action(Of formatDialog) = Nothing) As List(Of String)
        Return RunModal(Sub() global_var.button1.ButtonDef.Execute(),
                        Sub(form)
                            Dim dialog As formatDialog = CType(form, formatDialog)
                            ' Selecting the row is what fills the description box, so check runs
                            ' only after this.
                            dialog.listFormats.Items(format).Selected = True
                            ' Drops any selection present when the dialog opened, so only the
                            ' given indices end up selected.
                            dialog.listSheets.ClearSelected()
                            For Each index As Integer In sheets
                                dialog.listSheets.SetSelected(index, True)
                            Next
                            If check IsNot Nothing Then check(dialog)
                            If clickOK Then dialog.cmdOK.PerformClick() Else dialog.cmdClose.PerformClick()
                        End Sub)
    End Function

    <Fact>
    Public Sub TheButtonOpensTheDialogAndOKAppliesTheFormatToTheSelectedSheets()
        Load("Blatt1", "Blatt2", "Blatt3")

        ' Format 2 of the defaults is A3-portrait, the only row whose image index is 1.
        Resize(2, {0, 1}, True, Sub(dialog)
                                    Assert.Equal({"Blatt1", "Blatt2", "Blatt3"}, dialog.listSheets.Items.Cast(Of String))
                                    Assert.Equal({0, 0, 1, 0, 0}, dialog.listFormats.Items.Cast(Of ListViewItem).Select(Function(item) item.ImageIndex))
                                    Assert.Equal("Take this one for tall drawings.", dialog.txtDescription.Text)
                                End Sub)

        For Each name As String In {"Blatt1", "Blatt2"}
            Assert.Equal(Inventor.DrawingSheetSizeEnum.kA3DrawingSheetSize, Sheet(name).Size)
            Assert.Equal(Inventor.PageOrientationTypeEnum.kPortraitPageOrientation, Sheet(name).Orientation)
            ' A3-P is the default config's border name for that row, and the title block stays at
            ' the bottom right.
            Assert.Equal("A3-P", Sheet(name).Border.Name)
            Assert.Equal(Inventor.TitleBlockLocationEnum.kBottomRightPosition, Sheet(name).TitleBlock.Position)
        Next
        AssertUnchanged("Blatt3")
    End Sub

    <Fact>
    Public Sub CloseLeavesTheSheetsAlone()
        Load("Blatt1")

        Resize(2, {0}, False)

        AssertUnchanged("Blatt1")
    End Sub

    <Fact>
    Public Sub ChangeFormatFollowsTheSizeOrientationBorderAndTitleBlockRules()
        LoadHandWritten("Blatt1", "Blatt2", "Blatt3")

        ' Each call opens the dialog anew, so one format goes to one sheet at a time.
        Resize(0, {0}, True)
        Resize(1, {1}, True)
        Resize(2, {2}, True)

        Dim custom As Inventor.Sheet = Sheet("Blatt1")
        Assert.Equal(Inventor.DrawingSheetSizeEnum.kCustomDrawingSheetSize, custom.Size)
        ' Landscape even though the row says portrait, since a Custom row's orientation is not
        ' read.
        Assert.Equal(Inventor.PageOrientationTypeEnum.kLandscapePageOrientation, custom.Orientation)
        ' The config gives millimetres and the sheet takes centimetres: width 420 becomes 42.0 and
        ' height 297 becomes 29.7.
        Assert.Equal(42.0, custom.Width)
        Assert.Equal(29.7, custom.Height)
        ' Border name default maps to the default border, not to a border named default.
        Assert.Equal("Default Border", custom.Border.Name)
        Assert.Equal(Inventor.TitleBlockLocationEnum.kBottomLeftPosition, custom.TitleBlock.Position)

        Dim portrait As Inventor.Sheet = Sheet("Blatt2")
        Assert.Equal(Inventor.DrawingSheetSizeEnum.kA2DrawingSheetSize, portrait.Size)
        Assert.Equal(Inventor.PageOrientationTypeEnum.kPortraitPageOrientation, portrait.Orientation)
        ' Border name - and show_titleblock false leave the sheet with neither border nor title
        ' block.
        Assert.Null(portrait.Border)
        Assert.Null(portrait.TitleBlock)

        Dim named As Inventor.Sheet = Sheet("Blatt3")
        Assert.Equal(Inventor.DrawingSheetSizeEnum.kBDrawingSheetSize, named.Size)
        ' A border name other than default or - is passed on as the border's name.
        Assert.Equal("Rahmen-B", named.Border.Name)
        Assert.Equal("ISO", named.TitleBlock.Name)
        Assert.Equal(Inventor.TitleBlockLocationEnum.kTopLeftPosition, named.TitleBlock.Position)
    End Sub

    <Fact>
    Public Sub AnUnknownSizeCodeGivesError4AndChangesNoFurtherSheet()
        LoadHandWritten("Blatt1", "Blatt2")

        ' Z9 matches no size code, so error4 is the single message box shown.
        Assert.Equal({My.Resources.error4}, Resize(3, {0, 1}, True))

        ' Only Blatt1's size is checked; Blatt2 must be fully untouched because the error ends the
        ' run at the first sheet.
        Assert.Equal(Inventor.DrawingSheetSizeEnum.kA4DrawingSheetSize, Sheet("Blatt1").Size)
        AssertUnchanged("Blatt2")
    End Sub

    <Fact>
    Public Sub ADrawingWithNoSheetsGivesAMessageAndClosesTheDialog()
        ' No sheet names, so the drawing has no sheets at all.
        Load()
        Dim leftOpen As Boolean = False

        Assert.Equal({"Please add a sheet before using the app."}, RunModal(Sub() global_var.button1.ButtonDef.Execute(), Sub(form)
                                                                                leftOpen = True
                                                                                form.Close()
                                                                            End Sub))
        ' Stays False only if no modal form was left open on a tick after the message box had been
        ' closed.
        Assert.False(leftOpen)
    End Sub

    <Fact>
    Public Sub AFailedConfigReadGivesAMessageAndDisablesTheButton()
        Load("Blatt1")
        ' Set after a good load, so only the check made at click time can see the failure.
        global_var.readConfFailed = True

        ' The answer closes any dialog that opens anyway, so a failing run cannot hang the test.
        Assert.Equal({My.Resources.error1 & vbCrLf & My.Resources.error2}, RunModal(Sub() global_var.button1.ButtonDef.Execute(), Sub(form) form.Close()))
        Assert.False(global_var.button1.ButtonDef.Enabled)
    End Sub

End Class
