Imports System.Diagnostics

''' <summary>
''' The program started as its own process, in a copy of its folder, on the tests' display; its
''' windows are found by title (xdotool) and closed as a window manager's close box closes them.
''' </summary>
Module Finestre

    Private Declare Function XOpenDisplay Lib "libX11.so.6" (ByVal nome As IntPtr) As IntPtr
    Private Declare Function XInternAtom Lib "libX11.so.6" (ByVal schermo As IntPtr, ByVal nome As String, ByVal soloEsistente As Boolean) As Long
    Private Declare Function XSendEvent Lib "libX11.so.6" (ByVal schermo As IntPtr, ByVal finestra As Long, ByVal propaga As Boolean, ByVal maschera As Long, ByVal evento() As Long) As Integer
    Private Declare Function XFlush Lib "libX11.so.6" (ByVal schermo As IntPtr) As Integer
    Private Declare Function XCloseDisplay Lib "libX11.so.6" (ByVal schermo As IntPtr) As Integer
    Private Declare Function XSetErrorHandler Lib "libX11.so.6" (ByVal gestore As IntPtr) As IntPtr
    Private Delegate Function GestoreErrori(ByVal schermo As IntPtr, ByVal errore As IntPtr) As Integer

    ''' <summary>
    ''' A new folder holding the program as it is built, with the files it ships (no database).
    ''' </summary>
    Function CopiaProgramma() As String
        Dim cartella = Path.Combine(Path.GetTempPath(), "ripre-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(cartella)
        For Each f In Directory.GetFiles(Application.StartupPath)
            If {".dll", ".exe", ".config", ".sql"}.Contains(Path.GetExtension(f)) OrElse {"Impostazioni.txt", "sb.txt"}.Contains(Path.GetFileName(f)) Then
                File.Copy(f, Path.Combine(cartella, Path.GetFileName(f)))
            End If
        Next
        Return cartella
    End Function

    ''' <summary>
    ''' Starts RiPre.exe in the folder with the clock moved by the given offset (faketime, e.g.
    ''' "+20d"; file times stay real), closes the visible window with the given title and tells
    ''' whether the program then ended (twenty seconds at most).
    ''' </summary>
    Function ChiusaFinisce(ByVal cartella As String, ByVal orologio As String, ByVal titolo As String) As Boolean
        Dim avvio As New ProcessStartInfo("faketime", "-f " & orologio & " mono RiPre.exe") With {.WorkingDirectory = cartella, .UseShellExecute = False}
        avvio.EnvironmentVariables("NO_FAKE_STAT") = "1"
        avvio.EnvironmentVariables("MONO_IOMAP") = "all"
        Using programma = Process.Start(avvio)
            ' The form and its controls of that title (a label may share it): each is sent the message.
            Dim cerca = Function() Process.Start(New ProcessStartInfo("xdotool", "search --onlyvisible --name ^" & titolo & "$") With {.UseShellExecute = False, .RedirectStandardOutput = True}).StandardOutput.ReadToEnd().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Select(Function(riga) CLng(riga)).ToList()
            ' The client message WM_PROTOCOLS / WM_DELETE_WINDOW, as an XClientMessageEvent of 32-bit
            ' format; sent again each second, as a user clicks again on a window not yet ready.
            Dim schermo = XOpenDisplay(IntPtr.Zero)
            Dim evento(23) As Long
            evento(0) = 33
            evento(5) = XInternAtom(schermo, "WM_PROTOCOLS", False)
            evento(6) = 32
            evento(7) = XInternAtom(schermo, "WM_DELETE_WINDOW", False)
            ' Windows come and go while Mono opens the program: the search is made again each second
            ' (one that vanishes meanwhile ends xdotool with an X error and no result), and the X error
            ' of sending to one already gone is ignored instead of ending the tests.
            Dim ignora As GestoreErrori = Function(s, e) 0
            Dim gestore = XSetErrorHandler(Runtime.InteropServices.Marshal.GetFunctionPointerForDelegate(ignora))
            Try
                For volta = 1 To 20
                    For Each finestra In cerca()
                        evento(4) = finestra
                        XSendEvent(schermo, finestra, False, 0, evento)
                    Next
                    XFlush(schermo)
                    If programma.WaitForExit(1000) Then Return True
                Next
            Finally
                XCloseDisplay(schermo)
                XSetErrorHandler(gestore)
                GC.KeepAlive(ignora)
            End Try
            programma.Kill()
            Return False
        End Using
    End Function

End Module
