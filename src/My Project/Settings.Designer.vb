Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "10.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Friend NotInheritable Class UserSettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As UserSettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New UserSettings()),UserSettings)
        
#Region "My.Settings Auto-Save Functionality"
    Private Shared addedHandler As Boolean

    Private Shared addedHandlerLockObject As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
        If My.Application.SaveMySettingsOnExit Then
            SettingsModule.Settings.Save()
        End If
    End Sub
#End Region
        
        Public Shared ReadOnly Property [Default]() As UserSettings
            Get
                
               If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
                Return defaultInstance
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Rootpath() As String
            Get
                Return CType(Me("Rootpath"),String)
            End Get
            Set
                Me("Rootpath") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Foldername() As String
            Get
                Return CType(Me("Foldername"),String)
            End Get
            Set
                Me("Foldername") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Workpath() As String
            Get
                Return CType(Me("Workpath"),String)
            End Get
            Set
                Me("Workpath") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property OverrideWarning() As Boolean
            Get
                Return CType(Me("OverrideWarning"),Boolean)
            End Get
            Set
                Me("OverrideWarning") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("5")>  _
        Public Property LRscale() As Integer
            Get
                Return CType(Me("LRscale"),Integer)
            End Get
            Set
                Me("LRscale") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("5")>  _
        Public Property UpDownscale() As Integer
            Get
                Return CType(Me("UpDownscale"),Integer)
            End Get
            Set
                Me("UpDownscale") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("5")>  _
        Public Property wheelscale() As Integer
            Get
                Return CType(Me("wheelscale"),Integer)
            End Get
            Set
                Me("wheelscale") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property FramechangeWarning() As Boolean
            Get
                Return CType(Me("FramechangeWarning"),Boolean)
            End Get
            Set
                Me("FramechangeWarning") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("White")>  _
        Public Property F1color() As Global.System.Drawing.Color
            Get
                Return CType(Me("F1color"),Global.System.Drawing.Color)
            End Get
            Set
                Me("F1color") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("White")>  _
        Public Property F2color() As Global.System.Drawing.Color
            Get
                Return CType(Me("F2color"),Global.System.Drawing.Color)
            End Get
            Set
                Me("F2color") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("White")>  _
        Public Property F3color() As Global.System.Drawing.Color
            Get
                Return CType(Me("F3color"),Global.System.Drawing.Color)
            End Get
            Set
                Me("F3color") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("White")>  _
        Public Property F4color() As Global.System.Drawing.Color
            Get
                Return CType(Me("F4color"),Global.System.Drawing.Color)
            End Get
            Set
                Me("F4color") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F1width() As Integer
            Get
                Return CType(Me("F1width"),Integer)
            End Get
            Set
                Me("F1width") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F2width() As Integer
            Get
                Return CType(Me("F2width"),Integer)
            End Get
            Set
                Me("F2width") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F3width() As Integer
            Get
                Return CType(Me("F3width"),Integer)
            End Get
            Set
                Me("F3width") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F4width() As Integer
            Get
                Return CType(Me("F4width"),Integer)
            End Get
            Set
                Me("F4width") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property originalPicRatio() As Integer
            Get
                Return CType(Me("originalPicRatio"),Integer)
            End Get
            Set
                Me("originalPicRatio") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property LineType() As Integer
            Get
                Return CType(Me("LineType"),Integer)
            End Get
            Set
                Me("LineType") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property LineWidth() As Integer
            Get
                Return CType(Me("LineWidth"),Integer)
            End Get
            Set
                Me("LineWidth") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Black")>  _
        Public Property Linecolor() As Global.System.Drawing.Color
            Get
                Return CType(Me("Linecolor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("Linecolor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("3")>  _
        Public Property ArrowSize() As Integer
            Get
                Return CType(Me("ArrowSize"),Integer)
            End Get
            Set
                Me("ArrowSize") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("image")>  _
        Public Property defaultFilename() As String
            Get
                Return CType(Me("defaultFilename"),String)
            End Get
            Set
                Me("defaultFilename") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Black")>  _
        Public Property fontcolor() As Global.System.Drawing.Color
            Get
                Return CType(Me("fontcolor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("fontcolor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ＭＳ Ｐゴシック, 12pt")>  _
        Public Property fontinfo() As Global.System.Drawing.Font
            Get
                Return CType(Me("fontinfo"),Global.System.Drawing.Font)
            End Get
            Set
                Me("fontinfo") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("White")>  _
        Public Property FrameBackcolor() As Global.System.Drawing.Color
            Get
                Return CType(Me("FrameBackcolor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("FrameBackcolor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Copyright © 2013 ○○○○ All Rights Reserved.")>  _
        Public Property signature1Text() As String
            Get
                Return CType(Me("signature1Text"),String)
            End Get
            Set
                Me("signature1Text") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Sample1")>  _
        Public Property signature2Text() As String
            Get
                Return CType(Me("signature2Text"),String)
            End Get
            Set
                Me("signature2Text") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Sample2")>  _
        Public Property signature3Text() As String
            Get
                Return CType(Me("signature3Text"),String)
            End Get
            Set
                Me("signature3Text") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Sample3")>  _
        Public Property signature4Text() As String
            Get
                Return CType(Me("signature4Text"),String)
            End Get
            Set
                Me("signature4Text") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("sample4")>  _
        Public Property signature5Text() As String
            Get
                Return CType(Me("signature5Text"),String)
            End Get
            Set
                Me("signature5Text") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ＭＳ Ｐゴシック, 15.75pt, style=Bold")>  _
        Public Property signature1Font() As Global.System.Drawing.Font
            Get
                Return CType(Me("signature1Font"),Global.System.Drawing.Font)
            End Get
            Set
                Me("signature1Font") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("255")>  _
        Public Property signature1A() As Integer
            Get
                Return CType(Me("signature1A"),Integer)
            End Get
            Set
                Me("signature1A") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Black")>  _
        Public Property signature1Color() As Global.System.Drawing.Color
            Get
                Return CType(Me("signature1Color"),Global.System.Drawing.Color)
            End Get
            Set
                Me("signature1Color") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ＭＳ Ｐゴシック, 48pt")>  _
        Public Property signature2Font() As Global.System.Drawing.Font
            Get
                Return CType(Me("signature2Font"),Global.System.Drawing.Font)
            End Get
            Set
                Me("signature2Font") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Red")>  _
        Public Property signature2Color() As Global.System.Drawing.Color
            Get
                Return CType(Me("signature2Color"),Global.System.Drawing.Color)
            End Get
            Set
                Me("signature2Color") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("255")>  _
        Public Property signature2A() As Integer
            Get
                Return CType(Me("signature2A"),Integer)
            End Get
            Set
                Me("signature2A") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ＭＳ Ｐゴシック, 27.75pt, style=Bold")>  _
        Public Property signature3Font() As Global.System.Drawing.Font
            Get
                Return CType(Me("signature3Font"),Global.System.Drawing.Font)
            End Get
            Set
                Me("signature3Font") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Teal")>  _
        Public Property signature3Color() As Global.System.Drawing.Color
            Get
                Return CType(Me("signature3Color"),Global.System.Drawing.Color)
            End Get
            Set
                Me("signature3Color") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("128")>  _
        Public Property signature3A() As Integer
            Get
                Return CType(Me("signature3A"),Integer)
            End Get
            Set
                Me("signature3A") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ＭＳ Ｐ明朝, 27.75pt, style=Bold, Italic")>  _
        Public Property signature4Font() As Global.System.Drawing.Font
            Get
                Return CType(Me("signature4Font"),Global.System.Drawing.Font)
            End Get
            Set
                Me("signature4Font") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Aqua")>  _
        Public Property signature4Color() As Global.System.Drawing.Color
            Get
                Return CType(Me("signature4Color"),Global.System.Drawing.Color)
            End Get
            Set
                Me("signature4Color") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("200")>  _
        Public Property signature4A() As Integer
            Get
                Return CType(Me("signature4A"),Integer)
            End Get
            Set
                Me("signature4A") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ＭＳ ゴシック, 27.75pt, style=Italic")>  _
        Public Property signature5Font() As Global.System.Drawing.Font
            Get
                Return CType(Me("signature5Font"),Global.System.Drawing.Font)
            End Get
            Set
                Me("signature5Font") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Maroon")>  _
        Public Property signature5Color() As Global.System.Drawing.Color
            Get
                Return CType(Me("signature5Color"),Global.System.Drawing.Color)
            End Get
            Set
                Me("signature5Color") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("128")>  _
        Public Property signature5A() As Integer
            Get
                Return CType(Me("signature5A"),Integer)
            End Get
            Set
                Me("signature5A") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CopyrightOn() As Boolean
            Get
                Return CType(Me("CopyrightOn"),Boolean)
            End Get
            Set
                Me("CopyrightOn") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property CopyrightFrameNo() As Integer
            Get
                Return CType(Me("CopyrightFrameNo"),Integer)
            End Get
            Set
                Me("CopyrightFrameNo") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("22")>  _
        Public Property CopyrightBottomOffset() As Integer
            Get
                Return CType(Me("CopyrightBottomOffset"),Integer)
            End Get
            Set
                Me("CopyrightBottomOffset") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("150")>  _
        Public Property CopyrightLeftOffset() As Integer
            Get
                Return CType(Me("CopyrightLeftOffset"),Integer)
            End Get
            Set
                Me("CopyrightLeftOffset") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("BlanchedAlmond")>  _
        Public Property F1backcolor() As Global.System.Drawing.Color
            Get
                Return CType(Me("F1backcolor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("F1backcolor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("LightYellow")>  _
        Public Property F2backcolor() As Global.System.Drawing.Color
            Get
                Return CType(Me("F2backcolor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("F2backcolor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Pink")>  _
        Public Property F3backcolor() As Global.System.Drawing.Color
            Get
                Return CType(Me("F3backcolor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("F3backcolor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Thistle")>  _
        Public Property F4backcolor() As Global.System.Drawing.Color
            Get
                Return CType(Me("F4backcolor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("F4backcolor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Khaki")>  _
        Public Property F5backcolor() As Global.System.Drawing.Color
            Get
                Return CType(Me("F5backcolor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("F5backcolor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("PaleTurquoise")>  _
        Public Property F6backcolor() As Global.System.Drawing.Color
            Get
                Return CType(Me("F6backcolor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("F6backcolor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Black")>  _
        Public Property F5forecolor() As Global.System.Drawing.Color
            Get
                Return CType(Me("F5forecolor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("F5forecolor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Blue")>  _
        Public Property F6forecolor() As Global.System.Drawing.Color
            Get
                Return CType(Me("F6forecolor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("F6forecolor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://downloads.example/app")>  _
        Public Property Url() As String
            Get
                Return CType(Me("Url"),String)
            End Get
            Set
                Me("Url") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Regular")>  _
        Public Property fontstyle() As String
            Get
                Return CType(Me("fontstyle"),String)
            End Get
            Set
                Me("fontstyle") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("MS Pゴシック")>  _
        Public Property fontname() As String
            Get
                Return CType(Me("fontname"),String)
            End Get
            Set
                Me("fontname") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("12")>  _
        Public Property fontsize() As String
            Get
                Return CType(Me("fontsize"),String)
            End Get
            Set
                Me("fontsize") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://product-site.example")>  _
        Public Property aucimageSite() As String
            Get
                Return CType(Me("aucimageSite"),String)
            End Get
            Set
                Me("aucimageSite") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property BrightnessAdjust() As Integer
            Get
                Return CType(Me("BrightnessAdjust"),Integer)
            End Get
            Set
                Me("BrightnessAdjust") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property ContrastAdjust() As Integer
            Get
                Return CType(Me("ContrastAdjust"),Integer)
            End Get
            Set
                Me("ContrastAdjust") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Licensefilepath() As String
            Get
                Return CType(Me("Licensefilepath"),String)
            End Get
            Set
                Me("Licensefilepath") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property HueAdjust() As Integer
            Get
                Return CType(Me("HueAdjust"),Integer)
            End Get
            Set
                Me("HueAdjust") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property ChromaAdjust() As Integer
            Get
                Return CType(Me("ChromaAdjust"),Integer)
            End Get
            Set
                Me("ChromaAdjust") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("2015/03/01")>  _
        Public Property LastAccessDate() As String
            Get
                Return CType(Me("LastAccessDate"),String)
            End Get
            Set
                Me("LastAccessDate") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module SettingsModule
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As UserSettings
            Get
                Return UserSettings.Default
            End Get
        End Property
    End Module
End Namespace
