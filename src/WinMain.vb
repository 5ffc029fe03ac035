' Shows a form through the shared cUserDefault object, starts drawing on it and plays a MIDI file,
' then redraws one text line per frame until Escape is read, and finally undoes each setup step in
' reverse order.
Imports UserDefault

Module WinMain
    Public MYUSER As cUserDefault = New cUserDefault

    Public MyDeviceLoost As Boolean

    <STAThread()>
    Sub Main()
        MyOnEventUser()
        End
    End Sub

    Public Sub MyOnEventUser()
        MYUSER.ShowDirectX2DForm()
        MYUSER.MYMK2DDRAW.Aktiviere(MYUSER.GetDirectX2DForm(), True, False)
        MYUSER.MYMK2DMUSIK.LeseMID("MUSIC1.MID")
        MYUSER.MYMK2DMUSIK.SpieleMID()
        Dim MyESC As Boolean
        Do
            ' The loop tests the flag only at the end, so one more frame is
            ' drawn first.
            If MYUSER.GetKeyAsci = Keys.Escape Then
                MyESC = True
            End If
            ' Each frame's text is drawn between BeginSynchronisation and EndeSynchronisation.
            MYUSER.MYMK2DDRAW.BeginSynchronisation()
            MYUSER.MYMK2DDRAW.FontText(0, 5, "Hello Engine World", True, True)
            MYUSER.MYMK2DDRAW.EndeSynchronisation(6)
        Loop Until MyESC
        MYUSER.MYMK2DMUSIK.StoppeMID()
        MYUSER.MYMK2DMUSIK.LoescheMID()
        MYUSER.MYMK2DDRAW.DeAktiviere(MYUSER.GetDirectX2DForm(), True, False)
        MYUSER.DeleteDirectX2DForm()
    End Sub

End Module
