''' <summary>
''' Tab control draw filter: drops the dotted focus rectangle on the tabs.
''' </summary>
Friend Class NoFocusRect
    Implements Infragistics.Win.IUIElementDrawFilter

    ''' <summary>
    ''' Asks to be called only before each element's focus rectangle is drawn.
    ''' </summary>
    Public Function GetPhasesToFilter(ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Infragistics.Win.DrawPhase Implements Infragistics.Win.IUIElementDrawFilter.GetPhasesToFilter
        Return Infragistics.Win.DrawPhase.BeforeDrawFocus
    End Function

    Public Function DrawElement(ByVal drawPhase As Infragistics.Win.DrawPhase, ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Boolean Implements Infragistics.Win.IUIElementDrawFilter.DrawElement
        ' Returning True reports the phase as handled, so the default focus rectangle is not
        ' drawn.
        Return True
    End Function
End Class

''' <summary>
''' Grid draw filter: no cell borders, only a line at the right of each cell.
''' </summary>
Friend Class NoRowBorders_DrawFilter
    Implements Infragistics.Win.IUIElementDrawFilter

    Public Function GetPhasesToFilter(ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Infragistics.Win.DrawPhase Implements Infragistics.Win.IUIElementDrawFilter.GetPhasesToFilter
        ' Only cell elements are filtered; for rows, headers and other elements None is returned,
        ' so they draw as usual.
        If TypeOf drawParams.Element Is Infragistics.Win.UltraWinGrid.CellUIElement Then
            Return Infragistics.Win.DrawPhase.BeforeDrawBorders Or Infragistics.Win.DrawPhase.BeforeDrawCellData
        End If
        Return Infragistics.Win.DrawPhase.None
    End Function

    Public Function DrawElement(ByVal drawPhase As Infragistics.Win.DrawPhase, ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Boolean Implements Infragistics.Win.IUIElementDrawFilter.DrawElement
        Select Case drawPhase
            Case Infragistics.Win.DrawPhase.BeforeDrawBorders
                ' True suppresses the cell's own borders.
                Return True
            Case Infragistics.Win.DrawPhase.BeforeDrawCellData
                ' Draws a solid line on the right side only, over the cell rectangle grown one
                ' pixel up and down so the lines of stacked cells meet.
                drawParams.DrawBorders(Infragistics.Win.UIElementBorderStyle.Solid, System.Windows.Forms.Border3DSide.Right, System.Drawing.Rectangle.Inflate(drawParams.Element.Rect, 0, 1))
        End Select
        ' False lets the cell data still draw after the line.
        Return False
    End Function
End Class
