Imports Microsoft.VisualStudio.TestTools.UnitTesting

<TestClass>
Public Class WinMainTest
    <TestMethod, Timeout(60000)>
    Sub EscapeEndsTheLoopAndStopsTheMusic()
        ' 27 is the Escape character code; setting the field directly simulates pressing Escape.
        MYUSER.MyKeyAsci = 27
        MyOnEventUser()
        ' After handling Escape, the music flag must be off.
        Assert.IsFalse(MYUSER.MYMK2DMUSIK.MyPlaying)
    End Sub
End Class
