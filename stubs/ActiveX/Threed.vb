' Stands in for the Sheridan 3D controls ActiveX wrappers (AxThreed.AxSSFrame, AxThreed.AxSSPanel):
' plain WinForms containers, a GroupBox and a Panel, with the frame events the code wires.

Namespace AxThreed

    ' Event data of the frame events; the code reads none of their members.
    Public Class DSSFrameEvents_MouseDownEvent
    End Class

    Public Class DSSFrameEvents_MouseMoveEvent
    End Class

    Public Class DSSFrameEvents_MouseUpEvent
    End Class

    Public Class DSSFrameEvents_MouseEnterEvent
    End Class

    Public Class DSSFrameEvents_MouseExitEvent
    End Class

    Public Class DSSFrameEvents_OLEStartDragEvent
    End Class

    Public Class DSSFrameEvents_OLEGiveFeedbackEvent
    End Class

    Public Class DSSFrameEvents_OLESetDataEvent
    End Class

    Public Class DSSFrameEvents_OLECompleteDragEvent
    End Class

    Public Class DSSFrameEvents_OLEDragOverEvent
    End Class

    Public Class DSSFrameEvents_OLEDragDropEvent
    End Class

    Public Class AxSSFrame
        Inherits GroupBox
        Implements ISupportInitialize

        ''' <summary>
        ''' The state the form's resources give (may be Nothing); nothing of it is used.
        ''' </summary>
        Public Property OcxState As AxHost.State

        Private Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Event ClickEvent(ByVal sender As Object, ByVal e As EventArgs)
        Public Event DblClick(ByVal sender As Object, ByVal e As EventArgs)
        Public Event MouseDownEvent(ByVal sender As Object, ByVal e As DSSFrameEvents_MouseDownEvent)
        Public Event MouseMoveEvent(ByVal sender As Object, ByVal e As DSSFrameEvents_MouseMoveEvent)
        Public Event MouseUpEvent(ByVal sender As Object, ByVal e As DSSFrameEvents_MouseUpEvent)
        Public Event MouseEnterEvent(ByVal sender As Object, ByVal e As DSSFrameEvents_MouseEnterEvent)
        Public Event MouseExit(ByVal sender As Object, ByVal e As DSSFrameEvents_MouseExitEvent)
        ' The frame has no marquee and no OLE drag and drop, so these are never raised.
        Public Event MarqueeCycleBegin(ByVal sender As Object, ByVal e As EventArgs)
        Public Event MarqueeCycleEnd(ByVal sender As Object, ByVal e As EventArgs)
        Public Event OLEStartDrag(ByVal sender As Object, ByVal e As DSSFrameEvents_OLEStartDragEvent)
        Public Event OLEGiveFeedback(ByVal sender As Object, ByVal e As DSSFrameEvents_OLEGiveFeedbackEvent)
        Public Event OLESetData(ByVal sender As Object, ByVal e As DSSFrameEvents_OLESetDataEvent)
        Public Event OLECompleteDrag(ByVal sender As Object, ByVal e As DSSFrameEvents_OLECompleteDragEvent)
        Public Event OLEDragOver(ByVal sender As Object, ByVal e As DSSFrameEvents_OLEDragOverEvent)
        Public Event OLEDragDrop(ByVal sender As Object, ByVal e As DSSFrameEvents_OLEDragDropEvent)

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            RaiseEvent ClickEvent(Me, e)
        End Sub

        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            MyBase.OnDoubleClick(e)
            RaiseEvent DblClick(Me, e)
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            RaiseEvent MouseDownEvent(Me, New DSSFrameEvents_MouseDownEvent)
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            RaiseEvent MouseMoveEvent(Me, New DSSFrameEvents_MouseMoveEvent)
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            RaiseEvent MouseUpEvent(Me, New DSSFrameEvents_MouseUpEvent)
        End Sub

        Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
            MyBase.OnMouseEnter(e)
            RaiseEvent MouseEnterEvent(Me, New DSSFrameEvents_MouseEnterEvent)
        End Sub

        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
            MyBase.OnMouseLeave(e)
            RaiseEvent MouseExit(Me, New DSSFrameEvents_MouseExitEvent)
        End Sub

    End Class

    Public Class AxSSPanel
        Inherits Panel
        Implements ISupportInitialize

        ''' <summary>
        ''' The state the form's resources give (may be Nothing); nothing of it is used.
        ''' </summary>
        Public Property OcxState As AxHost.State

        Private Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

End Namespace
