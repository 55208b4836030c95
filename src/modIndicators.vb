' Keeps two forms' indicators in step: every routine forwards the same call to frmIDTracker first
' and then to frmSysControl. Each setter comes in a key-based form and a Direct form that takes an
' index instead, with arguments passed through unchanged.
Option Strict Off
Option Explicit On

Module modIndicators

    Public Sub ClearIndicators()

        frmIDTracker.ClearIndicators()
        frmSysControl.ClearIndicators()

    End Sub

    Public Sub RedrawSysIndicators()

        frmIDTracker.RedrawIndicators()
        frmSysControl.RedrawIndicators()

    End Sub

    Public Sub SetIndicatorText(ByVal intKey As Integer, ByVal strText As String)

        ' On frmIDTracker the text becomes a tip, while frmSysControl shows it as indicator text.
        frmIDTracker.SetIndicatorTip(intKey, strText)
        frmSysControl.SetIndicatorText(intKey, strText)

    End Sub

    Public Sub SetIndicatorTextDirect(ByVal intIndex As Integer, ByVal strText As String)

        frmIDTracker.SetIndicatorTipDirect(intIndex, strText)
        frmSysControl.SetIndicatorTextDirect(intIndex, strText)

    End Sub

    Public Sub SetIndicatorMode(ByVal intKey As Integer, ByVal intMode As Integer)

        frmIDTracker.SetIndicatorMode(intKey, intMode)
        frmSysControl.SetIndicatorMode(intKey, intMode)

    End Sub

    Public Sub SetIndicatorModeDirect(ByVal intIndex As Integer, ByVal intMode As Integer)

        frmIDTracker.SetIndicatorModeDirect(intIndex, intMode)
        frmSysControl.SetIndicatorModeDirect(intIndex, intMode)

    End Sub

End Module
