Imports System.Xml
Imports System.Reflection
Imports System.ComponentModel.Design

''' <summary>
''' Builds a panel of flat buttons from Part.xml when the control loads. Clicking one stores its
''' text as CurrentPartName and raises SelectChanged.
''' </summary>
Public Class RadioButtonEx
    Public Event SelectChanged()

    ''' <summary>
    ''' Gender is read only during Load, so a value set after loading does not rebuild the buttons.
    ''' </summary>
    Private _gender As Object = "男"
    Private _CurrentPartName As String
    Public Sub New()
        ' 调用设计器所必需的
        InitializeComponent()
    End Sub

    Public WriteOnly Property Gender() As Object
        Set(ByVal value As Object)
            _gender = value
        End Set
    End Property

    ''' <summary>
    ''' Assigning this also raises SelectChanged, even when the value is unchanged.
    ''' </summary>
    Public Property CurrentPartName() As Object
        Get
            Return _CurrentPartName
        End Get
        Set(ByVal value As Object)
            _CurrentPartName = value
            RaiseEvent SelectChanged()
        End Set
    End Property

    Private Sub RadioButtonEx_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Clearing first leaves only the generated buttons in the control.
        Me.Controls.Clear()
        ' mc only supplies the Button type: each button is a new instance from
        ' Activator.CreateInstance, configured through reflection.
        Dim mc As Button = New Button
        Dim cnt As Int16 = 0
        Dim annidx() As Object
        Try

            Dim doc As New XmlDocument
            doc.Load(AppResPath & "\Part.xml")

            '区分区域表现和非区域表现
            Dim mdNode As XmlNode

            ' The left column (x 0) lists children of the 非区域表现 model, and the right column (x
            ' 101) lists those of the model named by Gender. A missing model leaves mdNode as
            ' Nothing, and the exception is rethrown.
            mdNode = doc.SelectSingleNode("descendant::model[@Name='非区域表现']")
            For Each nod As XmlNode In mdNode.ChildNodes
                Dim mobj As Object
                mobj = Activator.CreateInstance(mc.GetType)
                mc.GetType.GetProperty("Text").SetValue(mobj, nod.Attributes("Name").InnerText, annidx)
                mc.GetType.GetProperty("TextAlign").SetValue(mobj, ContentAlignment.TopCenter, annidx)
                ' Buttons are 24 pixels high and placed every 25 pixels, so the third in a column
                ' sits at y 50.
                mc.GetType.GetProperty("Location").SetValue(mobj, New Point(0, 25 * cnt), annidx)
                mc.GetType.GetProperty("Size").SetValue(mobj, New Size(100, 24), annidx)
                mc.GetType.GetProperty("FlatStyle").SetValue(mobj, FlatStyle.Flat, annidx)
                Me.Controls.Add(mobj)
                Dim mevent As EventInfo = mc.GetType.GetEvent("Click")
                mevent.AddEventHandler(mobj, New EventHandler(AddressOf Me.myEventHandleFunction))
                cnt = cnt + 1
            Next
            cnt = 0

            '按性别和普通分类
            mdNode = doc.SelectSingleNode("descendant::model[@Name='" + _gender + "']")
            For Each nod As XmlNode In mdNode.ChildNodes
                Dim mobj As Object
                mobj = Activator.CreateInstance(mc.GetType)
                mc.GetType.GetProperty("Text").SetValue(mobj, nod.Attributes("Name").InnerText, annidx)
                mc.GetType.GetProperty("TextAlign").SetValue(mobj, ContentAlignment.TopCenter, annidx)
                mc.GetType.GetProperty("Location").SetValue(mobj, New Point(101, 25 * cnt), annidx)
                mc.GetType.GetProperty("Size").SetValue(mobj, New Size(100, 24), annidx)
                mc.GetType.GetProperty("FlatStyle").SetValue(mobj, FlatStyle.Flat, annidx)
                Me.Controls.Add(mobj)
                Dim mevent As EventInfo = mc.GetType.GetEvent("Click")
                mevent.AddEventHandler(mobj, New EventHandler(AddressOf Me.myEventHandleFunction))
                cnt = cnt + 1
            Next

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Every button shares this handler; sender.Text is read late-bound, and the field is set
    ''' directly, so each click raises SelectChanged once.
    ''' </summary>
    Private Sub myEventHandleFunction(ByVal sender As Object, ByVal e As System.EventArgs)
        _CurrentPartName = sender.Text
        RaiseEvent SelectChanged()
    End Sub

End Class
