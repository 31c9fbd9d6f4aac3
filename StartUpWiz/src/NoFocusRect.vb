' A draw filter that suppresses focus-rectangle drawing on Infragistics controls. gp_SetTabs
' attaches it to tab controls.
Imports Infragistics.Win

Public Class NoFocusRect   : Implements Infragistics.Win.IUIElementDrawFilter

    ''' <summary>
    ''' Returning True reports the phase as handled, so the default focus drawing is skipped.
    ''' </summary>
    Function DrawElement(ByVal drawPhase As Infragistics.Win.DrawPhase, ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Boolean Implements Infragistics.Win.IUIElementDrawFilter.DrawElement
        Return True ' we skipped the focus ele
    End Function

    ''' <summary>
    ''' Only the focus phase is routed to DrawElement.
    ''' </summary>
    Function GetPhasesToFilter(ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Infragistics.Win.DrawPhase Implements Infragistics.Win.IUIElementDrawFilter.GetPhasesToFilter
        Return Infragistics.Win.DrawPhase.BeforeDrawFocus
    End Function
End Class
