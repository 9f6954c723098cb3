' Stand-in for the CAD host's API (namespace Inventor). The host can't be had here: this holds
' only the members that the add-in and the stand-in host program call, and does no drawing.

Namespace Inventor

    Public Interface ApplicationAddInServer
        Sub Activate(ByVal AddInSiteObject As ApplicationAddInSite, ByVal FirstTime As Boolean)
        Sub Deactivate()
        Sub ExecuteCommand(ByVal CommandID As Integer)
        ReadOnly Property Automation() As Object
    End Interface

    Public Class ApplicationAddInSite
        Public Property Application As Application
    End Class

    Public Class Application
        ''' <summary>
        ''' Settable here, so the host program can hand over a drawing; in Inventor ActiveDocument
        ''' is read-only and returns whichever document is active.
        ''' </summary>
        Public Property ActiveDocument As DrawingDocument
        Public ReadOnly Property ActiveView As New View
        Public ReadOnly Property UserInterfaceManager As New UserInterfaceManager
        Public ReadOnly Property CommandManager As New CommandManager
    End Class

    Public Class View
        ''' <summary>Fits the view to the drawing; the stand-in draws nothing.</summary>
        Public Sub Fit(Optional ByVal Smooth As Boolean = True)
        End Sub
    End Class

    Public Class UserInterfaceManager
        Public Property InterfaceStyle As InterfaceStyleEnum = InterfaceStyleEnum.kRibbonInterface
        ' A dictionary's Item throws for a name that is not there, as the host does.
        Public ReadOnly Property Ribbons As New Dictionary(Of String, Ribbon)
    End Class

    Public Class Ribbon
        Public ReadOnly Property RibbonTabs As New Dictionary(Of String, RibbonTab)
    End Class

    Public Class RibbonTab
        Public ReadOnly Property RibbonPanels As New Dictionary(Of String, RibbonPanel)
    End Class

    Public Class RibbonPanel
        Public ReadOnly Property CommandControls As New CommandControls
    End Class

    ''' <summary>The buttons placed on a panel, in order.</summary>
    Public Class CommandControls
        Inherits List(Of ButtonDefinition)

        ''' <summary>
        ''' Always appends and ignores the icon, text and target arguments; Inventor uses them to
        ''' size the control and place it beside the target control.
        ''' </summary>
        Public Function AddButton(ByVal ButtonDefinition As ButtonDefinition, Optional ByVal UseLargeIcon As Boolean = False, Optional ByVal ShowText As Boolean = True, Optional ByVal TargetControlInternalName As String = "", Optional ByVal InsertBeforeTargetControl As Boolean = False) As ButtonDefinition
            Add(ButtonDefinition)
            Return ButtonDefinition
        End Function
    End Class

    Public Class CommandManager
        Public ReadOnly Property ControlDefinitions As New ControlDefinitions
    End Class

    ''' <summary>The button definitions of this session, in the order they were added.</summary>
    Public Class ControlDefinitions
        Inherits List(Of ButtonDefinition)

        ''' <summary>
        ''' Keeps only the names and client id: icons, description, tooltip, classification and
        ''' display setting are dropped, while Inventor stores them on the definition.
        ''' </summary>
        Public Function AddButtonDefinition(ByVal DisplayName As String, ByVal InternalName As String, ByVal Classification As CommandTypesEnum, ByVal ClientId As String, ByVal DescriptionText As String, ByVal ToolTipText As String, ByVal StandardIcon As Object, ByVal LargeIcon As Object, ByVal ButtonDisplay As ButtonDisplayEnum) As ButtonDefinition
            Dim definition As New ButtonDefinition With {.DisplayName = DisplayName, .InternalName = InternalName, .ClientId = ClientId}
            Add(definition)
            Return definition
        End Function
    End Class

    Public Class ButtonDefinition
        Public Property DisplayName As String
        Public Property InternalName As String
        Public Property ClientId As String
        Public Property Enabled As Boolean = True

        Public Event OnExecute()

        ''' <summary>Runs the command, as a click on its button does.</summary>
        Public Sub Execute()
            RaiseEvent OnExecute()
        End Sub
    End Class

    Public Class DrawingDocument
        Public ReadOnly Property Sheets As New Sheets
    End Class

    ''' <summary>The drawing's sheets: For Each goes through them in order, Item finds one by name.</summary>
    Public Class Sheets
        Inherits System.Collections.ObjectModel.KeyedCollection(Of String, Sheet)

        Protected Overrides Function GetKeyForItem(ByVal item As Sheet) As String
            Return item.Name
        End Function
    End Class

    Public Class Sheet
        Public Property Name As String
        Public Property Border As Border
        Public Property TitleBlock As TitleBlock
        Public Property Size As DrawingSheetSizeEnum
        Public Property Orientation As PageOrientationTypeEnum
        ''' <summary>
        ''' Size, Orientation, Width and Height are independent here; in Inventor, setting a
        ''' standard size or turning the sheet also changes its width and height.
        ''' </summary>
        Public Property Width As Double
        Public Property Height As Double

        Public Sub AddDefaultBorder()
            Border = New Border With {.Sheet = Me, .Name = "Default Border"}
        End Sub

        Public Sub AddBorder(ByVal BorderDefinition As Object)
            Border = New Border With {.Sheet = Me, .Name = CStr(BorderDefinition)}
        End Sub

        Public Sub AddTitleBlock(ByVal TitleBlockDefinition As Object, Optional ByVal TitleBlockLocation As TitleBlockLocationEnum = TitleBlockLocationEnum.kBottomRightPosition)
            TitleBlock = New TitleBlock With {.Sheet = Me, .Name = CStr(TitleBlockDefinition), .Position = TitleBlockLocation}
        End Sub
    End Class

    Public Class Border
        Public Property Sheet As Sheet
        Public Property Name As String

        Public Sub Delete()
            Sheet.Border = Nothing
        End Sub
    End Class

    Public Class TitleBlock
        Public Property Sheet As Sheet
        Public Property Name As String
        Public Property Position As TitleBlockLocationEnum

        Public Sub Delete()
            Sheet.TitleBlock = Nothing
        End Sub
    End Class

    ' No member is 0: formatDialog reads a size of 0 as "no size code matched".
    Public Enum DrawingSheetSizeEnum
        kA0DrawingSheetSize = 1
        kA1DrawingSheetSize
        kA2DrawingSheetSize
        kA3DrawingSheetSize
        kA4DrawingSheetSize
        kADrawingSheetSize
        kBDrawingSheetSize
        kCDrawingSheetSize
        kDDrawingSheetSize
        kEDrawingSheetSize
        kFDrawingSheetSize
        kCustomDrawingSheetSize
        k9x12InDrawingSheetSize
        k12x18InDrawingSheetSize
        k18x24InDrawingSheetSize
        k24x36InDrawingSheetSize
        k36x48InDrawingSheetSize
        k30x42InDrawingSheetSize
    End Enum

    Public Enum TitleBlockLocationEnum
        kBottomRightPosition = 1
        kBottomLeftPosition
        kTopRightPosition
        kTopLeftPosition
    End Enum

    Public Enum PageOrientationTypeEnum
        kLandscapePageOrientation = 1
        kPortraitPageOrientation
    End Enum

    Public Enum CommandTypesEnum
        kShapeEditCmdType = 1
    End Enum

    Public Enum ButtonDisplayEnum
        kAlwaysDisplayText = 1
    End Enum

    Public Enum InterfaceStyleEnum
        kRibbonInterface = 1
    End Enum

End Namespace
