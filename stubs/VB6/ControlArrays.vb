' Stands in for the control arrays of Microsoft.VisualBasic.Compatibility.VB6: BaseControlArray and
' BaseOcxArray, and TextBoxArray, LabelArray, RadioButtonArray, ButtonArray, CheckBoxArray and
' PictureBoxArray with the events the forms handle.
Namespace Microsoft.VisualBasic.Compatibility.VB6

    ''' <summary>
    ''' Elements by index. An element's events are hooked up when the designer's EndInit comes (or at
    ''' once, outside BeginInit/EndInit), so what the designer sets on a control before that does
    ''' not reach the form's handlers. The array passes each event on with the element as sender.
    ''' </summary>
    Public MustInherit Class BaseControlArray
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly Elements As New Dictionary(Of Short, Object)
        Private ReadOnly Indices As New Dictionary(Of Object, Short)
        Private ReadOnly Hooked As New List(Of Object)
        Private Initializing As Boolean

        Protected Sub New()
        End Sub

        Protected Sub New(ByVal Container As IContainer)
            Container.Add(Me)
        End Sub

        Protected MustOverride Function GetControlInstanceType() As Type

        ''' <summary>
        ''' Hooks the element's events to the array's; each array adds its own.
        ''' </summary>
        Protected Overridable Sub HookUpControlEvents(ByVal o As Object)
        End Sub

        Protected Function BaseCanExtend(ByVal target As Object) As Boolean
            Return GetControlInstanceType().IsInstanceOfType(target)
        End Function

        ''' <summary>
        ''' The element's index, or -1 when it is not in the array.
        ''' </summary>
        Protected Function BaseGetIndex(ByVal ctl As Object) As Short
            Dim Index As Short
            If ctl IsNot Nothing AndAlso Indices.TryGetValue(ctl, Index) Then Return Index
            Return -1
        End Function

        Protected Sub BaseSetIndex(ByVal ctl As Object, ByVal Index As Short, Optional ByVal fIsDynamic As Boolean = False)
            Dim Previous As Object = Nothing
            BaseResetIndex(ctl)
            If Elements.TryGetValue(Index, Previous) Then Indices.Remove(Previous)
            Elements(Index) = ctl
            Indices(ctl) = Index
            If Not Initializing Then Hook(ctl)
        End Sub

        Protected Function BaseShouldSerializeIndex(ByVal o As Object) As Boolean
            Return Indices.ContainsKey(o)
        End Function

        Protected Sub BaseResetIndex(ByVal o As Object)
            Dim Index As Short
            If Indices.TryGetValue(o, Index) Then
                Indices.Remove(o)
                Elements.Remove(Index)
            End If
        End Sub

        ''' <summary>
        ''' The element at Index, or Nothing.
        ''' </summary>
        Protected Function BaseGetItem(ByVal Index As Short) As Object
            Dim ctl As Object = Nothing
            Elements.TryGetValue(Index, ctl)
            Return ctl
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            Initializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Initializing = False
            For Each ctl As Object In New List(Of Object)(Indices.Keys)
                Hook(ctl)
            Next
        End Sub

        Private Sub Hook(ByVal ctl As Object)
            If Hooked.Contains(ctl) Then Return
            Hooked.Add(ctl)
            HookUpControlEvents(ctl)
        End Sub
    End Class

    ''' <summary>
    ''' The base of an array of ActiveX wrapper controls: the derived array names the control type
    ''' and hooks up that control's events.
    ''' </summary>
    Public MustInherit Class BaseOcxArray
        Inherits BaseControlArray

        Protected Sub New()
            MyBase.New()
        End Sub

        Protected Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub
    End Class

    ''' <summary>
    ''' An array of one WinForms control type, with SetIndex/GetIndex, the default Item and the
    ''' control events the forms handle.
    ''' </summary>
    Public MustInherit Class ControlArray(Of T As Control)
        Inherits BaseControlArray

        Public Event Click As EventHandler
        Public Event Enter As EventHandler
        Public Event Leave As EventHandler
        Public Event TextChanged As EventHandler
        Public Event KeyDown As KeyEventHandler
        Public Event KeyPress As KeyPressEventHandler
        Public Event Validating As CancelEventHandler

        Protected Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub

        Public Sub SetIndex(ByVal o As T, ByVal Index As Short)
            BaseSetIndex(o, Index)
        End Sub

        Public Function GetIndex(ByVal o As T) As Short
            Return BaseGetIndex(o)
        End Function

        Default Public ReadOnly Property Item(ByVal Index As Short) As T
            Get
                Return CType(BaseGetItem(Index), T)
            End Get
        End Property

        Protected Overrides Function GetControlInstanceType() As Type
            Return GetType(T)
        End Function

        Protected Overrides Sub HookUpControlEvents(ByVal o As Object)
            Dim ctl As T = CType(o, T)
            AddHandler ctl.Click, Sub(sender As Object, e As EventArgs) RaiseEvent Click(sender, e)
            AddHandler ctl.Enter, Sub(sender As Object, e As EventArgs) RaiseEvent Enter(sender, e)
            AddHandler ctl.Leave, Sub(sender As Object, e As EventArgs) RaiseEvent Leave(sender, e)
            AddHandler ctl.TextChanged, Sub(sender As Object, e As EventArgs) RaiseEvent TextChanged(sender, e)
            AddHandler ctl.KeyDown, Sub(sender As Object, e As KeyEventArgs) RaiseEvent KeyDown(sender, e)
            AddHandler ctl.KeyPress, Sub(sender As Object, e As KeyPressEventArgs) RaiseEvent KeyPress(sender, e)
            AddHandler ctl.Validating, Sub(sender As Object, e As CancelEventArgs) RaiseEvent Validating(sender, e)
        End Sub
    End Class

    Public Class TextBoxArray
        Inherits ControlArray(Of TextBox)

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub
    End Class

    Public Class LabelArray
        Inherits ControlArray(Of Label)

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub
    End Class

    Public Class ButtonArray
        Inherits ControlArray(Of Button)

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub
    End Class

    Public Class CheckBoxArray
        Inherits ControlArray(Of CheckBox)

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub
    End Class

    Public Class PictureBoxArray
        Inherits ControlArray(Of PictureBox)

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub
    End Class

    Public Class RadioButtonArray
        Inherits ControlArray(Of RadioButton)

        Public Event CheckedChanged As EventHandler

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub

        Protected Overrides Sub HookUpControlEvents(ByVal o As Object)
            MyBase.HookUpControlEvents(o)
            AddHandler CType(o, RadioButton).CheckedChanged, Sub(sender As Object, e As EventArgs) RaiseEvent CheckedChanged(sender, e)
        End Sub
    End Class

End Namespace
