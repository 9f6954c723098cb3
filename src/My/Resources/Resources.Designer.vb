Namespace My.Resources
    
    '''<summary>
    '''  Eine stark typisierte Ressourcenklasse zum Suchen von lokalisierten Zeichenfolgen usw.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Gibt die zwischengespeicherte ResourceManager-Instanz zurück, die von dieser Klasse verwendet wird.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Überschreibt die CurrentUICulture-Eigenschaft des aktuellen Threads für alle
        '''  Ressourcenzuordnungen, die diese stark typisierte Ressourcenklasse verwenden.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property button_menu_combined() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("button_menu_combined", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Advanced Drawing Resizer ähnelt.
        '''</summary>
        Friend ReadOnly Property button_tooltip() As String
            Get
                Return ResourceManager.GetString("button_tooltip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Beim Löschen ist etwas schief gelaufen. Kontaktieren Sie den Support, sofern problem persistiert. ähnelt.
        '''</summary>
        Friend ReadOnly Property deleteconfig_error() As String
            Get
                Return ResourceManager.GetString("deleteconfig_error", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Alle Konfigurationen und Layouts werden
        '''wiederhergestellt und alle Einstellungen verworfen. ähnelt.
        '''</summary>
        Friend ReadOnly Property deleteconfig_question() As String
            Get
                Return ResourceManager.GetString("deleteconfig_question", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Konfigurationsdatei wurde gelöscht. Einstellungen wurden zurückgesetzt. ähnelt.
        '''</summary>
        Friend ReadOnly Property deleteconfig_success() As String
            Get
                Return ResourceManager.GetString("deleteconfig_success", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Zurücksetzen der Einstellungen ähnelt.
        '''</summary>
        Friend ReadOnly Property deleteconfig_title() As String
            Get
                Return ResourceManager.GetString("deleteconfig_title", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property drawing() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("drawing", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property drawing_portrait() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("drawing_portrait", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property drawingresizer_icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("drawingresizer_icon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Benötigtes Objekt oder Argument ist NULL. ähnelt.
        '''</summary>
        Friend ReadOnly Property error1() As String
            Get
                Return ResourceManager.GetString("error1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Beim Löschen ist etwas schief gelaufen. Kontaktieren Sie den Support, sofern problem persistiert. ähnelt.
        '''</summary>
        Friend ReadOnly Property error2() As String
            Get
                Return ResourceManager.GetString("error2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Anzahl der Blätter nach dem Öffnen von 0 ist ähnelt.
        '''</summary>
        Friend ReadOnly Property error3() As String
            Get
                Return ResourceManager.GetString("error3", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Es ist ein Fehler aufgetreten beim Öffnen der Konfiguration.
        '''Dies ist evtl. auf Sie Gründe zurück zu führen:
        ''' *Kein Zugriff auf die Datei im Programfiles Verzeichnis
        ''' *Antivirus Programm verhindert lesen
        '''
        '''Öffnen Sie die Datei Options.conf 
        '''Allgemeine Optionen->Öffnen Sie das Verzeichnis: ähnelt.
        '''</summary>
        Friend ReadOnly Property error4() As String
            Get
                Return ResourceManager.GetString("error4", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Neue Konfigurationsdatei erstellt. ähnelt.
        '''</summary>
        Friend ReadOnly Property file_created() As String
            Get
                Return ResourceManager.GetString("file_created", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Konfigurationsdatei gefunden. ähnelt.
        '''</summary>
        Friend ReadOnly Property file_found() As String
            Get
                Return ResourceManager.GetString("file_found", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property help() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("help", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Konfiguration wird gestartet. ähnelt.
        '''</summary>
        Friend ReadOnly Property info1() As String
            Get
                Return ResourceManager.GetString("info1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Konfiguration erfolgreich eigelesen. ähnelt.
        '''</summary>
        Friend ReadOnly Property info2() As String
            Get
                Return ResourceManager.GetString("info2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Auto-Update ist gestartet. ähnelt.
        '''</summary>
        Friend ReadOnly Property info3() As String
            Get
                Return ResourceManager.GetString("info3", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Abbrechen ähnelt.
        '''</summary>
        Friend ReadOnly Property lbl_cancel() As String
            Get
                Return ResourceManager.GetString("lbl_cancel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Schließen ähnelt.
        '''</summary>
        Friend ReadOnly Property lbl_close() As String
            Get
                Return ResourceManager.GetString("lbl_close", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge.
        '''</summary>
        Friend ReadOnly Property link_conf_help() As String
            Get
                Return ResourceManager.GetString("link_conf_help", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge.
        '''</summary>
        Friend ReadOnly Property link_fullver() As String
            Get
                Return ResourceManager.GetString("link_fullver", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge.
        '''</summary>
        Friend ReadOnly Property link_help() As String
            Get
                Return ResourceManager.GetString("link_help", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge.
        '''</summary>
        Friend ReadOnly Property link_sample_zip() As String
            Get
                Return ResourceManager.GetString("link_sample_zip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Logo_extrasmall() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_extrasmall", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge.
        '''</summary>
        Friend ReadOnly Property splash_info() As String
            Get
                Return ResourceManager.GetString("splash_info", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
