' Stand-in for DevExpress WinForms (Utils, Data, LookAndFeel, Skins), written from the program's callers; built on System.Windows.Forms.
Imports System.Collections.ObjectModel
Imports System.IO
Imports System.Runtime.Serialization

Namespace DevExpress.Utils

    Public Enum DefaultBoolean
        [True]
        [False]
        [Default]
    End Enum

    Public Enum FormatType
        None
        Numeric
        DateTime
        Custom
    End Enum

    Public Enum GroupElementLocation
        [Default]
        BeforeText
        AfterText
    End Enum

    Public Enum HorzAlignment
        [Default]
        Near
        Center
        Far
    End Enum

    Public Enum Locations
        [Default]
        Left
        Top
        Right
        Bottom
    End Enum

    ''' <summary>Raised by bar items, ribbon pages/groups and DXCollections when they change, so the controls showing them rebuild.</summary>
    Friend Module Notifier
        Public Event Changed As EventHandler
        Friend Sub Raise(sender As Object)
            RaiseEvent Changed(sender, EventArgs.Empty)
        End Sub
    End Module

    ''' <summary>Collection used for the designer's AddRange/Add lists; tells its owner and the Notifier when it changes.</summary>
    Public Class DXCollection(Of T)
        Inherits Collection(Of T)
        Friend OnChange As Action

        Public Sub AddRange(ParamArray items As T())
            For Each i In items
                Add(i)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As T)
            MyBase.InsertItem(index, item)
            Changed()
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As T)
            MyBase.SetItem(index, item)
            Changed()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            Changed()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Changed()
        End Sub

        Private Sub Changed()
            OnChange?.Invoke()
            Notifier.Raise(Me)
        End Sub
    End Class

#Region "Appearance and format holders"
    ''' <summary>
    ''' Values here are only stored, and the bar rendering never reads them, unlike DevExpress,
    ''' where controls paint with the colors and font set here.
    ''' </summary>
    Public Class AppearanceObject
        Public Property BackColor As Color
        Public Property BackColor2 As Color
        Public Property ForeColor As Color
        Public Property Font As Font
        Public Property FontStyleDelta As FontStyle
        Public ReadOnly Property Options As New AppearanceOptions
        Public ReadOnly Property TextOptions As New TextOptions
    End Class

    Public Class AppearanceOptions
        Public Property UseBackColor As Boolean
        Public Property UseForeColor As Boolean
        Public Property UseFont As Boolean
        Public Property UseBorderColor As Boolean
        Public Property UseTextOptions As Boolean
    End Class

    Public Class TextOptions
        Public Property HAlignment As HorzAlignment
    End Class

    Public Class StateAppearances
        Public ReadOnly Property Normal As New AppearanceObject
    End Class

    ''' <summary>
    ''' Only stored: nothing applies FormatString to values, unlike DevExpress, where columns and
    ''' editors format their display text with it.
    ''' </summary>
    Public Class FormatInfo
        Public Property FormatType As FormatType
        Public Property FormatString As String = ""
    End Class
#End Region

#Region "Tooltips"
    Public MustInherit Class BaseToolTipItem
    End Class

    Public Class ToolTipItem
        Inherits BaseToolTipItem
        Public Property Text As String = ""
        Public Property LeftIndent As Integer
    End Class

    Public Class ToolTipTitleItem
        Inherits ToolTipItem
    End Class

    Public Class ToolTipSeparatorItem
        Inherits BaseToolTipItem
    End Class

    Public Class SuperToolTip
        Public ReadOnly Property Items As New List(Of BaseToolTipItem)

        ''' <summary>
        ''' Flattens the tip to the non-empty texts of its text items, one per line. Separators and
        ''' title styling are lost, unlike DevExpress, which draws a formatted tip.
        ''' </summary>
        Friend Function ToText() As String
            Return String.Join(Environment.NewLine, Items.OfType(Of ToolTipItem)().Select(Function(i) i.Text).Where(Function(s) Not String.IsNullOrEmpty(s)))
        End Function
    End Class
#End Region

#Region "Images"
    Public Class ImageCollectionImages
        Inherits List(Of Image)
        Private ReadOnly _keys As New Dictionary(Of Integer, String)

        Public Sub SetKeyName(index As Integer, name As String)
            _keys(index) = name
        End Sub
    End Class

    Public Class ImageCollection
        Inherits Component
        Implements ISupportInitialize

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container?.Add(Me)
        End Sub

        Public Property ImageSize As Size = New Size(16, 16)
        Public ReadOnly Property Images As New ImageCollectionImages

        ''' <summary>Setting it replaces Images with the streamer's images (Nothing clears them).</summary>
        Public Property ImageStream As ImageCollectionStreamer
            Get
                Return New ImageCollectionStreamer(Me)
            End Get
            Set(value As ImageCollectionStreamer)
                Images.Clear()
                If value IsNot Nothing Then Images.AddRange(value.GetImages())
            End Set
        End Property

        Public Sub AddImage(image As Image)
            Images.Add(image)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>
    ''' What a .resx carries for ImageCollection.ImageStream (BinaryFormatter, mimetype application/x-microsoft.net.object.binary.base64).
    ''' Serialized shape (ISerializable): a single entry "Images" of type Byte()(), one PNG-encoded image per element, in collection order.
    ''' Type: "DevExpress.Utils.ImageCollectionStreamer, DevExpress.Stub, Version=0.0.0.0, Culture=neutral, PublicKeyToken=null".
    ''' To produce one: fill an ImageCollection (AddImage) with N blank bitmaps, then serialize New ImageCollectionStreamer(collection).
    ''' </summary>
    <Serializable>
    Public Class ImageCollectionStreamer
        Implements ISerializable
        Private ReadOnly _data As Byte()()

        Public Sub New(collection As ImageCollection)
            _data = collection.Images.Select(AddressOf ToPng).ToArray()
        End Sub

        Protected Sub New(info As SerializationInfo, context As StreamingContext)
            _data = If(DirectCast(info.GetValue("Images", GetType(Byte()())), Byte()()), New Byte()() {})
        End Sub

        Public Sub GetObjectData(info As SerializationInfo, context As StreamingContext) Implements ISerializable.GetObjectData
            info.AddValue("Images", _data, GetType(Byte()()))
        End Sub

        Friend Function GetImages() As List(Of Image)
            Dim list As New List(Of Image)
            For Each bytes In _data
                Using ms As New MemoryStream(bytes), img = Image.FromStream(ms)
                    list.Add(New Bitmap(img))
                End Using
            Next
            Return list
        End Function

        Private Shared Function ToPng(img As Image) As Byte()
            Using ms As New MemoryStream()
                If img IsNot Nothing Then img.Save(ms, Imaging.ImageFormat.Png)
                Return ms.ToArray()
            End Using
        End Function
    End Class
#End Region

End Namespace

Namespace DevExpress.Data

    Public Enum SummaryItemType
        Sum
        Min
        Max
        Count
        Average
        Custom
        None
    End Enum

    Public Enum UnboundColumnType
        Bound
        [Integer]
        [Decimal]
        [DateTime]
        [String]
        [Boolean]
        [Object]
    End Enum

    Public Delegate Sub SelectionChangedEventHandler(sender As Object, e As SelectionChangedEventArgs)

    Public Class SelectionChangedEventArgs
        Inherits EventArgs

        Public Sub New(action As CollectionChangeAction, controllerRow As Integer)
            Me.Action = action
            Me.ControllerRow = controllerRow
        End Sub

        Public ReadOnly Property Action As CollectionChangeAction
        Public ReadOnly Property ControllerRow As Integer
    End Class

End Namespace

Namespace DevExpress.LookAndFeel

    Public Class UserLookAndFeel
        ''' <summary>
        ''' Only stored: no skin is applied, unlike DevExpress, where setting the default
        ''' look-and-feel's skin name reskins the application's controls.
        ''' </summary>
        Public Property SkinName As String = ""
    End Class

    Public Class DefaultLookAndFeel
        Inherits Component

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container?.Add(Me)
        End Sub

        Public ReadOnly Property LookAndFeel As New UserLookAndFeel
    End Class

End Namespace

Namespace DevExpress.Skins

    ''' <summary>Placeholder: the program only imports this namespace.</summary>
    Public NotInheritable Class SkinManager
        ''' <summary>
        ''' No members, unlike DevExpress, whose SkinManager offers EnableFormSkins and the
        ''' registered skins.
        ''' </summary>
        Private Sub New()
        End Sub
    End Class

End Namespace
