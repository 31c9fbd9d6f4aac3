' Stand-in for the Infragistics Windows Forms control suite (a commercial library that cannot be had
' here): only the types and members that the project's files use, built on the standard controls.
Imports System.Drawing.Drawing2D

Namespace Infragistics.Win

    Public Enum DefaultableBoolean
        [Default]
        [True]
    End Enum

    <Flags()> Public Enum DrawPhase
        BeforeDrawFocus = 1
    End Enum

    Public Class UIElementDrawParams
    End Class

    ''' <summary>Asked by a control before each phase it lists; DrawElement returns True when it has handled the phase.</summary>
    Public Interface IUIElementDrawFilter
        Function DrawElement(ByVal drawPhase As DrawPhase, ByRef drawParams As UIElementDrawParams) As Boolean
        Function GetPhasesToFilter(ByRef drawParams As UIElementDrawParams) As DrawPhase
    End Interface

    Public Class Appearance
        Public Property BackColor As Color
        Public Property BackColor2 As Color
    End Class

End Namespace

Namespace Infragistics.Win.Misc
    Public Class UltraButton
        Inherits Button
    End Class
End Namespace

Namespace Infragistics.Win.UltraWinGrid
    Public Class UltraCombo
        Inherits ComboBox
    End Class

    Public Class UltraGrid
        Inherits DataGridView
    End Class
End Namespace

Namespace Infragistics.Win.UltraWinTabControl

    Public Enum UltraTabControlStyle
        Office2003
    End Enum

    Public Enum ViewStyle
        Office2003
    End Enum

    ''' <summary>
    ''' A tab control that draws its own tabs: the selected one as a gradient of ActiveTabAppearance,
    ''' the one under the mouse from HotTrackAppearance when hot tracking is on, the rest in
    ''' TabHeaderAreaAppearance.BackColor. The selected tab gets a focus rectangle unless the draw
    ''' filter handles the BeforeDrawFocus phase.
    ''' </summary>
    Public Class UltraTabControl
        Inherits TabControl

        Public Property DrawFilter As IUIElementDrawFilter
        Public Property UseHotTracking As DefaultableBoolean
        Public Property Style As UltraTabControlStyle
        Public Property UseOsThemes As DefaultableBoolean
        Public Property ViewStyle As ViewStyle
        Public ReadOnly Property ActiveTabAppearance As New Appearance
        Public ReadOnly Property HotTrackAppearance As New Appearance
        Public ReadOnly Property TabHeaderAreaAppearance As New Appearance
        Private mintHotTab As Integer = -1

        Public Sub New()
            DrawMode = TabDrawMode.OwnerDrawFixed
        End Sub

        Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
            Dim rect As Rectangle = GetTabRect(e.Index)
            Dim look As Appearance = Nothing
            If e.Index = SelectedIndex Then
                look = ActiveTabAppearance
            ElseIf e.Index = mintHotTab AndAlso UseHotTracking = DefaultableBoolean.True Then
                look = HotTrackAppearance
            End If
            If look Is Nothing Then
                Using brush As New SolidBrush(TabHeaderAreaAppearance.BackColor)
                    e.Graphics.FillRectangle(brush, rect)
                End Using
            Else
                Using brush As New LinearGradientBrush(rect, look.BackColor, look.BackColor2, LinearGradientMode.Vertical)
                    e.Graphics.FillRectangle(brush, rect)
                End Using
            End If
            TextRenderer.DrawText(e.Graphics, TabPages(e.Index).Text, Font, rect, ForeColor)

            If e.Index = SelectedIndex Then
                Dim params As New UIElementDrawParams
                If DrawFilter Is Nothing OrElse (DrawFilter.GetPhasesToFilter(params) And DrawPhase.BeforeDrawFocus) = 0 _
                    OrElse Not DrawFilter.DrawElement(DrawPhase.BeforeDrawFocus, params) Then
                    ControlPaint.DrawFocusRectangle(e.Graphics, Rectangle.Inflate(rect, -2, -2))
                End If
            End If
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim intTab As Integer = -1
            For i As Integer = 0 To TabCount - 1
                If GetTabRect(i).Contains(e.Location) Then intTab = i
            Next
            If intTab <> mintHotTab Then
                mintHotTab = intTab
                Invalidate()
            End If
        End Sub

        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
            MyBase.OnMouseLeave(e)
            mintHotTab = -1
            Invalidate()
        End Sub
    End Class

End Namespace
