' Keeps the application's saved state as public properties: window placement, display and grid
' options, target and local coordinates, DXF extents, serial port choices, alert commands and the
' alarm sound path. The constructor supplies the default for each one. SaveToXml writes the whole
' object through XmlSerializer. LoadFromXml reads it back, or returns a fresh defaults instance
' when the file is missing. UpdateXmlFile chains the two: it loads, fills any property that came
' back as Nothing from a new defaults instance, and writes the result to the same path.
Imports System.Xml.Serialization
Imports System.IO

Namespace TsApp
''' <summary>
''' XmlSerializer needs a public parameterless constructor and public read/write properties, so
''' every property declared here becomes one XML element.
''' </summary>
Public Class App_Settings


    Public Property AppWidth As Double
    Public Property AppHeight As Double
    Public Property AppLeft As Double
    Public Property AppTop As Double
    Public Property WState As String
    Public Property MonitoringNow As Boolean
    Public Property OnTarget As Boolean
    Public Property TargetScale As Integer


    Public Property ZahyoKei As String
    Public Property BackColor As String
    Public Property Chk_Memori As Boolean
    Public Property Chk_HojoMemori As Boolean
    Public Property Chk_DXF As Boolean
    Public Property Chk_DXFMoji As Boolean
    Public Property DXFMojiSize As Integer

    Public Property Chk_Distance1 As Boolean
    Public Property Chk_Distance2 As Boolean
    Public Property Chk_Distance3 As Boolean
    Public Property Chk_Distance4 As Boolean

    Public Property Kikakuchi As Double
    Public Property HikiTxtSize As Integer
    Public Property HikiAngle As Integer

    Public Property Target1X As Double
    Public Property Target1Y As Double
    Public Property Target2X As Double
    Public Property Target2Y As Double
    Public Property TargetAngle As Double
    Public Property KoteiAngle As Double
    Public Property TargetType As String
    Public Property PnlXY_2 As Boolean

    Public Property LocalX As Double
    Public Property LocalY As Double
    Public Property LocalAngle As Double
    Public Property SelectHosen As Integer
    Public Property HosenFontSize As Integer

    Public Property DXFDir As String
    Public Property DXFXmax As Double
    Public Property DXFYmax As Double
    Public Property DXFXmin As Double
    Public Property DXFYmin As Double
    Public Property DXFLocalXmax As Double
    Public Property DXFLocalYmax As Double
    Public Property DXFLocalXmin As Double
    Public Property DXFLocalYmin As Double

    Public Property Cmb_Comport1 As String
    Public Property Cmb_BaudRate1 As Integer
    Public Property Tgb_UseTS2 As Boolean
    Public Property Cmb_Comport2 As String
    Public Property Cmb_BaudRate2 As Integer
    Public Property Rbt_DataReceived As String
    Public Property Tgb_UsePato As Boolean
    Public Property Cmb_ComportPato As String
    Public Property Cmb_BaudRatePato As Integer

    Public Property NGCommand As String
    Public Property OKCommand As String
    Public Property PCAlarmDir As String

    Public Property AppTitle As String
    ''' <summary>
    ''' The values set here serve both new installs and deserialization, because XmlSerializer calls
    ''' this constructor before it assigns the elements it finds.
    ''' </summary>
    Public Sub New()
        AppWidth = 1250
        AppHeight = 780
        AppLeft = 10
        AppTop = 10
        WState = "3"
        MonitoringNow = False
        OnTarget = False
        TargetScale = 1

        ZahyoKei = "Nup"
        BackColor = "#000000"
        Chk_Memori = False
        Chk_HojoMemori = False
        Chk_DXF = False
        Chk_DXFMoji = False
        DXFMojiSize = 12

        Chk_Distance1 = False
        Chk_Distance2 = False
        Chk_Distance3 = False
        Chk_Distance4 = False

        Kikakuchi = 0.05
        HikiTxtSize = 14
        HikiAngle = 30

        Target1X = 0
        Target1Y = 0
        Target2X = 0
        Target2Y = 0
        TargetAngle = 0
        KoteiAngle = 0

        TargetType = "0"
        PnlXY_2 = False

        LocalX = 0
        LocalY = 0
        LocalAngle = 0.0
        SelectHosen = 0
        HosenFontSize = 12

        DXFDir = ""
        DXFXmax = 0
        DXFYmax = 0
        DXFXmin = 0
        DXFYmin = 0
        DXFLocalXmax = 0
        DXFLocalYmax = 0
        DXFLocalXmin = 0
        DXFLocalYmin = 0
        'ｼﾘｱﾙﾎﾟｰﾄの記憶
        Cmb_Comport1 = ""
        ' Baud rates default to -1 and port names to an empty string, not to any real port
        ' selection.
        Cmb_BaudRate1 = -1
        Tgb_UseTS2 = False
        Cmb_Comport2 = ""
        Cmb_BaudRate2 = -1
        Tgb_UsePato = False
        Cmb_ComportPato = ""
        Cmb_BaudRatePato = -1
        Rbt_DataReceived = "1"

        NGCommand = "@??128!"
        OKCommand = "@??180!"
        ' This path is computed each time an instance is built, so the folder can differ between
        ' machines. A value stored in the file replaces it on load.
        PCAlarmDir = AppDomain.CurrentDomain.BaseDirectory & "Sound\TsAlert.wav"

        AppTitle = ""

    End Sub
    'XMLファイルへの保存メソッド
    Public Sub SaveToXml(filePath As String)
        Dim serializer As New XmlSerializer(GetType(App_Settings))
        ' StreamWriter creates the file or overwrites it. An invalid path or a denied write throws
        ' out of this method, since nothing is caught here.
        Using writer As New StreamWriter(filePath)
            serializer.Serialize(writer, Me)
        End Using
    End Sub

    ' XMLファイルから読み込むメソッド
    Public Shared Function LoadFromXml(filePath As String) As App_Settings
        ' A missing file is not an error. Defaults are returned and nothing is written to disk
        ' until SaveToXml runs.
        If Not System.IO.File.Exists(filePath) Then

            ' XMLファイルが存在しない場合、新しいインスタンスを返す
            Return New App_Settings()
        Else

            Dim serializer As New XmlSerializer(GetType(App_Settings))

            Using reader As New StreamReader(filePath)
                ' Returning inside Using still disposes the reader. Malformed XML makes
                ' Deserialize throw, and this method does not handle that.
                Return CType(serializer.Deserialize(reader), App_Settings)
            End Using
        End If
    End Function

    ' 既存のファイルを読み込んで新しいプロパティが追加された時に更新保存するメソッド
    Public Shared Sub UpdateXmlFile(filePath As String)
        ' 既存のデータを読み込む
        Dim existingSettings = LoadFromXml(filePath)

        ' デフォルト値を持つ新しいインスタンスを作成
        Dim newSettings As New App_Settings()

        ' プロパティを比較し、存在しない場合デフォルト値を設定
        For Each prop In GetType(App_Settings).GetProperties()
            ' GetProperties yields only public properties, and all of them here are
            ' auto-properties, so GetValue and SetValue both succeed. The Double, Integer and
            ' Boolean values come back boxed and are never Nothing, so only String properties can
            ' reach the branch below.
            Dim existingValue = prop.GetValue(existingSettings)
            Dim newValue = prop.GetValue(newSettings)

            ' 既存の値がnullの場合、新しいデフォルト値を設定。A saved zero, False or "" is the
            ' user's value and stays: entries absent from the file already hold their defaults.
            If IsNothing(existingValue) Then
                ' For example, if TargetType loads as Nothing, it takes "0" from the fresh
                ' instance before the file is rewritten.
                prop.SetValue(existingSettings, newValue)
            End If
        Next

        ' 更新したデータを保存
        existingSettings.SaveToXml(filePath)
    End Sub
End Class
End Namespace
