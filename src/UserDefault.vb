Namespace UserDefault
''' <summary>
''' Holds one drawing helper, one music helper and a form whose key presses are recorded for
''' polling.
''' </summary>
Public Class cUserDefault
Public MYMK2DDRAW As New MKDRAW
Public MYMK2DMUSIK As New MKMUSIK
Private MyForm As Form
Friend MyKeyAsci As Integer

Sub ShowDirectX2DForm()
MyForm = New Form
' Each key press overwrites MyKeyAsci with the character's code, so only the latest key is kept.
AddHandler MyForm.KeyPress, Sub(Sender, E) MyKeyAsci = AscW(E.KeyChar)
MyForm.Show()
End Sub

Function GetDirectX2DForm() As Form
Return MyForm
End Function

Sub DeleteDirectX2DForm()
MyForm.Close()
End Sub

Function GetKeyAsci() As Integer
' DoEvents processes pending messages first, so the KeyPress handler can update MyKeyAsci before
' it is returned.
Application.DoEvents()
Return MyKeyAsci
End Function
End Class

Public Class MKDRAW
Private MyBuffer As BufferedGraphics

Sub Aktiviere(Form As Form, Flag1 As Boolean, Flag2 As Boolean)
' Must run before the frame methods below, which all draw through MyBuffer.
MyBuffer = BufferedGraphicsManager.Current.Allocate(Form.CreateGraphics, Form.ClientRectangle)
End Sub

Sub BeginSynchronisation()
' Clearing to black starts each frame, so the previous frame's text is erased.
MyBuffer.Graphics.Clear(Color.Black)
End Sub

Sub FontText(X As Single, Y As Single, Text As String, Flag1 As Boolean, Flag2 As Boolean)
MyBuffer.Graphics.DrawString(Text, Control.DefaultFont, Brushes.White, X, Y)
End Sub

Sub EndeSynchronisation(Wait As Integer)
' Render copies the finished off-screen frame to the form in one step; Sleep then paces frames by
' Wait milliseconds.
MyBuffer.Render()
Thread.Sleep(Wait)
End Sub

Sub DeAktiviere(Form As Form, Flag1 As Boolean, Flag2 As Boolean)
MyBuffer.Dispose()
End Sub
End Class

' Stand-in for the MIDI output device, which these machines lack: it keeps the song and whether it plays.
Public Class MKMUSIK
Friend MySong As Byte()
Friend MyPlaying As Boolean

Sub LeseMID(FileName As String)
MySong = File.ReadAllBytes(FileName)
End Sub

Sub SpieleMID()
MyPlaying = True
End Sub

Sub StoppeMID()
MyPlaying = False
End Sub

Sub LoescheMID()
MySong = Nothing
End Sub
End Class
End Namespace
