' STAND-IN for the third-party MCLHotkey component, which registers a system-wide hotkey
' through Windows. No system-wide hook is to be had here, so this stand-in watches the key
' presses of the program's own windows (an application message filter) and raises HotkeyPressed
' when its key combination is pressed there. Only the members the program uses are present.
Imports System.ComponentModel

Namespace Global.MCLHotkey

    Public Class SystemWideHotkeyComponent
        Inherits Component
        Implements IMessageFilter

        Private Const WM_KEYDOWN As Integer = &H100
        Private Const WM_SYSKEYDOWN As Integer = &H104

        Public Property Altkey As Boolean
        Public Property ControlKey As Boolean
        Public Property ShiftKey As Boolean
        Public Property WinKey As Boolean
        Public Property HotKey As Keys

        Public Event HotkeyPressed(ByVal sender As Object, ByVal e As EventArgs)

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
            Application.AddMessageFilter(Me)
        End Sub

        ''' <summary>True when key, with the modifier keys now held, is this component's combination.</summary>
        Private Function Matches(ByVal key As Keys, ByVal modifiers As Keys) As Boolean
            Return key = HotKey And ((modifiers And Keys.Alt) <> 0) = Altkey And ((modifiers And Keys.Control) <> 0) = ControlKey _
                And ((modifiers And Keys.Shift) <> 0) = ShiftKey And Not WinKey
        End Function

        Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
            If m.Msg <> WM_KEYDOWN And m.Msg <> WM_SYSKEYDOWN Then Return False
            If Not Matches(CType(m.WParam.ToInt32() And Keys.KeyCode, Keys), Control.ModifierKeys) Then Return False
            RaiseEvent HotkeyPressed(Me, EventArgs.Empty)
            Return True
        End Function

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Application.RemoveMessageFilter(Me)
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
