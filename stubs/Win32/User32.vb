' Stands in for user32.dll: SendMessageA (in the argument forms the program declares) and
' SetWindowPos, done on the framework's own windows. As in Windows, SendMessage runs the WndProc
' of the window of the handle at once and returns its result.
' Mono's own messages WM_MOUSE_ENTER (&H401) and WM_ASYNC_MESSAGE (&H403) share the numbers of the
' program's WM_USER + 1 and + 3, which Windows never sends; a message filter, set up as the
' program starts, keeps them from the program's WndProc overrides.
Imports System.Reflection
Imports System.Reflection.Emit
Imports System.Runtime.ExceptionServices
Imports System.Runtime.InteropServices

Module User32

    Private ReadOnly ControlWndProc As MethodInfo = GetType(Control).GetMethod("WndProc", BindingFlags.Instance Or BindingFlags.NonPublic)

    Private Function Deliver(ByVal hwnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As IntPtr) As Integer
        Dim target As Control = Control.FromHandle(hwnd)
        If target Is Nothing Then Return 0
        ' Invoked through the base method, the call reaches the window's own WndProc override.
        Dim args() As Object = {Message.Create(hwnd, wMsg, New IntPtr(wParam), lParam)}
        Try
            ControlWndProc.Invoke(target, args)
        Catch ex As TargetInvocationException
            ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
        End Try
        Return CType(args(0), Message).Result.ToInt32()
    End Function

    ''' <summary>
    ''' lParam arrives as the address of the Integer, so m.GetLParam(GetType(Integer)) reads it;
    ''' what the receiver writes there comes back.
    ''' </summary>
    Public Function SendMessage(ByVal hwnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByRef lParam As Integer) As Integer
        Dim p As IntPtr = Marshal.AllocHGlobal(4)
        Marshal.WriteInt32(p, lParam)
        SendMessage = Deliver(hwnd, wMsg, wParam, p)
        lParam = Marshal.ReadInt32(p)
        Marshal.FreeHGlobal(p)
    End Function

    ''' <summary>
    ''' Mono cannot marshal a SelectedElement (its arrays) to a pointer, so lParam carries a
    ''' GCHandle to it, read back by the receiver with SelectedElementOf(m).
    ''' </summary>
    Public Function SendMessage(ByVal hwnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByRef lParam As SelectedElement) As Integer
        Dim h As GCHandle = GCHandle.Alloc(lParam)
        SendMessage = Deliver(hwnd, wMsg, wParam, GCHandle.ToIntPtr(h))
        h.Free()
    End Function

    ''' <summary>
    ''' The SelectedElement a message's lParam carries, as an Object (Nothing for a zero lParam)
    ''' like m.GetLParam gives.
    ''' </summary>
    Public Function SelectedElementOf(ByVal m As Message) As Object
        If m.LParam = IntPtr.Zero Then Return Nothing
        Return GCHandle.FromIntPtr(m.LParam).Target
    End Function

    ''' <summary>
    ''' Moves, sizes and raises the window of hWnd as the flags ask; hWndInsertAfter -1
    ''' (HWND_TOPMOST) also keeps it above the others, 0 (HWND_TOP) only raises it.
    ''' </summary>
    Public Function SetWindowPos(ByVal hWnd As Integer, ByVal hWndInsertAfter As Integer, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
        Const SWP_NOSIZE As Integer = 1, SWP_NOMOVE As Integer = 2, SWP_NOZORDER As Integer = 4, SWP_NOACTIVATE As Integer = &H10
        Dim win As Control = Control.FromHandle(New IntPtr(hWnd))
        If win Is Nothing Then Return 0
        If (wFlags And SWP_NOMOVE) = 0 Then win.Location = New Point(x, y)
        If (wFlags And SWP_NOSIZE) = 0 Then win.Size = New Size(cx, cy)
        If (wFlags And SWP_NOZORDER) = 0 Then
            If hWndInsertAfter = -1 AndAlso TypeOf win Is Form Then CType(win, Form).TopMost = True
            win.BringToFront()
        End If
        If (wFlags And SWP_NOACTIVATE) = 0 AndAlso TypeOf win Is Form Then CType(win, Form).Activate()
        Return 1
    End Function

End Module

''' <summary>
''' The program's messages (WM_USER + 1 to + 20) come only through SendMessage above, never through
''' the message loop, so what the loop brings with those numbers is Mono's own. It goes past the
''' program's WndProc overrides, straight to the framework's WndProc.
''' </summary>
Friend Class MonoUserMessages
    Implements IMessageFilter

    Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
        If m.Msg < &H401 OrElse m.Msg > &H414 Then Return False
        Dim target As Control = Control.FromHandle(m.HWnd)
        If target Is Nothing OrElse target.GetType().Assembly IsNot GetType(MonoUserMessages).Assembly Then Return False
        Dim frameworkType As Type = target.GetType()
        Do While frameworkType.Assembly Is GetType(MonoUserMessages).Assembly
            frameworkType = frameworkType.BaseType
        Loop
        ' A direct (not virtual) call of the framework type's WndProc.
        Dim baseWndProc As New DynamicMethod("WndProc", Nothing, {GetType(Control), GetType(Message).MakeByRefType()}, GetType(Control), True)
        Dim il As ILGenerator = baseWndProc.GetILGenerator()
        il.Emit(OpCodes.Ldarg_0)
        il.Emit(OpCodes.Ldarg_1)
        il.Emit(OpCodes.Call, frameworkType.GetMethod("WndProc", BindingFlags.Instance Or BindingFlags.NonPublic))
        il.Emit(OpCodes.Ret)
        baseWndProc.Invoke(Nothing, New Object() {target, m})
        Return True
    End Function
End Class

Namespace My
    Partial Friend Class MyApplication
        Private Sub AddMonoUserMessages(ByVal sender As Object, ByVal e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            System.Windows.Forms.Application.AddMessageFilter(New MonoUserMessages)
        End Sub
    End Class
End Namespace
