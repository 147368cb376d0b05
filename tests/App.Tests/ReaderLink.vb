Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports System.Windows.Forms
Imports Xunit

' Windows Forms under Mono: one test at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Plays one barcode reader on the stand-in's device link, on this project's own port, and
''' pumps the test thread's messages, where the stand-in raises its events.
''' </summary>
Friend NotInheritable Class ReaderLink
    Implements IDisposable

    Private Const Port As Integer = 5102

    Private ReadOnly client As New TcpClient()
    Private ReadOnly output As StreamWriter

    Public Sub New()
        client.Connect(IPAddress.Loopback, Port)
        output = New StreamWriter(client.GetStream()) With {.AutoFlush = True, .NewLine = vbLf}
    End Sub

    ''' <summary>The main window as the program makes it; its control creates the device control by ProgId.</summary>
    Public Shared Function CreateForm() As VisionMate_ST.frmMain
        Environment.SetEnvironmentVariable("MVBARCODE_DEVICE_PORT", Port.ToString())
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        Return New VisionMate_ST.frmMain()
    End Function

    Public Shared Function LogOf(form As Form) As ListBox
        Return CType(form.Controls.Find("lstLog", True)(0), ListBox)
    End Function

    Public Shared Sub PumpUntil(done As Func(Of Boolean))
        Dim finish As DateTime = DateTime.Now.AddSeconds(10)
        While Not done()
            Assert.True(DateTime.Now < finish, "timed out")
            Application.DoEvents()
            Thread.Sleep(10)
        End While
    End Sub

    Public Sub Send(line As String)
        output.WriteLine(line)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        client.Close()
    End Sub

End Class
