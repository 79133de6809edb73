' Groups several AxSSFrame ActiveX frame controls into one indexed array, in the style of a VB6
' control array, on top of the Visual Basic compatibility base class. Through the ProvideProperty
' attribute and IExtenderProvider, it gives each frame an Index property at design time. The Get,
' Set, ShouldSerialize and Reset Index methods follow the ComponentModel naming pattern that backs
' that property. When a frame is hooked up, its events are routed into matching events on this
' array. Handlers can then tell which element fired from the sender argument.
Imports System.ComponentModel
Imports AxThreed
''' <summary>
''' Proxy for SSFrame array.
''' </summary>
<ProvideProperty("Index", GetType(AxThreed.AxSSFrame))>
Public Class AxSSFrameArray
    Inherits Microsoft.VisualBasic.Compatibility.VB6.BaseOcxArray
    Implements IExtenderProvider

    ''' <summary>
    ''' Parameterless constructor; it only runs the base constructor.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Passes the container to the base class, so the array can be created and sited by a designer
    ''' container.
    ''' </summary>
    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyBase.New(Container)
    End Sub

    ''' <summary>
    ''' Only AxSSFrame targets reach the base check. For any other type the function result is never
    ''' assigned, so it returns the Boolean default, False, and no other control gets the Index
    ''' property.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> Public Shadows Function CanExtend(ByVal target As Object) As Boolean Implements System.ComponentModel.IExtenderProvider.CanExtend
        If TypeOf target Is AxThreed.AxSSFrame Then
            CanExtend = MyBase.BaseCanExtend(target)
        End If
    End Function

    ''' <summary>
    ''' Getter behind the extender Index property, typed to AxSSFrame. A handler can pass it the
    ''' sender of a forwarded event to find which element raised it.
    ''' </summary>
    Public Shadows Function GetIndex(ByVal o As AxThreed.AxSSFrame) As Short
        GetIndex = MyBase.BaseGetIndex(CType(o, Object))
    End Function

    ''' <summary>
    ''' Setter behind the extender Index property. The designer sees it through the ProvideProperty
    ''' attribute, and the attribute on it hides it from IntelliSense.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> Public Shadows Sub SetIndex(ByVal o As AxThreed.AxSSFrame, ByVal Index As Short)
        MyBase.BaseSetIndex(CType(o, Object), Index)
    End Sub

    ''' <summary>
    ''' Tells the designer whether a frame's Index must be written to generated code. The answer
    ''' comes entirely from the base class.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> Public Shadows Function ShouldSerializeIndex(ByVal o As AxThreed.AxSSFrame) As Boolean
        ShouldSerializeIndex = MyBase.BaseShouldSerializeIndex(CType(o, Object))
    End Function

    ''' <summary>
    ''' Designer reset hook for Index, delegated to the base class.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> Public Shadows Sub ResetIndex(ByVal o As AxThreed.AxSSFrame)
        MyBase.BaseResetIndex(CType(o, Object))
    End Sub

    ''' <summary>
    ''' Default property, so code can write array(3) to get the frame stored at index 3.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal Index As Short) As AxThreed.AxSSFrame
        Get
            ' The cast is checked. If the base returns an object that is not an AxSSFrame, it
            ' throws InvalidCastException; if the base returns Nothing, Nothing comes back.
            Item = CType(MyBase.BaseGetItem(Index), AxThreed.AxSSFrame)
        End Get
    End Property

    ''' <summary>
    ''' Reports AxSSFrame to the base class as the single control type this array holds.
    ''' </summary>
    Protected Overrides Function GetControlInstanceType() As System.Type
        Return GetType(AxThreed.AxSSFrame)
    End Function

    ''' <summary>
    ''' Receives each control object from the base class and wires its events to this array.
    ''' </summary>
    Protected Overrides Sub HookUpControlEvents(ByVal o As Object)
        ' The cast runs before the base call, so an object of any other type fails here before any
        ' wiring takes place.
        Dim ctl As AxThreed.AxSSFrame = CType(o, AxThreed.AxSSFrame)
        ' The base wiring runs first. The frame-specific events below are added on top of it.
        MyBase.HookUpControlEvents(o)
        ' ClickEventEvent is the hidden delegate field that Visual Basic creates for the
        ' ClickEvent event; the same pattern holds for each check below. A handler is attached
        ' only if that event already has a subscriber when this method runs. A subscriber added
        ' afterwards does not, through this method, cause the control's event to be forwarded.
        If Not ClickEventEvent Is Nothing Then
            AddHandler ctl.ClickEvent, AddressOf HandleClickEvent
        End If
        If Not MouseDownEventEvent Is Nothing Then
            AddHandler ctl.MouseDownEvent, AddressOf HandleMouseDownEvent
        End If
        If Not MouseMoveEventEvent Is Nothing Then
            AddHandler ctl.MouseMoveEvent, AddressOf HandleMouseMoveEvent
        End If
        If Not MouseUpEventEvent Is Nothing Then
            AddHandler ctl.MouseUpEvent, AddressOf HandleMouseUpEvent
        End If
        If Not DblClickEvent Is Nothing Then
            AddHandler ctl.DblClick, AddressOf HandleDblClick
        End If
        If Not MarqueeCycleBeginEvent Is Nothing Then
            AddHandler ctl.MarqueeCycleBegin, AddressOf HandleMarqueeCycleBegin
        End If
        If Not MarqueeCycleEndEvent Is Nothing Then
            AddHandler ctl.MarqueeCycleEnd, AddressOf HandleMarqueeCycleEnd
        End If
        If Not MouseEnterEventEvent Is Nothing Then
            AddHandler ctl.MouseEnterEvent, AddressOf HandleMouseEnterEvent
        End If
        If Not MouseExitEvent Is Nothing Then
            AddHandler ctl.MouseExit, AddressOf HandleMouseExit
        End If
        If Not OLEStartDragEvent Is Nothing Then
            AddHandler ctl.OLEStartDrag, AddressOf HandleOLEStartDrag
        End If
        If Not OLEGiveFeedbackEvent Is Nothing Then
            AddHandler ctl.OLEGiveFeedback, AddressOf HandleOLEGiveFeedback
        End If
        If Not OLESetDataEvent Is Nothing Then
            AddHandler ctl.OLESetData, AddressOf HandleOLESetData
        End If
        If Not OLECompleteDragEvent Is Nothing Then
            AddHandler ctl.OLECompleteDrag, AddressOf HandleOLECompleteDrag
        End If
        If Not OLEDragOverEvent Is Nothing Then
            AddHandler ctl.OLEDragOver, AddressOf HandleOLEDragOver
        End If
        If Not OLEDragDropEvent Is Nothing Then
            AddHandler ctl.OLEDragDrop, AddressOf HandleOLEDragDrop
        End If
    End Sub

    ''' <summary>
    ''' Each Handle method re-raises its event unchanged. The sender is still the individual frame
    ''' rather than this array, which keeps GetIndex(sender) usable.
    ''' </summary>
    Private Sub HandleClickEvent(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent ClickEvent(sender, e)
    End Sub

    ''' <summary>
    ''' The event-argument object is passed through by reference, so any changes a subscriber makes
    ''' to it are visible to other subscribers and to the control.
    ''' </summary>
    Private Sub HandleMouseDownEvent(ByVal sender As Object, ByVal e As AxThreed.DSSFrameEvents_MouseDownEvent)
        RaiseEvent MouseDownEvent(sender, e)
    End Sub

    Private Sub HandleMouseMoveEvent(ByVal sender As Object, ByVal e As AxThreed.DSSFrameEvents_MouseMoveEvent)
        RaiseEvent MouseMoveEvent(sender, e)
    End Sub

    Private Sub HandleMouseUpEvent(ByVal sender As Object, ByVal e As AxThreed.DSSFrameEvents_MouseUpEvent)
        RaiseEvent MouseUpEvent(sender, e)
    End Sub

    Private Sub HandleDblClick(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent DblClick(sender, e)
    End Sub

    Private Sub HandleMarqueeCycleBegin(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent MarqueeCycleBegin(sender, e)
    End Sub

    Private Sub HandleMarqueeCycleEnd(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent MarqueeCycleEnd(sender, e)
    End Sub

    Private Sub HandleMouseEnterEvent(ByVal sender As Object, ByVal e As AxThreed.DSSFrameEvents_MouseEnterEvent)
        RaiseEvent MouseEnterEvent(sender, e)
    End Sub

    Private Sub HandleMouseExit(ByVal sender As Object, ByVal e As AxThreed.DSSFrameEvents_MouseExitEvent)
        RaiseEvent MouseExit(sender, e)
    End Sub

    Private Sub HandleOLEStartDrag(ByVal sender As Object, ByVal e As AxThreed.DSSFrameEvents_OLEStartDragEvent)
        RaiseEvent OLEStartDrag(sender, e)
    End Sub

    Private Sub HandleOLEGiveFeedback(ByVal sender As Object, ByVal e As AxThreed.DSSFrameEvents_OLEGiveFeedbackEvent)
        RaiseEvent OLEGiveFeedback(sender, e)
    End Sub

    Private Sub HandleOLESetData(ByVal sender As Object, ByVal e As AxThreed.DSSFrameEvents_OLESetDataEvent)
        RaiseEvent OLESetData(sender, e)
    End Sub

    Private Sub HandleOLECompleteDrag(ByVal sender As Object, ByVal e As AxThreed.DSSFrameEvents_OLECompleteDragEvent)
        RaiseEvent OLECompleteDrag(sender, e)
    End Sub

    Private Sub HandleOLEDragOver(ByVal sender As Object, ByVal e As AxThreed.DSSFrameEvents_OLEDragOverEvent)
        RaiseEvent OLEDragOver(sender, e)
    End Sub

    Private Sub HandleOLEDragDrop(ByVal sender As Object, ByVal e As AxThreed.DSSFrameEvents_OLEDragDropEvent)
        RaiseEvent OLEDragDrop(sender, e)
    End Sub

    ''' <summary>
    ''' Each public event below mirrors an AxSSFrame event with the same argument type. It receives
    ''' calls only through the matching Handle method attached in HookUpControlEvents.
    ''' </summary>
    Public Event ClickEvent(ByVal sender As Object, ByVal e As EventArgs)

    Public Event MouseDownEvent(ByVal sender As Object, ByVal e As AxThreed.DSSFrameEvents_MouseDownEvent)

    Public Event MouseMoveEvent(ByVal sender As Object, ByVal e As AxThreed.DSSFrameEvents_MouseMoveEvent)

    Public Event MouseUpEvent(ByVal sender As Object, ByVal e As AxThreed.DSSFrameEvents_MouseUpEvent)

    Public Event DblClick(ByVal sender As Object, ByVal e As EventArgs)

    Public Event MarqueeCycleBegin(ByVal sender As Object, ByVal e As EventArgs)

    Public Event MarqueeCycleEnd(ByVal sender As Object, ByVal e As EventArgs)

    Public Event MouseEnterEvent(ByVal sender As Object, ByVal e As AxThreed.DSSFrameEvents_MouseEnterEvent)

    Public Event MouseExit(ByVal sender As Object, ByVal e As AxThreed.DSSFrameEvents_MouseExitEvent)

    Public Event OLEStartDrag(ByVal sender As Object, ByVal e As AxThreed.DSSFrameEvents_OLEStartDragEvent)

    Public Event OLEGiveFeedback(ByVal sender As Object, ByVal e As AxThreed.DSSFrameEvents_OLEGiveFeedbackEvent)

    Public Event OLESetData(ByVal sender As Object, ByVal e As AxThreed.DSSFrameEvents_OLESetDataEvent)

    Public Event OLECompleteDrag(ByVal sender As Object, ByVal e As AxThreed.DSSFrameEvents_OLECompleteDragEvent)

    Public Event OLEDragOver(ByVal sender As Object, ByVal e As AxThreed.DSSFrameEvents_OLEDragOverEvent)

    Public Event OLEDragDrop(ByVal sender As Object, ByVal e As AxThreed.DSSFrameEvents_OLEDragDropEvent)
End Class
