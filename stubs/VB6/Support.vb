' Stands in for the Support module of Microsoft.VisualBasic.Compatibility.VB6: Format with the VB6
' rules, the twips conversions, ItemData on list and combo boxes, and FontChangeBold.
Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Module Support

        ' WinForms on Mono lays out at 96 dpi, where one pixel is 15 twips.
        Private Const TwipsPerPixel As Double = 15

        ''' <summary>
        ''' VB6 Format: see FormatRules. Without a style it gives the VB6 general text of the value.
        ''' </summary>
        Public Function Format(ByVal Expression As Object, Optional ByVal Style As String = "", Optional ByVal DayOfWeek As FirstDayOfWeek = FirstDayOfWeek.Sunday, Optional ByVal WeekOfYear As FirstWeekOfYear = FirstWeekOfYear.Jan1) As String
            Return FormatRules.FormatValue(Expression, Style, DayOfWeek, WeekOfYear)
        End Function

        Public Function TwipsToPixelsX(ByVal X As Double) As Double
            Return X / TwipsPerPixel
        End Function

        Public Function TwipsToPixelsY(ByVal Y As Double) As Double
            Return Y / TwipsPerPixel
        End Function

        Public Function PixelsToTwipsX(ByVal X As Double) As Double
            Return X * TwipsPerPixel
        End Function

        Public Function PixelsToTwipsY(ByVal Y As Double) As Double
            Return Y * TwipsPerPixel
        End Function

        ''' <summary>
        ''' The number kept with an item of a ListBox or ComboBox; 0 when none was set.
        ''' </summary>
        Public Function GetItemData(ByVal Control As Control, ByVal Index As Integer) As Integer
            Dim Item As ListBoxItem = TryCast(ListItems(Control)(Index), ListBoxItem)
            If Item Is Nothing Then Return 0
            Return Item.ItemData
        End Function

        ''' <summary>
        ''' A plain item is replaced by a ListBoxItem with the same text, so the number stays with
        ''' its item when others are added, removed or sorted.
        ''' </summary>
        Public Sub SetItemData(ByVal Control As Control, ByVal Index As Integer, ByVal ItemData As Integer)
            Dim Items As System.Collections.IList = ListItems(Control)
            Dim Item As ListBoxItem = TryCast(Items(Index), ListBoxItem)
            If Item Is Nothing Then
                Items(Index) = New ListBoxItem(GetItemString(Control, Index), ItemData)
            Else
                Item.ItemData = ItemData
            End If
        End Sub

        Public Function GetItemString(ByVal Control As Control, ByVal Index As Integer) As String
            Return DirectCast(Control, ListControl).GetItemText(ListItems(Control)(Index))
        End Function

        Public Function FontChangeBold(ByVal CurrentFont As Font, ByVal Bold As Boolean) As Font
            If Bold Then
                Return New Font(CurrentFont, CurrentFont.Style Or FontStyle.Bold)
            End If
            Return New Font(CurrentFont, CurrentFont.Style And Not FontStyle.Bold)
        End Function

        Private Function ListItems(ByVal Control As Control) As System.Collections.IList
            If TypeOf Control Is ComboBox Then
                Return DirectCast(Control, ComboBox).Items
            End If
            Return DirectCast(Control, ListBox).Items
        End Function

    End Module

End Namespace
