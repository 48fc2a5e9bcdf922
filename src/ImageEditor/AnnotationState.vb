Namespace ImageEditor
''' <summary>
''' The state of one picture frame: its picture box, the loaded picture and the part of it that is
''' shown, the frame border, and the lines, ellipses, texts, signature and copyright drawn on it.
''' In every item array, slot 0 holds the item being drawn and slots 1 to AppState.MaxItems the
''' stored ones.
''' </summary>
Public Class AnnotationState
    Public afx_Catename As String
    Public ViewBox As PictureBox

    ' 読み込んだ画像と表示範囲(画像座標、bottom_x/bottom_y は幅と高さ)
    Public imgsrc As Bitmap
    Public pic_path As String
    Public IsLoaded As Boolean
    Public top_x, top_y, bottom_x, bottom_y As Single
    Public pb_width, pb_height As Single
    Public zoomIn, baseHeight, baseWidth, baseRow, baseColumn As Single
    Public a_brtns_BackUp As Integer = 5
    Public a_cntrst_BackUp As Integer = 5
    Public Canvas As Bitmap
    Public HasCanvas As Boolean

    ' 枠線
    Public Pencolor As Color
    Public PenWidth As Integer

    ' 線
    Public LineVisible(AppState.MaxItems) As Boolean
    Public LineStartX(AppState.MaxItems) As Single
    Public LineStartY(AppState.MaxItems) As Single
    Public LineEndX(AppState.MaxItems) As Single
    Public LineEndY(AppState.MaxItems) As Single
    Public LineTypes(AppState.MaxItems) As Integer
    Public LineArrowSize(AppState.MaxItems) As Single
    Public LineWidth(AppState.MaxItems) As Single
    Public LineColor(AppState.MaxItems) As Color

    ' 楕円
    Public EllipseVisible(AppState.MaxItems) As Boolean
    Public EllipseFilled(AppState.MaxItems) As Boolean
    Public EllipseColor(AppState.MaxItems) As Color
    Public EllipseWidth(AppState.MaxItems) As Single
    Public EllipseLeft(AppState.MaxItems) As Single
    Public EllipseTop(AppState.MaxItems) As Single
    Public EllipseRight(AppState.MaxItems) As Single
    Public EllipseBottom(AppState.MaxItems) As Single

    ' 文字
    Public Drawn(AppState.MaxItems) As Boolean
    Public TextSelected(AppState.MaxItems) As Boolean
    Public TextX(AppState.MaxItems) As Single
    Public TextY(AppState.MaxItems) As Single
    Public Fonts(AppState.MaxItems) As Font
    Public Colors(AppState.MaxItems) As Color
    Public Texts(AppState.MaxItems) As String
    Public TextWidth(AppState.MaxItems) As Single
    Public TextHeight(AppState.MaxItems) As Single

    ' 署名(フレームに置いた文字列)
    Public SignatureVisible As Boolean
    Public CaptionText As String
    Public CaptionFont As Font
    Public CaptionColor As Color
    Public CaptionAlpha As Integer
    Public SignatureX, SignatureY, SignatureWidth, SignatureHeight As Single

    ' Copyright表示
    Public sigison As Boolean
    Public sigFromBottom As Integer
    Public sigFromLeft As Integer
    Public sigfont As Font
    Public sigcolor As Color
    Public sigA As Integer
    Public Text As String

    ' 選択とクリックの状態
    Public SelectionFrame As IDisposable
    Public IsSelected As Boolean
    Public ColorTarget As Object
    Public a_lineClickOn(AppState.MaxItems) As Boolean
    Public a_txtClickOn(AppState.MaxItems) As Boolean
    Public a_trimClickOn(AppState.MaxItems) As Boolean
    Public bgchange(AppState.MaxItems) As Boolean
    Public v_seled_color(AppState.MaxItems) As Boolean
    Public v_seled_nonbrush(AppState.MaxItems) As Boolean

    Public Sub New(ByVal key As String)
        afx_Catename = key
    End Sub
End Class
End Namespace
