' Stand-in for the outside MCLHotkey component: it does not grab the key system-wide, which
' needs a host facility these machines lack. It raises HotkeyPressed when the chosen key is
' pressed with exactly the chosen modifiers while this program has the focus.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace MCLHotkey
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

        Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
            If m.Msg <> WM_KEYDOWN AndAlso m.Msg <> WM_SYSKEYDOWN Then Return False
            If CType(CInt(m.WParam) And Keys.KeyCode, Keys) <> HotKey Then Return False
            Dim modifiers As Keys = Control.ModifierKeys
            If ((modifiers And Keys.Control) <> 0) <> ControlKey OrElse ((modifiers And Keys.Alt) <> 0) <> Altkey OrElse ((modifiers And Keys.Shift) <> 0) <> ShiftKey Then Return False
            RaiseEvent HotkeyPressed(Me, EventArgs.Empty)
            Return True
        End Function

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Application.RemoveMessageFilter(Me)
            MyBase.Dispose(disposing)
        End Sub
    End Class
End Namespace
