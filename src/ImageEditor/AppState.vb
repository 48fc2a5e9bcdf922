Namespace ImageEditor
''' <summary>
''' State shared by the main window and its tool forms. A class with Shared members, so that the
''' member chr does not hide the Chr function inside the namespace.
''' </summary>
Public NotInheritable Class AppState
    ' 配置タイプ "01".."09"
    Public Shared CurrentFrameTag As String = ""
    ' 線・楕円・文字の最大数(各配列の添字 0 は作成中のもの)
    Public Const MaxItems As Integer = 20

    ' 選択中のフレーム、文字を入れるフレーム、線を編集するフレーム
    Public Shared crr As AnnotationState
    ''' <summary>
    ''' HandleMouseDown sets this when text entry starts or a right click hits text; DrawPage draws
    ''' the dashed text marker only on the page whose afx_Catename matches this one's.
    ''' </summary>
    Public Shared chr As AnnotationState
    Public Shared Canvas As AnnotationState

    ' 線
    Public Shared LineMode As Boolean
    ''' <summary>
    ''' Set by the first left press in LineMode; while set, later presses keep the start point,
    ''' HandleMouseMove moves the end, and FinishLineDrawing clears it.
    ''' </summary>
    Public Shared LineDrawing As Boolean
    ''' <summary>
    ''' While set, HandleMouseDown refuses every click on the frames.
    ''' </summary>
    Public Shared IsEditingLine As Boolean
    Public Shared IsNewLineMode As Boolean
    Public Shared SelectedLine As Integer
    ''' <summary>
    ''' DrawPage reads 1 as no arrows, 2 as an end arrow, 3 as a start arrow and 4 as both.
    ''' </summary>
    Public Shared LineType As Integer
    Public Shared LineWidth As Integer
    Public Shared LineColor As Color
    Public Shared ArrowSize As Integer
    Public Shared SavedLineType As Integer
    Public Shared SavedLineWidth As Integer
    Public Shared SavedLineColor As Color
    Public Shared SavedArrowSize As Integer
    ''' <summary>
    ''' Endpoint grabbed by a left press inside its 10 x 10 grip; GripAtStart picks the start or the
    ''' end to move, and HandleMouseUp clears GripDragging.
    ''' </summary>
    Public Shared GripX, GripY As Single
    Public Shared GripLineIndex As Integer
    Public Shared GripAtStart As Boolean
    Public Shared GripDragging As Boolean
    Public Shared GripPage As AnnotationState

    ' 楕円
    Public Shared EllipseMode As Boolean
    Public Shared EllipseDrawing As Boolean
    Public Shared EllipseEditing As Boolean
    Public Shared EllipseColor As Color
    Public Shared EllipseWidth As Integer
    Public Shared EllipseStep As Integer
    Public Shared EditEllipsePage As AnnotationState
    Public Shared EditEllipseIndex As Integer
    ''' <summary>
    ''' Ellipse index from HitTestEllipse on a left press; while nonzero the picture does not pan,
    ''' and mouse up resets it to 0.
    ''' </summary>
    Public Shared TailHandle As Integer

    ' 文字
    Public Shared ReChrWrite As Boolean
    Public Shared EditFlg As Boolean
    Public Shared ChrTextCount As Integer
    Public Shared CharFormShown As Boolean
    Public Shared ClosingOK As Boolean
    ''' <summary>
    ''' In picture box pixels; each drag step moves by the offset from it and then stores the new
    ''' pointer position.
    ''' </summary>
    Public Shared ClickPoint As Point

    ' 署名
    Public Shared signatureBackfill As Boolean
    Public Shared SignaturePressed As Boolean
    Public Shared siSetumei_popup As Boolean
    Public Shared CopyrightDragging As Boolean

    ' サムネイルと出力先
    Public Shared SelectedPictureBox As PictureBox
    Public Shared SelectedFilePath As String
    Public Shared OutputFolder As String

    ' マウスで動かす領域(枠の境界と外枠のつまみ)
    Public Shared NoRegion As HitRegion = New HitRegion(0, 0, 0, 0, 0, "")
    ''' <summary>
    ''' NoRegion when the press hit no grip or divider; mouse up resizes the output for Ids up to 4
    ''' and moves dividers otherwise.
    ''' </summary>
    Public Shared checkarea As HitRegion = NoRegion
    Public Shared CurrentRegionId As Integer
    Public Shared DragReady As Boolean
    Public Shared mouseEnter As Boolean
    Public Shared Shape02, Shape03, Shape04, Shape05, Shape06, Shape07 As HitRegion
    Public Shared Shape08, Shape09, Shape10, Shape11, Shape12, Shape13 As HitRegion
    Public Shared Shape14, Shape15, Shape16, Shape17, Shape18, Shape19 As HitRegion

    ' ライセンス
    Public Shared TrialStartDate As String
    Public Shared LicenseKey As String
    Public Shared Is64BitOs As Boolean = Environment.Is64BitOperatingSystem
End Class

''' <summary>
''' Module-level globals of the main window and the settings form.
''' </summary>
Public Module AppGlobals
    ' 作業領域の原点(PictureBox1 の初期位置)
    Public gixevent As Integer
    Public giyevent As Integer
    Public sCurrentDirectory As String
    Public s_Imagedir As String
    Public g_Logfile As String
    ' 矢印キーとホイールの感度、矢印キーの移動量
    Public dScale, dScale2, dScale3 As Single
    Public dX, dY As Single
    Public whatPicSize As Integer
    Public bMenueClickOn As Boolean
    ' ライセンス版と試用版
    Public alreadyLi As Boolean
    Public FreeuseOK As Boolean
    Public asfolderChanged As Boolean
    Public gesaru As Boolean
    Public deleteLicence As Boolean
End Module
End Namespace
