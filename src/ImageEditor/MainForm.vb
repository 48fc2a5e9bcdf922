' Declares the main window of an image editor: designer-managed controls plus public state fields
' for canvas size, annotation slots, hit regions, custom cursors and the current tool. Field
' initializers run before the constructor body, so every default below, including the cursor files
' loaded from disk, is in place before InitializeComponent builds the controls. Dispose releases
' the designer component container and then always hands off to the base Form, even if that
' release throws.
Namespace ImageEditor
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private _components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets handler methods bind to these controls through Handles clauses, and
    ''' assigning a different control to a field moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents button_lotate As System.Windows.Forms.Button
    Friend WithEvents TextBox_degree As System.Windows.Forms.TextBox
    Friend WithEvents Button_A As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents TrackBar_brightness As System.Windows.Forms.TrackBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TrackBar_contrast As System.Windows.Forms.TrackBar
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox_rootpath As System.Windows.Forms.TextBox
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' The view slots come as parallel sets numbered 1 to 10 (Panel_viewN, Label_imageNN,
    ''' PictureBox_viewN), declared here in no fixed numeric order, so code that walks them must
    ''' match by number rather than by declaration order.
    ''' </summary>
    Friend WithEvents PictureBox_view1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label_image01 As System.Windows.Forms.Label
    Friend WithEvents Label_image02 As System.Windows.Forms.Label
    Friend WithEvents PictureBox_view2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label_image03 As System.Windows.Forms.Label
    Friend WithEvents PictureBox_view3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label_image04 As System.Windows.Forms.Label
    Friend WithEvents PictureBox_view4 As System.Windows.Forms.PictureBox
    Friend WithEvents Label_image05 As System.Windows.Forms.Label
    Friend WithEvents PictureBox_view5 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox_foldername As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Button_FolderRef As System.Windows.Forms.Button
    Friend WithEvents Button_line As System.Windows.Forms.Button
    Friend WithEvents Button_ellipse As System.Windows.Forms.Button
    Friend WithEvents Panel_view1 As System.Windows.Forms.Panel
    Friend WithEvents Panel_view2 As System.Windows.Forms.Panel
    Friend WithEvents Panel_view3 As System.Windows.Forms.Panel
    Friend WithEvents Panel_view5 As System.Windows.Forms.Panel
    Friend WithEvents Panel_view4 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel_view10 As System.Windows.Forms.Panel
    Friend WithEvents Label_image10 As System.Windows.Forms.Label
    Friend WithEvents PictureBox_view10 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel_view9 As System.Windows.Forms.Panel
    Friend WithEvents Label_image09 As System.Windows.Forms.Label
    Friend WithEvents PictureBox_view9 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel_view8 As System.Windows.Forms.Panel
    Friend WithEvents Label_image08 As System.Windows.Forms.Label
    Friend WithEvents PictureBox_view8 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel_view7 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents Label_image07 As System.Windows.Forms.Label
    Friend WithEvents PictureBox_view7 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox_view6 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel_view6 As System.Windows.Forms.Panel
    Friend WithEvents Label_image06 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox_OUterHeight As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TextBox_OuterWidth As System.Windows.Forms.TextBox
    Friend WithEvents Button_sizechange As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Button_rotateLeft As System.Windows.Forms.Button
    Friend WithEvents Button_rotateRight As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label_filename As System.Windows.Forms.Label
    Friend WithEvents Button_MakeLine As System.Windows.Forms.Button
    Friend WithEvents Button1_signature As System.Windows.Forms.Button
    Friend WithEvents Button_Help As System.Windows.Forms.Button
    Friend WithEvents TextBox_wssize As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label_ProVer As System.Windows.Forms.Label
    Friend WithEvents Button_web As System.Windows.Forms.Button
    Friend WithEvents Label_Ver As System.Windows.Forms.Label

    ''' <summary>
    ''' These four integers start at 0 until something assigns them, so any size derived from them
    ''' before that point is zero.
    ''' </summary>
    Public WorkAreaX As Integer
    Public WorkAreaY As Integer
    Public OuterWidth As Integer
    Public OuterHeight As Integer
    ''' <summary>
    ''' The 600 by 600 default matches the full extent covered by ArrowRegion below, so changing one
    ''' without the others makes the hit regions disagree with the canvas.
    ''' </summary>
    Public CanvasWidth As Single = 600.0F
    Public CanvasHeight As Single = 600.0F
    ''' <summary>
    ''' Shadows hides Form.DefaultSize (a Size property) behind an Integer field, so code reaching
    ''' it through a MainForm reference reads 300, while code holding the object as a plain Form
    ''' still gets the base property.
    ''' </summary>
    Public Shadows DefaultSize As Integer = 300
    ''' <summary>
    ''' Each AnnotationState gets a distinct string identifier: "0" for the base slot and "ID1"
    ''' through "ID4" for the four box layouts.
    ''' </summary>
    Public BaseSlot As AnnotationState = New AnnotationState("0")
    Public Box1Layout As AnnotationState = New AnnotationState("ID1")
    Public Box2Layout As AnnotationState = New AnnotationState("ID2")
    Public Box3Layout As AnnotationState = New AnnotationState("ID3")
    Public Box4Layout As AnnotationState = New AnnotationState("ID4")
    ''' <summary>
    ''' New AnnotationState(3) {} makes four elements, indexes 0 to 3, all Nothing; they are not
    ''' filled with BaseSlot or the BoxNLayout fields by this declaration.
    ''' </summary>
    Public Slots As AnnotationState() = New AnnotationState(3) {}
    ''' <summary>
    ''' Both points default to (0,0), so reading them before a mouse event has set them gives the
    ''' origin rather than an error.
    ''' </summary>
    Private _mouseDownPoint As Point
    Private _dragStartPoint As Point
    ''' <summary>
    ''' Cursor.Current is read once, while the form is being constructed, so this keeps whatever
    ''' cursor was showing at that moment.
    ''' </summary>
    Public OriginalCursor As Cursor = Cursor.Current
    ''' <summary>
    ''' Taking the first four values as left, top, width and height, ArrowRegion spans the whole 600
    ''' by 600 area, and the next three tile the 30-pixel strip along its right and bottom edges.
    ''' CornerGrip covers 570 to 600 on both axes, EastZone covers x 570 to 600 with y 0 to 570, and
    ''' BottomEdgeRegion covers x 0 to 570 with y 570 to 600. The three strips do not overlap each
    ''' other, but each one lies inside ArrowRegion.
    ''' </summary>
    Public ArrowRegion As HitRegion = New HitRegion(0, 0, 600, 600, 1, "Arrow")
    Public CornerGrip As HitRegion = New HitRegion(570, 570, 30, 30, 2, "SizeNWSE")
    Public EastZone As HitRegion = New HitRegion(570, 0, 30, 570, 3, "SizeWE")
    Public BottomEdgeRegion As HitRegion = New HitRegion(0, 570, 570, 30, 4, "SizeNS")
    ''' <summary>
    ''' These files are in the image folder beside the executable, whatever the working directory.
    ''' If any file is missing, the Cursor constructor throws during field setup and MainForm
    ''' cannot be created.
    ''' </summary>
    Public HandleCursor As Cursor = New Cursor(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "image\TerminalPoint.cur"))
    Public CurChangeCursor As Cursor = New Cursor(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "image\Curchange.cur"))
    Public ChangingCursor As Cursor = New Cursor(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "image\Changingcursor.cur"))
    Public SignatureCursor As Cursor = New Cursor(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "image\signature.cur"))
    Public EllipseCursor As Cursor = New Cursor(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "image\ellipse.cur"))
    Public AreaCursor As Cursor = New Cursor(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "image\Xsignature.cur"))
    ''' <summary>
    ''' The tool number starts at 0, and StepSize starts at 5.0.
    ''' </summary>
    Public ActiveTool As Integer = 0
    Public StepSize As Single = 5.0F
    Public CharacterAShown As Boolean = False
    ''' <summary>
    ''' The rectangle defaults to Rectangle.Empty (all zeros), and SavedPointX/SavedPointY default
    ''' to 0 until assigned.
    ''' </summary>
    Private _selectionRect As Rectangle
    Public SavedPointX As Single
    Public SavedPointY As Single
    ''' <summary>
    ''' This stays Nothing until code assigns a picture box, so any use before then needs a null
    ''' check.
    ''' </summary>
    Private _activePictureBox As PictureBox
    ''' <summary>
    ''' Starts at zero each time a MainForm is created; it is not shared between instances.
    ''' </summary>
    Private TickCounter As Integer = 0

    ''' <summary>
    ''' By the time InitializeComponent runs, every field initializer above has already run, so a
    ''' missing cursor file throws before any control exists.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block guarantees MyBase.Dispose runs even when disposing the component
        ' container throws, so the form's own handle and controls are still released.
        Try
            ' When disposing is False (finalizer path), the managed container is left alone and
            ' only the base class cleanup runs. The null check covers a form whose designer code
            ' never created a container.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
